' Declares the native entry points and data layouts for a PCI8025 card, all bound to the library
' PCI8025_64 through VB Declare statements. Every device call takes the IntPtr handle that
' PCI8025_CreateDevice returns. The two structures and the constant groups are the values those
' calls exchange: status flows out of GetDevStatusAD, and parameters flow into InitDeviceAD,
' SaveParaAD and LoadParaAD. Samples come back in caller-owned Int16 buffers. The event handle
' from CreateSystemEvent matches the IntPtr type of InitDeviceAD's hDmaEvent parameter.
Namespace Sys
Module PCI8025
    ''' <summary>
    ''' VB structures use sequential layout by default, so these six Int32 fields must keep this
    ''' order and width to line up with the native struct. The b-prefixed flags are Int32 rather
    ''' than Boolean, so test them against zero instead of comparing them to True.
    ''' </summary>
    Structure PCI8025_STATUS_AD
        Public bRamSwitch As Int32
        Public bOverflow As Int32
        Public bTriggerFlag As Int32
        Public nTriggerPos As Int32
        Public bConverting As Int32
        Public nCurRamNum As Int32
    End Structure

    ''' <summary>
    ''' Passed ByRef, so native code reads and may fill the caller's copy in place. The constant
    ''' groups below share these field names, for example the SWITCH_LEN group for SwitchLenCtrl.
    ''' </summary>
    Structure PCI8025_PARA_AD
        Public InputRange0 As Int32
        Public InputRange1 As Int32
        Public InputRange2 As Int32
        Public InputRange3 As Int32
        Public SwitchLenCtrl As Int32
        Public ADMode As Int32
        Public Frequency As Int32
        Public TriggerMode As Int32
        Public TriggerSource As Int32
        Public TriggerType As Int32
        Public TriggerDir As Int32
        Public bSetTrigLevel As Int32
        Public TrigLevelVolt As Int32
        Public ClockSource As Int32
        Public bClockOutput As Int32
    End Structure

    ''' <summary>
    ''' The constants have no As clause, so each takes Integer from its literal, which matches the
    ''' Int32 fields. Every group restarts at zero and values overlap across groups, so nothing
    ''' stops a constant from the wrong group being stored in a field.
    ''' </summary>
    Public Const PCI8025_INPUT_N10000_P10000 = 0
    Public Const PCI8025_INPUT_N5000_P5000 = 1
    Public Const PCI8025_INPUT_N2500_P2500 = 2
    Public Const PCI8025_INPUT_N1250_P1250 = 3
    Public Const PCI8025_SWITCH_LEN_64K = 0
    Public Const PCI8025_SWITCH_LEN_32K = 1
    Public Const PCI8025_SWITCH_LEN_16K = 2
    Public Const PCI8025_SWITCH_LEN_8K = 3
    Public Const PCI8025_SWITCH_LEN_4K = 4
    Public Const PCI8025_SWITCH_LEN_2K = 5
    Public Const PCI8025_SWITCH_LEN_1K = 6
    Public Const PCI8025_ADMODE_SYNC = 0
    Public Const PCI8025_ADMODE_ASYN = 1
    Public Const PCI8025_TRIGMODE_SOFT = 0
    Public Const PCI8025_TRIGMODE_POST = 1
    Public Const PCI8025_TRIGSRC_AI0 = 0
    Public Const PCI8025_TRIGSRC_AI1 = 1
    Public Const PCI8025_TRIGSRC_AI2 = 2
    Public Const PCI8025_TRIGSRC_AI3 = 3
    Public Const PCI8025_TRIGSRC_ATR = 4
    Public Const PCI8025_TRIGTYPE_EDGE = 0
    Public Const PCI8025_TRIGTYPE_PULSE = 1
    Public Const PCI8025_TRIGDIR_NEGATIVE = 0
    Public Const PCI8025_TRIGDIR_POSITIVE = 1
    Public Const PCI8025_TRIGDIR_POSIT_NEGAT = 2
    Public Const PCI8025_CLOCKSRC_IN = 0
    Public Const PCI8025_CLOCKSRC_OUT = 1
    Public Const PCI8025_CLOCKOUT_DISABLE = 0
    Public Const PCI8025_CLOCKOUT_ENABLE = 1
    Public Const PCI8025_PULSEDIR_NEGATIVE = 0
    Public Const PCI8025_PULSEDIR_POSITIVE = 1
    Public Const PCI8025_PULSEDIR_POSIT_NEGAT = 2

#Region "PCI8025 Basic"
   
    ''' <summary>
    ''' A Declare resolves its library by name on first call, so a missing PCI8025_64 surfaces as a
    ''' DllNotFoundException at that call, not at program start.
    ''' </summary>
    Public Declare Function PCI8025_CreateDevice Lib "PCI8025_64" (ByVal DeviceLgcID As Integer) As IntPtr
    Public Declare Function PCI8025_GetDeviceCount Lib "PCI8025_64" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' [Boolean] is only an escaped identifier and is the same type as Boolean. Declare marshals
    ''' Boolean results as a 4-byte Win32 BOOL.
    ''' </summary>
    Public Declare Function PCI8025_ListDeviceDlg Lib "PCI8025_64" (ByVal hDevice As IntPtr) As [Boolean]
    Public Declare Function PCI8025_ReleaseDevice Lib "PCI8025_64" (ByVal hDevice As IntPtr) As Boolean

#End Region

