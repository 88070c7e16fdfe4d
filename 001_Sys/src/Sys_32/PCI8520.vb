' Declares the managed interface to the native PCI8520_32 library. It holds named constants for
' A/D input range, coupling, trigger, clock and file-mode settings, two structures passed by
' reference, and the entry points. A caller fills PCI8520_PARA_AD with the constants and hands it
' to the init, save, load and reset calls, then reads PCI8520_STATUS_AD back from the status call.
' Most entry points take an Int32 hDevice first, and the file calls take an hFileObject instead.
' The module itself keeps no state.
Imports System.Runtime.InteropServices

Namespace Sys_32

Module PCI8520
    'InputRanger
    Public Const PCI8520_INPUT_N1000_P1000mV = 0             '-1000~1000mV(10V/10)
    Public Const PCI8520_INPUT_N5000_P5000mV = 1             '-5000~5000mV(10V/2)

    'Coupling
    Public Const PCI8520_COUPLING_AC = &H0 'AC
    ''' <summary>
    ''' The AC and DC codes are 0 and 1, the same numbers as the input-range codes, so only the
    ''' field they are stored in tells them apart.
    ''' </summary>
    Public Const PCI8520_COUPLING_DC = &H1 'DC

    'Trigger
    Public Const PCI8520_TRIGMODE_MIDL = &H0
    Public Const PCI8520_TRIGMODE_POST = &H1
    Public Const PCI8520_TRIGMODE_PRE = &H2
    Public Const PCI8520_TRIGMODE_DELAY = &H3
    Public Const PCI8520_ATRTRIG_CH0 = &H0 'ATR Trigger Channal0
    Public Const PCI8520_ATRTRIG_CH1 = &H1 'ATR Trigger Channal1

    ''' <summary>
    ''' Despite its TRIGMODE name, this opens the trigger-source group with 0, beside DTR 1, ATR 2
    ''' and TRIGGER 3. The same 0 also means MIDL among the modes and NEGATIVE among the directions,
    ''' so a value's meaning comes only from the field it is written to.
    ''' </summary>
    Public Const PCI8520_TRIGMODE_SOFT = &H0
    Public Const PCI8520_TRIGSRC_DTR = &H1
    Public Const PCI8520_TRIGSRC_ATR = &H2
    Public Const PCI8520_TRIGSRC_TRIGGER = &H3

    ''' <summary>
    ''' The TriggerDir field comment lists only 0 and 1; code 2 here is a separate value, not a
    ''' bitwise mix of the other two.
    ''' </summary>
    Public Const PCI8520_TRIGDIR_NEGATIVE = &H0
    Public Const PCI8520_TRIGDIR_POSITIVE = &H1
    Public Const PCI8520_TRIGDIR_NEGAT_POSIT = &H2

    'Clock
    Public Const PCI8520_CLOCKSRC_IN = &H0
    Public Const PCI8520_CLOCKSRC_OUT = &H1

    ''' <summary>
    ''' Nine consecutive codes: TRIGGERn carries the value n for n from 0 to 7, and PXISTAR follows
    ''' at 8.
    ''' </summary>
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER0 = &H0
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER1 = &H1
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER2 = &H2
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER3 = &H3
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER4 = &H4
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER5 = &H5
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER6 = &H6
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER7 = &H7
    Public Const PCI8520_OUTCLOCKSRC_PXISTAR = &H8
    ''' <summary>
    ''' The access codes occupy 0–2, while &amp;H1000 and &amp;H4000 share no bits with them or each
    ''' other. For example, PCI8520_modeWrite Or PCI8520_modeCreate gives &amp;H1001 with both parts
    ''' still readable.
    ''' </summary>
    Public Const PCI8520_modeRead = &H0
    Public Const PCI8520_modeWrite = &H1
    Public Const PCI8520_modeReadWrite = &H2
    Public Const PCI8520_modeCreate = &H1000
    Public Const PCI8520_typeText = &H4000

    ''' <summary>
    ''' A VB Structure is laid out sequentially, so these sixteen Int32 fields must stay in this
    ''' order and width for the by-reference calls to line up with the native layout. Adding,
    ''' removing or reordering a field shifts every later one.
    ''' </summary>
    Public Structure PCI8520_PARA_AD
        Public bChannelArray0 As Int32
        Public bChannelArray1 As Int32
        Public Frequency As Int32
        Public InputRange0 As Int32 'A/D Input Range1
        Public InputRange1 As Int32 'A/D Input Range2
        Public CouplingType As Int32
        Public M_Length As Int32 'M Length
        Public N_Length As Int32 'N Length
        Public TriggerMode As Int32 'Trigger Mode
        Public ATRTriggerChannel As Int32 'ATR Trigger Channal
        Public TriggerSource As Int32 'Trigger Source
        Public TriggerDir As Int32 '0: falling edging 1:Rising Edge
        Public TrigLevelVolt As Int32 'Trigger Level Voltage
        Public ClockSource As Int32
        Public OutClockSource As Int32
        Public bClockSourceDir As Int32
    End Structure
    ''' <summary>
    ''' Five Int32 fields, 20 bytes in sequential order. PCI8520_GetDevStatusAD takes it ByRef, so
    ''' the library writes into the caller's variable rather than into a copy.
    ''' </summary>
    Public Structure PCI8520_STATUS_AD
        Public bADEanble As Int32
        Public bTrigger As Int32
        Public bComplete As Int32
        Public bAheadTrig As Int32
        Public lEndAddr As Int32
    End Structure
    ''' <summary>
    ''' Because DeviceID is Optional with default 0, calling PCI8520_CreateDevice() with no argument
    ''' passes 0.
    ''' </summary>
    Public Declare Function PCI8520_CreateDevice Lib "PCI8520_32" (Optional ByVal DeviceID As Int32 = 0) As Int32
    Public Declare Function PCI8520_GetDeviceCount Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_GetDeviceCurrentID Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef DeviceLgcID As Int32, ByRef DevicePhysID As Int32) As Int32
    Public Declare Function PCI8520_ListDeviceDlg Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_ReleaseDevice Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_GetDDR2Length Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pulDDR2Length As UInt32) As Int32
    Public Declare Function PCI8520_ADCalibration Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_InitDeviceAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8520_PARA_AD) As Int32
    Public Declare Function PCI8520_StartDeviceAD Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_SetDeviceTrigAD Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_GetDevStatusAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADStatus As PCI8520_STATUS_AD) As Int32
    ''' <summary>
    ''' Passing the first element of a Byte array ByRef hands the library that element's address,
    ''' and it fills the rest of the array from there. The array must therefore be large enough for
    ''' nReadSizeWords words, because the library receives no array length.
    ''' </summary>
    Public Declare Function PCI8520_ReadDeviceAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADBuffer As Byte, ByVal nReadSizeWords As UInt32, ByVal ulStartAddr As UInt32, ByRef nRetSizeWords As Int32) As Int32
    Public Declare Function PCI8520_StopDeviceAD Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_ReleaseDeviceAD Lib "PCI8520_32" (ByVal hDevice As Int32) As Int32
    Public Declare Function PCI8520_SaveParaAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8520_PARA_AD) As Int32
    Public Declare Function PCI8520_LoadParaAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8520_PARA_AD) As Int32
    Public Declare Function PCI8520_ResetParaAD Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8520_PARA_AD) As Int32
    Public Declare Function PCI8520_GetDeviceBar Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pulPCIBar As UInt32) As Int32
    Public Declare Function PCI8520_GetDevVersion Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Int32
    Public Declare Function PCI8520_WriteRegisterByte Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Int32
    Public Declare Function PCI8520_WriteRegisterWord Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Int32
    Public Declare Function PCI8520_WriteRegisterULong Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Int32
    ''' <summary>
    ''' Unlike the write calls, the register and port reads return the value read itself rather than
    ''' an Int32 status.
    ''' </summary>
    Public Declare Function PCI8520_ReadRegisterByte Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte
    Public Declare Function PCI8520_ReadRegisterWord Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    Public Declare Function PCI8520_ReadRegisterULong Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32
    Public Declare Function PCI8520_WritePortByte Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32, ByVal Value As Byte) As Int32
    Public Declare Function PCI8520_WritePortWord Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32, ByVal Value As UInt16) As Int32
    Public Declare Function PCI8520_WritePortULong Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32, ByVal Value As UInt32) As Int32
    Public Declare Function PCI8520_ReadPortByte Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32) As Byte
    Public Declare Function PCI8520_ReadPortWord Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32) As UInt16
    Public Declare Function PCI8520_ReadPortULong Lib "PCI8520_32" (ByVal hDevice As Int32, ByVal nPort As UInt32) As UInt32
    ''' <summary>
    ''' A Declare without Ansi or Unicode marshals strings as ANSI. ByRef String lets text the
    ''' library writes into the buffer be copied back into the caller's String.
    ''' </summary>
    Public Declare Function PCI8520_CreateFileObject Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef NewFileName As String, ByVal Mode As Int32) As Int32
    Public Declare Function PCI8520_WriteFile Lib "PCI8520_32" (ByVal hFileObject As Int32, ByRef pDataBuffer As Byte, ByVal nWriteSizeBytes As UInt32) As Int32
    Public Declare Function PCI8520_ReadFile Lib "PCI8520_32" (ByVal hFileObject As Int32, ByRef pDataBuffer As Byte, ByVal OffsetBytes As UInt32, ByVal nReadSizeBytes As UInt32) As Int32
    Public Declare Function PCI8520_SetFileOffset Lib "PCI8520_32" (ByVal hFileObject As Int32, ByVal nOffsetBytes As UInt32) As Int32
    ''' <summary>
    ''' The length comes back directly as UInt32, so it cannot express a length of 4 GiB or more.
    ''' </summary>
    Public Declare Function PCI8520_GetFileLength Lib "PCI8520_32" (ByVal hFileObject As Int32) As UInt32
    Public Declare Function PCI8520_ReleaseFile Lib "PCI8520_32" (ByVal hFileObject As Int32) As Int32
    Public Declare Function PCI8520_GetDiskFreeBytes Lib "PCI8520_32" (ByRef DiskName As String) As UInt64
    ''' <summary>
    ''' The library call takes no argument; with the caller-cleaned convention the unused [void]
    ''' argument is removed again by the caller after the call.
    ''' </summary>
    <DllImport("PCI8520_32", CallingConvention:=CallingConvention.Cdecl)> Public Function PCI8520_CreateSystemEvent(ByVal [void] As Object) As Int32
    End Function
    ''' <summary>
    ''' Declare entry points use the platform default stdcall convention, unlike the Cdecl DllImport
    ''' above, so the callee removes its own arguments here.
    ''' </summary>
    Public Declare Function PCI8520_ReleaseSystemEvent Lib "PCI8520_32" (ByVal hEvent As Int32) As Int32
    Public Declare Function PCI8520_SaveParaInt Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef strParaName As String, ByVal nValue As Int32) As Int32
    Public Declare Function PCI8520_LoadParaInt Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef strParaName As String, ByVal nDefaultVal As Int32) As UInt32
    Public Declare Function PCI8520_SaveParaString Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef strParaName As String, ByRef strParaVal As String) As Int32
    ''' <summary>
    ''' AnsiBStr marshals strParaVal as a length-prefixed single-byte string in both directions, so
    ''' the returned value is not limited by a preallocated buffer.
    ''' </summary>
    Public Declare Function PCI8520_LoadParaString Lib "PCI8520_32" (ByVal hDevice As Int32, ByRef strParaName As String, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef strParaVal As String, ByRef strDefaultVal As String) As Int32
    ''' <summary>
    ''' The function name goes in as an ordinary ANSI string, and the message comes back through the
    ''' same AnsiBStr marshaling used for PCI8520_LoadParaString.
    ''' </summary>
    Public Declare Function PCI8520_GetLastErrorEx Lib "PCI8520_32" (ByRef strFuncName As String, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef strErrorMsg As String) As UInt32
    Public Declare Function PCI8520_RemoveLastErrorEx Lib "PCI8520_32" (ByRef strFuncName As String) As Int32

End Module
End Namespace
