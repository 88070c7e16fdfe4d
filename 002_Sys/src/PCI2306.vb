Namespace Sys
''' <summary>
''' Every entry point is resolved from the native library PCI2306_64 on its first call. If that
''' library cannot be loaded, the call throws DllNotFoundException instead of returning False.
''' </summary>
Module PCI2306
#Region "Constants"
    'PCI2306_PARA_COUNTER_CTRL.OperateType
    'Constants Flag of Counter Operate type
    Public Const PCI2306_OperateType_0 As Integer = 0

    Public Const PCI2306_OperateType_1 As Integer = 1

    Public Const PCI2306_OperateType_2 As Integer = 2

    Public Const PCI2306_OperateType_3 As Integer = 3
    'PCI2306_PARA_COUNTER_CTRL.CountMode
    'Constants Flag of CounterCount Mode
    Public Const PCI2306_CountMode_0 As Integer = 0

    Public Const PCI2306_CountMode_1 As Integer = 1

    Public Const PCI2306_CountMode_2 As Integer = 2

    Public Const PCI2306_CountMode_3 As Integer = 3

    Public Const PCI2306_CountMode_4 As Integer = 4

    Public Const PCI2306_CountMode_5 As Integer = 5
    'PCI2306_PARA_COUNTER_CTRL.BCD
    'Constants Flag of count value (BCD or BINARY)
    Public Const PCI2306_BCD_0 As Integer = 0

    Public Const PCI2306_BCD_1 As Integer = 1
    'PCI2306_PARA_COUNTER_CTRL.ClockSource
    'Constants Flag of Counter Clock Source
    Public Const PCI2306_IN_CLOCK As Integer = 0

    Public Const PCI2306_OUT_CLOCK As Integer = 1

    Public Const PCI2306_OTHER_CLOCK As Integer = 2
    'PCI2306_PARA_COUNTER_CTRL.GateSource
    'Constants Flag of Counter Gate Source
    Public Const PCI2306_LOW_VOLT_GATE As Integer = 0

    Public Const PCI2306_HIGH_VOLT_GATE As Integer = 1

    Public Const PCI2306_OUTSIDE_GATE As Integer = 2

    Public Const PCI2306_NOUTSIDE_GATE As Integer = 3

    ''' <summary>
    ''' These edge flags share values 1 to 3 with the gate-source flags above, and no structure here
    ''' has a field for them. The number alone does not show which set it came from.
    ''' </summary>
    Public Const PCI2306_RISING_EDGE As Integer = 1

    Public Const PCI2306_FALLING_EDGE As Integer = 2

    Public Const PCI2306_ALL_EDGE As Integer = 3
#End Region

