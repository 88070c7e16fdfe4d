' Binds functions exported by the native library PCI8502_64 and defines the structures and integer
' codes passed to them, inside a module so code in the namespace can call them without qualifying.
' The handle from PCI8502_CreateDevice is the shared state: each device call takes it as hDevice,
' while the system-event pair uses its own event handle. Structures travel by reference, so the
' native side reads and writes the caller's variable directly, and each Boolean result is
' marshalled from a four-byte zero or nonzero value.
Namespace Sys

Module PCI8502

    ''' <summary>
    ''' Sixteen four-byte Integer fields laid out in declaration order make a 64-byte block for the
    ''' native side; adding, removing or reordering a field shifts every later field it reads.
    ''' </summary>
    Public Structure PCI8502_PARA_AD
        Dim Frequency As Integer
        Dim InputRange0 As Integer
        Dim InputRange1 As Integer
        Dim InputRange2 As Integer
        Dim InputRange3 As Integer
        Dim CouplingType As Integer
        Dim M_Length As Integer
        Dim N_Length As Integer
        Dim TriggerMode As Integer
        Dim ATRTriggerChannel As Integer
        Dim TriggerSource As Integer
        Dim TriggerDir As Integer
        Dim TrigLevelVolt As Integer
        Dim ClockSource As Integer
        Dim OutClockSource As Integer
        Dim bClockSourceDir As Integer
    End Structure

    ''' <summary>
    ''' The flags arrive as Integers, and VB's True converts to -1, so a native flag of 1 compared
    ''' with True gives False; test these fields against zero instead.
    ''' </summary>
    Public Structure PCI8502_STATUS_AD
        Dim bADEanble As Integer
        Dim bTrigger As Integer
        Dim bComplete As Integer
        Dim bAheadTrig As Integer
        Dim lEndAddr As Integer
    End Structure

    ''' <summary>
    ''' The returned IntPtr is the value the other calls take as hDevice.
    ''' </summary>
    Declare Function PCI8502_CreateDevice Lib "PCI8502_64" (ByVal DeviceLgcID As Integer) As IntPtr

    Declare Function PCI8502_GetDeviceCount Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Short

    Declare Function PCI8502_ListDeviceDlg Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8502_ReleaseDevice Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8502_GetDDR2Length Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pulDDR2Length As UInteger) As Boolean

    Declare Function PCI8502_ADCalibration Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8502_InitDeviceAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8502_PARA_AD) As Boolean

    Declare Function PCI8502_StartDeviceAD Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8502_SetDeviceTrigAD Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8502_GetDevStatusAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8502_STATUS_AD) As Boolean

    ''' <summary>
    ''' ADBuffer is passed as a pointer to its first element, so the caller allocates it with room
    ''' for at least nReadSizeWords UShort values; nRetSizeWords comes back as a 64-bit Long, unlike
    ''' the 32-bit request size.
    ''' </summary>
    Declare Function PCI8502_ReadDeviceAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByVal ulStartAddr As Integer, ByRef nRetSizeWords As Long) As Boolean

    Declare Function PCI8502_StopDeviceAD Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8502_ReleaseDeviceAD Lib "PCI8502_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Save, Load and Reset all take the structure ByRef, so Load and Reset can overwrite the
    ''' caller's fields in place.
    ''' </summary>
    Declare Function PCI8502_SaveParaAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8502_PARA_AD) As Boolean

    Declare Function PCI8502_LoadParaAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8502_PARA_AD) As Boolean

    Declare Function PCI8502_ResetParaAD Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8502_PARA_AD) As Boolean


    ''' <summary>
    ''' The BAR value is written back as a 64-bit Long.
    ''' </summary>
    Declare Function PCI8502_GetDeviceBar Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Long) As Boolean

    Declare Function PCI8502_GetDevVersion Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    ''' <summary>
    ''' The register writes differ only in the width of Value: one, two or four bytes at OffsetBytes
    ''' from LinearAddr.
    ''' </summary>
    Declare Function PCI8502_WriteRegisterByte Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean

    Declare Function PCI8502_WriteRegisterWord Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8502_WriteRegisterUInt32 Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    Declare Function PCI8502_ReadRegisterByte Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte

    Declare Function PCI8502_ReadRegisterWord Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UShort

    Declare Function PCI8502_WriteRegisterULong Lib "PCI8502_64" Alias "PCI8502_ReadRegisterULong" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger

    ''' <summary>
    ''' Port writes follow the register writes, with nPort in place of LinearAddr and the same three
    ''' value widths.
    ''' </summary>
    Declare Function PCI8502_WritePortByte Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean

    Declare Function PCI8502_WritePortWord Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8502_WritePortUInt32 Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean


    Declare Function PCI8502_ReadPortByte Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As Byte

    Declare Function PCI8502_ReadPortWord Lib "PCI8502_64" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As UShort

    Declare Function PCI8502_ReadRegisterULong Lib "PCI8502_64" Alias "PCI8502_ReadPortULong" (ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As UInteger

    ''' <summary>
    ''' Needs no device handle; the IntPtr it returns is what PCI8502_ReleaseSystemEvent takes as
    ''' hEvent.
    ''' </summary>
    Declare Function PCI8502_CreateSystemEvent Lib "PCI8502_64" () As IntPtr
    Declare Function PCI8502_ReleaseSystemEvent Lib "PCI8502_64" (ByVal hEvent As IntPtr) As Boolean

    ''' <summary>
    ''' Constants without an As clause take the type of their literal, Integer here, matching the
    ''' Integer fields of PCI8502_PARA_AD.
    ''' </summary>
    Public Const PCI8502_INPUT_N1000_P1000mV = 0
    Public Const PCI8502_INPUT_N5000_P5000mV = 1

    Public Const PCI8502_COUPLING_AC = 0
    Public Const PCI8502_COUPLING_DC = 1

    Public Const PCI8502_TRIGMODE_MIDL = 0
    Public Const PCI8502_TRIGMODE_POST = 1
    Public Const PCI8502_TRIGMODE_PRE = 2
    Public Const PCI8502_TRIGMODE_DELAY = 3
    Public Const PCI8502_ATRTRIG_CH0 = 0
    Public Const PCI8502_ATRTRIG_CH1 = 1
    Public Const PCI8502_ATRTRIG_CH2 = 2
    Public Const PCI8502_ATRTRIG_CH3 = 3
    ''' <summary>
    ''' PCI8502_TRIGMODE_SOFT is 0, the same value as PCI8502_TRIGMODE_MIDL, and the groups overlap
    ''' numerically, so a field holding 0 cannot show which group it came from.
    ''' </summary>
    Public Const PCI8502_TRIGMODE_SOFT = 0
    Public Const PCI8502_TRIGSRC_DTR = 1
    Public Const PCI8502_TRIGSRC_ATR = 2
    Public Const PCI8502_TRIGSRC_TRIGGER = 3
    Public Const PCI8502_TRIGDIR_NEGATIVE = 0
    Public Const PCI8502_TRIGDIR_POSITIVE = 1
    Public Const PCI8502_TRIGDIR_NEGAT_POSIT = 2

    Public Const PCI8502_CLOCKSRC_IN = 0
    Public Const PCI8502_CLOCKSRC_OUT = 1
    ''' <summary>
    ''' Outer clock sources run from 0 to 8, nine codes, while PCI8502_CLOCKSRC_IN and
    ''' PCI8502_CLOCKSRC_OUT use only 0 and 1.
    ''' </summary>
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER0 = 0
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER1 = 1
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER2 = 2
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER3 = 3
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER4 = 4
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER5 = 5
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER6 = 6
    Public Const PCI8502_OUTCLOCKSRC_TRIGGER7 = 7
    Public Const PCI8502_OUTCLOCKSRC_PXISTAR = 8

End Module
End Namespace
