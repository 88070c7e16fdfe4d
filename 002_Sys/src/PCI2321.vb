' Declares the native entry points of the PCI2321_64 library, plus the integer codes that pick the
' board's interrupt line and source. Every call except the two event helpers takes the IntPtr
' handle returned by PCI2321_CreateDevice, so that call comes first and PCI2321_ReleaseDevice ends
' its use. Digital ports are driven through byte buffers the caller allocates. The counter is run
' through init, enable, read and reset calls. Interrupts pair a line code with a source code and
' an event handle. Most calls report success as a Boolean, but the port reads and the two count
' queries return their value directly.
Namespace Sys
''' <summary>
''' Because this is a Module, its members are shared and can be called without the module name from
''' code in Sys.
''' </summary>
Module PCI2321

    ''' <summary>
    ''' This is the INTSelect value for PCI2321_InitDeviceInt, and it decides which source family
    ''' below INTSource is read against.
    ''' </summary>
    Public Const PCI2321_SELECT_INT1 As Integer = 0                 'Using INT1 pins to register interrupt
    Public Const PCI2321_SELECT_INT2 As Integer = 1                 'Using INT2 pins to register interrupt
    'INT1
    Public Const PCI2321_INT1SRC_P1C0 As Integer = 0                'Select INT1 source is Port1  Ch0 input data change
    Public Const PCI2321_INT1SRC_P1C0P1C3 As Integer = 1            'Select INT1 source is both Port1 Ch0 and Ch3 input data change
    ''' <summary>
    ''' Both source families reuse the codes 0 to 2. With INT1, an INTSource of 2 names the external
    ''' pulse input, while the same 2 with INT2 names the internal one.
    ''' </summary>
    Public Const PCI2321_INT1SRC_EXCNT As Integer = 2               'Select INT1 source is external pulse input to board counter
    'INT2
    Public Const PCI2321_INT2SRC_P1C2P2C3 As Integer = 0            'Select INT2 source is P1Ch2 and P2Ch3 both change
    Public Const PCI2321_INT2SRC_P2C0 As Integer = 1                'Select INT2 source is P2Ch0 input data change.
    Public Const PCI2321_INT2SRC_INCNT As Integer = 2               'Select INT2 source is internal pulse input to board counter 

    ''' <summary>
    ''' DeviceLgcID is a logical index. The returned IntPtr is the hDevice that every device call
    ''' below takes.
    ''' </summary>
    Public Declare Function PCI2321_CreateDevice Lib "PCI2321_64" Alias "PCI2321_CreateDevice" (ByVal DeviceLgcID As Integer) As IntPtr
    ''' <summary>
    ''' The count comes back as the Integer itself, not as a success flag.
    ''' </summary>
    Public Declare Function PCI2321_GetDeviceCount Lib "PCI2321_64" Alias "PCI2321_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are written back through the ByRef Integers, and the Boolean reports whether the
    ''' call succeeded.
    ''' </summary>
    Public Declare Function PCI2321_GetDeviceCurrentID Lib "PCI2321_64" Alias "PCI2321_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI2321_ListDeviceDlg Lib "PCI2321_64" Alias "PCI2321_ListDeviceDlg" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI2321_ReleaseDevice Lib "PCI2321_64" Alias "PCI2321_ReleaseDevice" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' bP1Sts is passed as an array, and bExtTrig is a separate Boolean flag given alongside it.
    ''' </summary>
    Public Declare Function PCI2321_EnableStsP1DIO Lib "PCI2321_64" Alias "PCI2321_EnableStsP1DIO" (ByVal hDevice As IntPtr, ByVal bExtTrig As Boolean, ByVal bP1Sts() As Boolean) As Boolean
    ''' <summary>
    ''' The six port 1 calls, for groups A, B and C, each pass a caller-allocated Byte array. The
    ''' Set calls hand it to the DLL, and the Get calls have it filled.
    ''' </summary>
    Public Declare Function PCI2321_SetDeviceDO_P1A Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P1A" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P1A Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P1A" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_SetDeviceDO_P1B Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P1B" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P1B Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P1B" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_SetDeviceDO_P1C Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P1C" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P1C Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P1C" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean

    ''' <summary>
    ''' Port 2 mirrors the port 1 calls one for one, with the same array-passing pattern.
    ''' </summary>
    Public Declare Function PCI2321_EnableStsP2DIO Lib "PCI2321_64" Alias "PCI2321_EnableStsP2DIO" (ByVal hDevice As IntPtr, ByVal bExtTrig As Boolean, ByVal bP2Sts() As Boolean) As Boolean
    Public Declare Function PCI2321_SetDeviceDO_P2A Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P2A" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P2A Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P2A" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_SetDeviceDO_P2B Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P2B" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P2B Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P2B" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_SetDeviceDO_P2C Lib "PCI2321_64" Alias "PCI2321_SetDeviceDO_P2C" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    Public Declare Function PCI2321_GetDeviceDI_P2C Lib "PCI2321_64" Alias "PCI2321_GetDeviceDI_P2C" (ByVal hDevice As IntPtr, ByVal bDIOSts() As Byte) As Boolean
    ''' <summary>
    ''' The counter calls form a sequence: set the initial value, enable, read through the ByRef
    ''' pCntrValue, then reset.
    ''' </summary>
    Public Declare Function PCI2321_SetDevCNTInitValue Lib "PCI2321_64" Alias "PCI2321_SetDevCNTInitValue" (ByVal hDevice As IntPtr, ByVal InitCntrVal As Integer) As Boolean
    Public Declare Function PCI2321_EnableDevCNT Lib "PCI2321_64" Alias "PCI2321_EnableDevCNT" (ByVal hDevice As IntPtr, ByVal bEnalbe As Boolean) As Boolean
    Public Declare Function PCI2321_GetDevCNTVal Lib "PCI2321_64" Alias "PCI2321_GetDevCNTVal" (ByVal hDevice As IntPtr, ByRef pCntrValue As Integer) As Boolean
    Public Declare Function PCI2321_ResetDevCNT Lib "PCI2321_64" Alias "PCI2321_ResetDevCNT" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' hEventInt has the same IntPtr type that PCI2321_CreateSystemEvent returns. INTSource must
    ''' come from the family that matches INTSelect.
    ''' </summary>
    Public Declare Function PCI2321_InitDeviceInt Lib "PCI2321_64" Alias "PCI2321_InitDeviceInt" (ByVal hDevice As IntPtr, ByVal hEventInt As IntPtr, ByVal INTSelect As Integer, ByVal INTSource As Integer) As Boolean
    ''' <summary>
    ''' This returns the count directly rather than a Boolean status.
    ''' </summary>
    Public Declare Function PCI2321_GetDeviceIntCount Lib "PCI2321_64" Alias "PCI2321_GetDeviceIntCount" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI2321_ReleaseDeviceInt Lib "PCI2321_64" Alias "PCI2321_ReleaseDeviceInt" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The array elements are Long, the same 64-bit type that the port read and write calls take as
    ''' pbPort.
    ''' </summary>
    Public Declare Function PCI2321_GetDeviceBar Lib "PCI2321_64" Alias "PCI2321_GetDeviceBar" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Long) As Boolean
    Public Declare Function PCI2321_GetDevVersion Lib "PCI2321_64" Alias "PCI2321_GetDevVersion" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
    ''' <summary>
    ''' pbPort is a VB Long, which is 64 bits wide, and hDevice is a pointer-sized IntPtr.
    ''' </summary>
    Public Declare Function PCI2321_WritePortByte Lib "PCI2321_64" Alias "PCI2321_WritePortByte" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As Byte) As Boolean
    Public Declare Function PCI2321_WritePortWord Lib "PCI2321_64" Alias "PCI2321_WritePortWord" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As UShort) As Boolean
    Public Declare Function PCI2321_WritePortULong Lib "PCI2321_64" Alias "PCI2321_WritePortULong" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal Value As UInteger) As Boolean
    ''' <summary>
    ''' The value read is the return value itself, so unlike the write calls there is no Boolean
    ''' status to check.
    ''' </summary>
    Public Declare Function PCI2321_ReadPortByte Lib "PCI2321_64" Alias "PCI2321_ReadPortByte" (ByVal hDevice As IntPtr, ByVal pbPort As Long) As Byte
    Public Declare Function PCI2321_ReadPortWord Lib "PCI2321_64" Alias "PCI2321_ReadPortWord" (ByVal hDevice As IntPtr, ByVal pbPort As Long) As UShort
    Public Declare Function PCI2321_ReadPortULong Lib "PCI2321_64" Alias "PCI2321_ReadPortULong" (ByVal hDevice As IntPtr, ByVal pbPort As Long) As UInteger
    ''' <summary>
    ''' This takes no device handle, so it can be called before PCI2321_CreateDevice or apart from
    ''' it.
    ''' </summary>
    Public Declare Function PCI2321_CreateSystemEvent Lib "PCI2321_64" Alias "PCI2321_CreateSystemEvent" () As IntPtr
    ''' <summary>
    ''' This is the release counterpart for the IntPtr returned by PCI2321_CreateSystemEvent.
    ''' </summary>
    Public Declare Function PCI2321_ReleaseSystemEvent Lib "PCI2321_64" Alias "PCI2321_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
