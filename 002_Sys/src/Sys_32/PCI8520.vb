' Binds VB code to the native PCI8520_64 library through named integer codes, Declare entry points
' and two structures whose layout the native side shares. The hDevice parameters carry the Integer
' returned by PCI8520_CreateDevice, and the hFileObject parameters carry the one returned by
' PCI8520_CreateFileObject. Acquisition settings travel in a PCI8520_PARA_AD passed by reference,
' so the native code reads the caller's own copy and can overwrite it in place. Status comes back
' the same way in a PCI8520_STATUS_AD. These Declare statements name neither Ansi nor Unicode, so
' plain String arguments are marshaled as ANSI text.
Imports System.Runtime.InteropServices
Namespace Sys_32
Module PCI8520
    ''' <summary>
    ''' Codes for the InputRange0 and InputRange1 fields of PCI8520_PARA_AD; the trailing comments
    ''' give the span each code selects.
    ''' </summary>
    Public Const PCI8520_INPUT_N1000_P1000mV As Integer = 0                               '-1000mV~+1000mV
    Public Const PCI8520_INPUT_N5000_P5000mV As Integer = 1                               '-5000mV~+5000mV
    Public Const PCI8520_COUPLING_AC As Integer = 0                                       'Coupling AC
    Public Const PCI8520_COUPLING_DC As Integer = 1                                       'Coupling DC
    ''' <summary>
    ''' Several groups below reuse the same small numbers, so a value such as 0 means something only
    ''' together with the field it is stored in.
    ''' </summary>
    Public Const PCI8520_TRIGMODE_MIDL As Integer = 0                                     'Trigger Mode
    Public Const PCI8520_TRIGMODE_POST As Integer = 1                                     'Trigger Mode
    Public Const PCI8520_TRIGMODE_PRE As Integer = 2                                      'Trigger Mode
    Public Const PCI8520_TRIGMODE_DELAY As Integer = 3                                    'Trigger Mode
    Public Const PCI8520_ATRTRIG_CH0 As Integer = 0                                       'ATR Trigger Channel
    Public Const PCI8520_ATRTRIG_CH1 As Integer = 1                                       'ATR Trigger Channel

    ''' <summary>
    ''' Trigger source codes run from 0 to 3 and go in PCI8520_PARA_AD.TriggerSource. Code 0 keeps
    ''' its TRIGMODE_SOFT name although it belongs with the TRIGSRC codes, so don't confuse it with
    ''' PCI8520_TRIGMODE_MIDL, which is also 0.
    ''' </summary>
    Public Const PCI8520_TRIGMODE_SOFT As Integer = 0                                     'Trigger Source
    Public Const PCI8520_TRIGSRC_DTR As Integer = 1                                       'Trigger Source
    Public Const PCI8520_TRIGSRC_ATR As Integer = 2                                       'Trigger Source
    Public Const PCI8520_TRIGSRC_TRIGGER As Integer = 3                                   'Trigger Source
    Public Const PCI8520_TRIGDIR_NEGATIVE As Integer = 0                                  'Trigger Edge
    Public Const PCI8520_TRIGDIR_POSITIVE As Integer = 1                                  'Trigger Edge
    Public Const PCI8520_TRIGDIR_NEGAT_POSIT As Integer = 2                               'Trigger Edge
    Public Const PCI8520_CLOCKSRC_IN As Integer = 0                                       'Clock Source
    Public Const PCI8520_CLOCKSRC_OUT As Integer = 1                                      'Clock Source
    ''' <summary>
    ''' Codes 0 to 7 match the numbered TRIGGER names one to one, and 8 comes after them as the last
    ''' code; these go in PCI8520_PARA_AD.OutClockSource.
    ''' </summary>
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER0 As Integer = 0                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER1 As Integer = 1                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER2 As Integer = 2                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER3 As Integer = 3                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER4 As Integer = 4                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER5 As Integer = 5                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER6 As Integer = 6                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_TRIGGER7 As Integer = 7                              'Output Clock Source
    Public Const PCI8520_OUTCLOCKSRC_PXISTAR As Integer = 8                              'Output Clock Source
    ''' <summary>
    ''' Access values are 0 to 2, and the create and text flags sit on separate higher bits, so a
    ''' flag is added with Or. For example, PCI8520_modeWrite Or PCI8520_modeCreate gives
    ''' &amp;H1001. Read is 0, so leaving out the access bits means read.
    ''' </summary>
    Public Const PCI8520_modeRead As Integer = &H0                                        'Open a file for read only
    Public Const PCI8520_modeWrite As Integer = &H1                                       'Open a file for write
    Public Const PCI8520_modeReadWrite As Integer = &H2                                   'Open a file for read or write
    Public Const PCI8520_modeCreate As Integer = &H1000                                   'Create a file, otherwise, open a file, if not exist, return an error
    Public Const PCI8520_typeText As Integer = &H4000                                     'File data is a text (unicode) data

    ''' <summary>
    ''' DeviceID is optional and defaults to 0, so a call with no argument asks for ID 0. The
    ''' Integer it returns is the hDevice value that later calls take.
    ''' </summary>
    Public Declare Function PCI8520_CreateDevice Lib "PCI8520_64" (Optional ByVal DeviceID As Integer = 0) As Integer

    Public Declare Function PCI8520_GetDeviceCount Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' Both IDs are ByRef, so the native call writes them into the caller's variables, and the
    ''' return value is separate from them.
    ''' </summary>
    Public Declare Function PCI8520_GetDeviceCurrentID Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer

    Public Declare Function PCI8520_ListDeviceDlg Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    Public Declare Function PCI8520_ReleaseDevice Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' pulDDR2Length is an output: the value lands in the caller's UInt32 variable, not in the
    ''' return value.
    ''' </summary>
    Public Declare Function PCI8520_GetDDR2Length Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pulDDR2Length As System.UInt32) As Integer

    Public Declare Function PCI8520_ADCalibration Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' The structure goes by reference, so it is sent as a pointer to the caller's copy. Its field
    ''' order must therefore match what the native code expects.
    ''' </summary>
    Public Declare Function PCI8520_InitDeviceAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8520_PARA_AD) As Integer

    Public Declare Function PCI8520_StartDeviceAD Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    Public Declare Function PCI8520_SetDeviceTrigAD Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    Public Declare Function PCI8520_GetDevStatusAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pADStatus As PCI8520_STATUS_AD) As Integer

    ''' <summary>
    ''' pADBuffer is a Byte array passed ByVal, which sends a pointer to its data. The marshaler
    ''' doesn't compare nReadSizeWords with the array's length, so the caller must allocate a buffer
    ''' large enough for what is requested. nRetSizeWords comes back through the ByRef argument.
    ''' </summary>
    Public Declare Function PCI8520_ReadDeviceAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal pADBuffer() As Byte, ByVal nReadSizeWords As UInt32, ByVal ulStartAddr As UInt32, ByRef nRetSizeWords As Integer) As Integer

    Public Declare Function PCI8520_StopDeviceAD Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    Public Declare Function PCI8520_ReleaseDeviceAD Lib "PCI8520_64" (ByVal hDevice As Integer) As Integer

    Public Declare Function PCI8520_SaveParaAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8520_PARA_AD) As Integer

    Public Declare Function PCI8520_LoadParaAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8520_PARA_AD) As Integer

    Public Declare Function PCI8520_ResetParaAD Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8520_PARA_AD) As Integer

    Public Declare Function PCI8520_GetDeviceBar Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pulPCIBar As UInt32) As Integer

    Public Declare Function PCI8520_GetDevVersion Lib "PCI8520_64" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Integer

    Public Declare Function PCI8520_WriteRegisterByte Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Integer

    Public Declare Function PCI8520_WriteRegisterWord Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Integer

    Public Declare Function PCI8520_WriteRegisterULong Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Integer

    ''' <summary>
    ''' The read functions return the register or port value itself rather than a status code, so a
    ''' failure can't be told apart from a real value in this signature.
    ''' </summary>
    Public Declare Function PCI8520_ReadRegisterByte Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte

    Public Declare Function PCI8520_ReadRegisterWord Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16

    Public Declare Function PCI8520_ReadRegisterULong Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32

    Public Declare Function PCI8520_WritePortByte Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As Byte) As Integer

    Public Declare Function PCI8520_WritePortWord Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt16) As Integer

    Public Declare Function PCI8520_WritePortULong Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt32) As Integer

    Public Declare Function PCI8520_ReadPortByte Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As Byte

    Public Declare Function PCI8520_ReadPortWord Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt16

    Public Declare Function PCI8520_ReadPortULong Lib "PCI8520_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt32

    ''' <summary>
    ''' VBByRefStr passes the String as a writable ANSI buffer and copies any change back into the
    ''' caller's variable after the call.
    ''' </summary>
    Public Declare Function PCI8520_CreateFileObject Lib "PCI8520_64" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef NewFileName As String, ByVal Mode As Integer) As Integer

    ''' <summary>
    ''' pDataBuffer is a single ByRef Byte. Passing an array's first element, such as buf(0),
    ''' therefore hands over the address of the array data, and nWriteSizeBytes sets how many bytes
    ''' are used from there.
    ''' </summary>
    Public Declare Function PCI8520_WriteFile Lib "PCI8520_64" (ByVal hFileObject As Integer, ByRef pDataBuffer As Byte, ByVal nWriteSizeBytes As UInt32) As Integer

    ''' <summary>
    ''' The same ByRef Byte pattern applies here: the array behind the element passed must hold at
    ''' least nReadSizeBytes bytes.
    ''' </summary>
    Public Declare Function PCI8520_ReadFile Lib "PCI8520_64" (ByVal hFileObject As Integer, ByRef pDataBuffer As Byte, ByVal OffsetBytes As UInt32, ByVal nReadSizeBytes As UInt32) As Integer

    Public Declare Function PCI8520_SetFileOffset Lib "PCI8520_64" (ByVal hFileObject As Integer, ByVal nOffsetBytes As UInt32) As Integer

    ''' <summary>
    ''' The length comes back as the return value, a UInt32, with no separate status output.
    ''' </summary>
    Public Declare Function PCI8520_GetFileLength Lib "PCI8520_64" (ByVal hFileObject As Integer) As System.UInt32

    Public Declare Function PCI8520_ReleaseFile Lib "PCI8520_64" (ByVal hFileObject As Integer) As Integer

    ''' <summary>
    ''' The result is a 64-bit ULong, so it can hold free-space counts larger than a 32-bit value
    ''' allows.
    ''' </summary>
    Public Declare Function PCI8520_GetDiskFreeBytes Lib "PCI8520_64" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef DiskName As String) As ULong

    Public Declare Function PCI8520_CreateSystemEvent Lib "PCI8520_64" (ByVal [void] As Object) As Integer

    Public Declare Function PCI8520_ReleaseSystemEvent Lib "PCI8520_64" (ByVal hEvent As Integer) As Integer

    ''' <summary>
    ''' Parameter names travel as VBByRefStr buffers, the same ANSI by-reference form used for file
    ''' names above.
    ''' </summary>
    Public Declare Function PCI8520_SaveParaInt Lib "PCI8520_64" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strParaName As String, ByVal nValue As Integer) As Integer

    Public Declare Function PCI8520_LoadParaInt Lib "PCI8520_64" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strParaName As String, ByVal nDefaultVal As Integer) As UInteger

    Public Declare Function PCI8520_SaveParaString Lib "PCI8520_64" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strParaName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strParaVal As String) As Integer

    ''' <summary>
    ''' strParaVal is marshaled as an ANSI BSTR by reference, so the string the native side hands
    ''' back replaces the caller's String after the call.
    ''' </summary>
    Public Declare Function PCI8520_LoadParaString Lib "PCI8520_64" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strParaName As String, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef strParaVal As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef strDefaultVal As String) As Integer

    ''' <summary>
    ''' strErrorMsg is returned the same way as an ANSI BSTR by reference. The UInteger result is
    ''' the only numeric outcome of the call.
    ''' </summary>
    Public Declare Function PCI8520_GetLastErrorEx Lib "PCI8520_64" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef strFuncName As String, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef strErrorMsg As String) As UInteger

    Public Declare Function PCI8520_RemoveLastErrorEx Lib "PCI8520_64" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef strFuncName As String) As Integer

    ''' <summary>
    ''' Structure fields in VB are laid out in declaration order by default. These 16 Integer fields
    ''' form a 64-byte block (16 × 4), so reordering, adding or retyping a field changes what the
    ''' native side reads at each offset.
    ''' </summary>
    Public Structure PCI8520_PARA_AD
        ''' <summary>
        ''' These two flags sit apart from the rate and range fields; InputRange0 and InputRange1
        ''' take the PCI8520_INPUT codes.
        ''' </summary>
        Dim bChannelArray0 As Integer
        Dim bChannelArray1 As Integer
        Dim Frequency As Integer
        Dim InputRange0 As Integer
        Dim InputRange1 As Integer
        Dim CouplingType As Integer
        Dim M_Length As Integer
        Dim N_Length As Integer
        ''' <summary>
        ''' These fields take the TRIGMODE, ATRTRIG, trigger source and TRIGDIR codes declared
        ''' above, respectively.
        ''' </summary>
        Dim TriggerMode As Integer
        Dim ATRTriggerChannel As Integer
        Dim TriggerSource As Integer
        Dim TriggerDir As Integer
        Dim TrigLevelVolt As Integer
        ''' <summary>
        ''' These fields take the CLOCKSRC and OUTCLOCKSRC codes declared above.
        ''' </summary>
        Dim ClockSource As Integer
        Dim OutClockSource As Integer
        Dim bClockSourceDir As Integer
    End Structure

    ''' <summary>
    ''' Filled by PCI8520_GetDevStatusAD through its ByRef argument. The five Integer fields make a
    ''' 20-byte block (5 × 4) in declaration order, so the field order must stay as it is.
    ''' </summary>
    Public Structure PCI8520_STATUS_AD
        Dim bADEanble As Integer
        Dim bTrigger As Integer
        Dim bComplete As Integer
        Dim bAheadTrig As Integer
        Dim lEndAddr As Integer
    End Structure

End Module
End Namespace