#Region "Struct"
    ''' <summary>
    ''' Passed ByRef to ReadDevBulkAD, SaveParaAD and LoadParaAD, so the library can write to the
    ''' caller's copy. The two Integers must stay in this order.
    ''' </summary>
    Public Structure PCI2306_PARA_AD
        Public FirstChannel As Integer
        Public LastChannel As Integer

    End Structure

    'Define PARAMETER_COUNTER_CTRL;
    Public Structure PCI2306_PARA_COUNTER_CTRL
        ''' <summary>
        ''' Each field is one Byte and Structures use sequential layout, so the five fields pack
        ''' with no padding in declared order. Reordering or widening a field changes which byte
        ''' InitDevCounter reads for each setting.
        ''' </summary>
        Public OperateType As Byte 'PCI2306_OperateType_0 ... PCI2306_OperateType_3
        Public CountMode As Byte 'PCI2306_CountMode_0 ... PCI2306_CountMode_5
        Public BCD As Byte 'This byte should bee PCI2306_BCD_0 or PCI2306_BCD_1
        Public ClockSource As Byte 'PCI2306_IN_CLOCK,PCI2306_OUT_CLOCK,PCI2306_OTHER_CLOCK
        Public GateSource As Byte 'PCI2306_LOW_VOLT_GATE,PCI2306_HIGH_VOLT_GATE,PCI2306_OUTSIDE_GATE,PCI2306_NOUTSIDE_GATE
    End Structure
    'Define PARAMETER_INT
    Public Structure PCI2306_PARA_INT
        ''' <summary>
        ''' Integer fields used as on/off switches for InitDeviceInt. GetDeviceIntSrc receives the
        ''' same structure by reference, so both calls depend on this field order.
        ''' </summary>
        Public bDI0 As Integer 'Allow Digital Input Interruped by D0
        Public bOutTrigger As Integer 'Allow Digital Input Interruped by external signal
        Public bADTrigger As Integer 'Allow AD Trigger by counter0_output
        Public bCounter0Out As Integer 'Allow counter0 output Interruped
        Public bCounter1Out As Integer 'Allow counter1 output interruped
        Public bCounter2Out As Integer 'Allow counter2 output interruped
    End Structure
    'Bit Indices of  DI
    Public Structure PCI2306_PARA_DI
        ''' <summary>
        ''' Sixteen Byte fields, one per input line in index order. GetDeviceDI writes them through
        ''' its ByRef argument, so the count and order must stay as declared.
        ''' </summary>
        Public DI0 As Byte
        Public DI1 As Byte
        Public DI2 As Byte
        Public DI3 As Byte
        Public DI4 As Byte
        Public DI5 As Byte
        Public DI6 As Byte
        Public DI7 As Byte
        Public DI8 As Byte
        Public DI9 As Byte
        Public DI10 As Byte
        Public DI11 As Byte
        Public DI12 As Byte
        Public DI13 As Byte
        Public DI14 As Byte
        Public DI15 As Byte
    End Structure
    'Bit Indices of DO
    Public Structure PCI2306_PARA_DO
        ''' <summary>
        ''' One Byte per output line, DO0 through DO15, read in this order by SetDeviceDO. Sixteen
        ''' lines give 2^16 combinations, which is where its 65535 upper bound comes from.
        ''' </summary>
        Public DO0 As Byte
        Public DO1 As Byte
        Public DO2 As Byte
        Public DO3 As Byte
        Public DO4 As Byte
        Public DO5 As Byte
        Public DO6 As Byte
        Public DO7 As Byte
        Public DO8 As Byte
        Public DO9 As Byte
        Public DO10 As Byte
        Public DO11 As Byte
        Public DO12 As Byte
        Public DO13 As Byte
        Public DO14 As Byte
        Public DO15 As Byte
    End Structure
#End Region
   
#Region "Declare Function"
    ' PCI2306 Device Operate Functions
    ' Create Device Handle of PCI2306, The infomation of Device must exist in Windows98/2000
    Public Declare Function PCI2306_CreateDevice Lib "PCI2306_64" Alias "PCI2306_CreateDevice" _
    (ByVal DeviceID As Integer) As IntPtr
    ''' <summary>
    ''' This call takes a device handle, so PCI2306_CreateDevice must have succeeded before the
    ''' device count can be queried.
    ''' </summary>
    Public Declare Function PCI2306_GetDeviceCount Lib "PCI2306_64" Alias "PCI2306_GetDeviceCount" _
    (ByVal hDevice As IntPtr) As Integer
    'Pop up modal dialog box for user to choose Logical Device Number.
    Public Declare Function PCI2306_ListDeviceDlg Lib "PCI2306_64" Alias "PCI2306_ListDeviceDlg" _
    (ByVal hDevice As IntPtr) As Boolean
    ' Release Device Handle of PCI2306
    Public Declare Function PCI2306_ReleaseDevice Lib "PCI2306_64" Alias "PCI2306_ReleaseDevice" _
    (ByVal hDevice As IntPtr) As Boolean
    ' PCI2306 Device Analog Input Operate Functions
    ' Read one AnalogInput
    Public Declare Function PCI2306_ReadDevOneAD Lib "PCI2306_64" Alias "PCI2306_ReadDevOneAD" _
    (ByVal hDevice As IntPtr, ByVal nADChannel As Integer) As UShort
    ' Bulk read Multi-Points AnalogInput
    Public Declare Function PCI2306_ReadDevBulkAD Lib "PCI2306_64" Alias "PCI2306_ReadDevBulkAD" _
    (ByVal hDevice As IntPtr, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As UInteger, _
    ByRef pADPara As PCI2306_PARA_AD) As Boolean

    ''' <summary>
    ''' Declare marshals a Boolean result as a 4-byte Win32 BOOL, so any nonzero value the library
    ''' returns reads as True.
    ''' </summary>
    Public Declare Function PCI2306_SaveParaAD Lib "PCI2306_64" Alias "PCI2306_SaveParaAD" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI2306_PARA_AD) As Boolean

    Public Declare Function PCI2306_LoadParaAD Lib "PCI2306_64" Alias "PCI2306_LoadParaAD" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI2306_PARA_AD) As Boolean
    ' PCI2306 Device AnalogOutput Functions
    Public Declare Function PCI2306_WriteDeviceProDA Lib "PCI2306_64" Alias "PCI2306_WriteDeviceProDA" _
    (ByVal hDevice As IntPtr, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean
    ' PCI2306 Device  Access Counter Functions
    ' Init one Device counter
    Public Declare Function PCI2306_InitDevCounter Lib "PCI2306_64" Alias "PCI2306_InitDevCounter" _
    (ByVal hDevice As IntPtr, ByRef pCtrlPara As PCI2306_PARA_COUNTER_CTRL, ByVal InitCntrVal As Integer, _
    ByVal nCntrChannel As Integer) As Boolean
    ' Read one Device counter
    Public Declare Function PCI2306_GetDevCounter Lib "PCI2306_64" Alias "PCI2306_GetDevCounter" _
    (ByVal hDevice As IntPtr, ByRef pCntrValue As UInteger, ByVal nCntrChannel As Integer) As Boolean
    ' PCI2306 Device DigitalOutput Functions
    ' Write DO value to port0;value 1~65535
    Public Declare Function PCI2306_SetDeviceDO Lib "PCI2306_64" Alias "PCI2306_SetDeviceDO" _
    (ByVal hDevice As IntPtr, ByRef pDOPara As PCI2306_PARA_DO) As Boolean

    ' PCI2306 Device DigitalInput Functions
    'Read from Input port
    Public Declare Function PCI2306_GetDeviceDI Lib "PCI2306_64" Alias "PCI2306_GetDeviceDI" _
    (ByVal hDevice As IntPtr, ByRef pDIPara As PCI2306_PARA_DI) As Boolean

    ' PCI2306 Device Interrupt Functions
    ' Init Device Interrupt
    ' After calling this function,system begin to receive Digital Input interrupts&Counter interrupts
    Public Declare Function PCI2306_InitDeviceInt Lib "PCI2306_64" Alias _
    "PCI2306_InitDeviceInt" (ByVal hDevice As IntPtr, ByVal hEventInt As IntPtr, ByRef pCtrlPara As PCI2306_PARA_INT) As Boolean
    'Get how many Events have been deliveried to application by calling ReadDI;
    Public Declare Function PCI2306_GetDeviceIntCount Lib "PCI2306_64" Alias _
    "PCI2306_GetDeviceIntCount" (ByVal hDevice As IntPtr) As Integer
    'Get Last Event msg
    'If return 1,there are data send to application;if return 0 there are no data send to application
    Public Declare Function PCI2306_GetDeviceIntSrc Lib "PCI2306_64" Alias _
    "PCI2306_GetDeviceIntSrc" (ByVal hDevice As IntPtr, ByRef pSrcPara As PCI2306_PARA_INT) As Integer
    'Stop to send interrupt request to application
    Public Declare Function PCI2306_ReleaseDeviceInt Lib "PCI2306_64" Alias _
    "PCI2306_ReleaseDeviceInt" (ByVal hDevice As IntPtr) As Boolean

    'PCI2306 Device access memory/port directly Function
    ' These functions can access device Register directly.
    ' Should be used carefully.
    Public Declare Function PCI2306_GetDeviceAddr Lib "PCI2306_64" Alias "PCI2306_GetDeviceAddr" _
    (ByVal hDevice As IntPtr, ByRef LinearAddr As Long, ByRef PhysAddr As Long, ByVal RegisterID As Integer) As Boolean

    ''' <summary>
    ''' The suffix sets the access width to match Value: Byte is 8 bits, Word 16 and ULong 32.
    ''' pbPort is a 64-bit Long in every variant.
    ''' </summary>
    Public Declare Function PCI2306_WritePortByte Lib "PCI2306_64" Alias "PCI2306_WritePortByte" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As Byte) As Boolean

    Public Declare Function PCI2306_WritePortWord Lib "PCI2306_64" Alias "PCI2306_WritePortWord" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As UShort) As Boolean

    Public Declare Function PCI2306_WritePortULong Lib "PCI2306_64" Alias "PCI2306_WritePortULong" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' The read functions return the value itself rather than a success flag, so a failed read
    ''' cannot be told apart from a read of that value.
    ''' </summary>
    Public Declare Function PCI2306_ReadPortByte Lib "PCI2306_64" Alias "PCI2306_ReadPortByte" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long) As Byte

    Public Declare Function PCI2306_ReadPortWord Lib "PCI2306_64" Alias "PCI2306_ReadPortWord" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long) As UShort

    Public Declare Function PCI2306_ReadPortULong Lib "PCI2306_64" Alias "PCI2306_ReadPortULong" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Long) As UInteger

    'System dependent Functions
    'Create Event,for sending interrupt requestst
    Public Declare Function PCI2306_CreateSystemEvent Lib "PCI2306_64" Alias _
    "PCI2306_CreateSystemEvent" () As IntPtr
    'Release Event
    Public Declare Function PCI2306_ReleaseSystemEvent Lib "PCI2306_64" Alias _
    "PCI2306_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean
    'For Terminate thread in VB to recevive Interrup Request
    Public Declare Function PCI2306_TerminateVBThread Lib "PCI2306_64" Alias _
    "PCI2306_TerminateVBThread" (ByVal hThreadHandle As IntPtr) As Boolean
    'Delay for some unit
    Public Declare Function PCI2306_DelayTimeUs Lib "PCI2306_64" Alias "PCI2306_DelayTimeUs" _
    (ByVal hDevice As IntPtr, ByVal nTimeUs As Long) As Boolean
#End Region
End Module
End Namespace