#Region "PCI8025 AI"
    Public Declare Function PCI8025_SetDevFrequencyAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nFrequency As Int32) As Boolean
    Public Declare Function PCI8025_SetDevTrigSrcAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal TriggerSource As Integer) As Boolean
    Public Declare Function PCI8025_GetDevStatusAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8025_STATUS_AD) As Boolean
    ''' <summary>
    ''' This returns the trigger position as Int64, while PCI8025_STATUS_AD carries nTriggerPos as
    ''' Int32.
    ''' </summary>
    Public Declare Function PCI8025_GetDevTrigPosAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef nTriggerPos As Int64) As Boolean
    ''' <summary>
    ''' Each of the three flags is passed on its own, so a caller can clear one condition and keep
    ''' the others.
    ''' </summary>
    Public Declare Function PCI8025_ClearDevStatusAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal bClrRamSwitch As Boolean, ByVal bClrOverflow As Boolean, ByVal bClrTrigFlag As Boolean) As Boolean
    Public Declare Function PCI8025_InitDeviceAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean
    Public Declare Function PCI8025_StartDeviceAD Lib "PCI8025_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' ADBuffer is ByRef Int16, so pass the first element of an array (buf(0)); the native side
    ''' then gets the address of the array start. A lone Int16 variable gives room for one word
    ''' only. Both offset and size are counted in Int16 words, so Dim buf(4095) As Int16 holds 4096
    ''' words. nRetSizeWords receives the count actually returned.
    ''' </summary>
    Public Declare Function PCI8025_ReadDeviceProAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef ADBuffer As Int16, ByVal nReadOffsetWords As Int32, ByVal nReadSizeWords As Int32, ByRef nRetSizeWords As Int32, ByVal nADChannel As Int32) As Boolean
    ''' <summary>
    ''' Same signature and buffer rules as ReadDeviceProAD.
    ''' </summary>
    Public Declare Function PCI8025_ReadDeviceDmaAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef ADBuffer As Int16, ByVal nReadOffsetWords As Int32, ByVal nReadSizeWords As Int32, ByRef nRetSizeWords As Int32, ByVal nADChannel As Int32) As Boolean
    Public Declare Function PCI8025_StopDeviceAD Lib "PCI8025_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI8025_ReleaseDeviceAD Lib "PCI8025_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI8025_SaveParaAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean
    Public Declare Function PCI8025_LoadParaAD Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean

#End Region

#Region "PCI8025 PULSE"
    Public Declare Function PCI8025_InitDevicePulse0 Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal PulseDir As Integer) As Boolean
    ''' <summary>
    ''' All five results come back through ByRef parameters. The Booleans are marshaled as 4-byte
    ''' BOOLs and the times as Double.
    ''' </summary>
    Public Declare Function PCI8025_GetDevPulse0 Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef nStep As Int32, ByRef bOverflowT0 As Boolean, ByRef Time0 As [Double], ByRef bOverflowT1 As Boolean, ByRef Time1 As [Double]) As Boolean
    Public Declare Function PCI8025_InitDevicePulse1 Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal PulseDir As Int32, ByVal TimeUs As Double) As Boolean
    Public Declare Function PCI8025_GetDevPulse1 Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef bComplete As Boolean, ByRef CurTimeUs As Double, ByRef CNTVal As UInt32) As Boolean

#End Region

#Region "PCI8025 DA"
    Public Declare Function PCI8025_WriteDeviceProDA Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nDALsb As Int16) As Boolean
    ''' <summary>
    ''' Takes no device handle; it converts a voltage to the Int16 value that WriteDeviceProDA's
    ''' nDALsb parameter accepts.
    ''' </summary>
    Public Declare Function PCI8025_TransVoltToLsbDA Lib "PCI8025_64" (ByVal fDAVlot As Single, ByVal OutputRange As Int32) As Int16

#End Region

#Region "PCI8025 DIO"
    ''' <summary>
    ''' A ByVal Byte() array is marshaled as a pointer to its data. Because Byte is blittable, the
    ''' array is pinned and native writes show up in the caller's array. The marshaler passes no
    ''' length, so the caller sizes the array.
    ''' </summary>
    Public Declare Function PCI8025_GetDeviceDI Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal pDIPara() As Byte) As Boolean
    Public Declare Function PCI8025_SetDeviceDO Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal pDOPara() As Byte) As Boolean
#End Region

#Region "PCI8025 I/O"
    ''' <summary>
    ''' The LinearAddr returned ByRef here is the base that the Register read and write calls below
    ''' take, together with a byte offset.
    ''' </summary>
    Public Declare Function PCI8025_GetDeviceAddr Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByRef LinearAddr As UInt32, ByRef PhysAddr As [UInt32], ByVal RegisterID As Int32) As Boolean
    Public Declare Function PCI8025_WriteRegisterByte Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8025_WriteRegisterWord Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI8025_WriteRegisterULong Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    Public Declare Function PCI8025_ReadRegisterByte Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As [Byte]
    Public Declare Function PCI8025_ReadRegisterWord Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    Public Declare Function PCI8025_ReadRegisterULong Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32
    ''' <summary>
    ''' The port calls address by port number alone and take no linear address.
    ''' </summary>
    Public Declare Function PCI8025_WritePortByte Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8025_WritePortWord Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI8025_WritePortULong Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As UInt32) As Boolean
    Public Declare Function PCI8025_ReadPortByte Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As [Byte]
    Public Declare Function PCI8025_ReadPortWord Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As UInt16
    Public Declare Function PCI8025_ReadPortULong Lib "PCI8025_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As UInt32

#End Region

#Region "System Event"
    ''' <summary>
    ''' Returns an IntPtr event handle that is paired with PCI8025_ReleaseSystemEvent.
    ''' </summary>
    Public Declare Function PCI8025_CreateSystemEvent Lib "PCI8025_64" () As IntPtr
    Public Declare Function PCI8025_ReleaseSystemEvent Lib "PCI8025_64" (ByVal hEvent As IntPtr) As Boolean
#End Region
End Module
End Namespace
