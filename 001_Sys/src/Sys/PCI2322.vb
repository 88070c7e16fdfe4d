' Declares the entry points of the native PCI2322_32 library, so managed code can open a PCI2322
' board, drive its four digital ports, run its counter, arm interrupts and reach its registers and
' I/O ports directly. It also defines the numeric codes those calls take. Each call is a bare
' Declare with no managed logic, so the argument types written here decide what is marshalled. The
' value PCI2322_CreateDevice returns is the hDevice the device calls take, and
' PCI2322_ReleaseDevice takes it back. Getters hand data back through ByRef arguments or
' caller-supplied arrays, while the register and port reads return it directly.
Imports System.Runtime.InteropServices

Namespace sys
''' <summary>
''' Module members are shared, so these wrappers can be called without a qualifier anywhere in
''' namespace sys.
''' </summary>
Module PCI2322
    '  function define Declaration 
    Declare Function PCI2322_CreateDevice Lib "PCI2322_32" (Optional ByVal DeviceID As Integer = 0) As Integer
    Declare Function PCI2322_GetDeviceCount Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs are outputs: the library writes the logical and physical ID into the caller's
    ''' variables through ByRef.
    ''' </summary>
    Declare Function PCI2322_GetDeviceCurrentID Lib "PCI2322_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Declare Function PCI2322_ListDeviceDlg Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer
    Declare Function PCI2322_ReleaseDevice Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer

    '//digital input output
    Declare Function PCI2322_EnableStsP1DIO Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bExtTrig As Integer, ByVal bP1Sts() As Integer) As Integer
    Declare Function PCI2322_SetDeviceDO_P1A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    ''' <summary>
    ''' The Get calls return only an Integer, so the input state arrives in the Byte array the
    ''' caller passes, which must be allocated before the call.
    ''' </summary>
    Declare Function PCI2322_GetDeviceDI_P1A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P1B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P1B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P1C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P1C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer

    Declare Function PCI2322_EnableStsP2DIO Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bExtTrig As Integer, ByVal bP2Sts() As Integer) As Integer
    Declare Function PCI2322_SetDeviceDO_P2A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P2A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P2B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P2B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P2C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P2C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer

    Declare Function PCI2322_EnableStsP3DIO Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bExtTrig As Integer, ByVal bP3Sts() As Integer) As Integer
    Declare Function PCI2322_SetDeviceDO_P3A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P3A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P3B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P3B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P3C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P3C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer

    Declare Function PCI2322_EnableStsP4DIO Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bExtTrig As Integer, ByVal bP4Sts() As Integer) As Integer
    Declare Function PCI2322_SetDeviceDO_P4A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P4A Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P4B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P4B Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_SetDeviceDO_P4C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer
    Declare Function PCI2322_GetDeviceDI_P4C Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Integer


    'counter
    Declare Function PCI2322_SetDevCNTInitValue Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal InitCntrVal As UInt32) As Integer
    ''' <summary>
    ''' A VB Declare marshals Boolean as a 4-byte Win32 BOOL, so True arrives as nonzero.
    ''' </summary>
    Declare Function PCI2322_EnableDevCNT Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bEnalbe As Boolean) As Integer
    ''' <summary>
    ''' The current count is written into pCntrValue; the Integer result is separate from the count.
    ''' </summary>
    Declare Function PCI2322_GetDevCNTVal Lib "PCI2322_32" (ByVal hDevice As Integer, ByRef pCntrValue As UInt32) As Integer
    Declare Function PCI2322_ResetDevCNT Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer

    'interrupt
    Declare Function PCI2322_InitDeviceInt Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal hEventInt As Integer, ByVal INTSelect As Integer, ByVal INTSource As Integer) As Integer
    ''' <summary>
    ''' One enable flag per port, in the order P1, P2, P3, P4.
    ''' </summary>
    Declare Function PCI2322_SetCOSINTCH Lib "PCI2322_32" (ByVal hDevice As Integer, ByVal bP1Enalbe As Boolean, ByVal bP2Enalbe As Boolean, ByVal bP3Enalbe As Boolean, ByVal bP4Enalbe As Boolean) As Integer
    Declare Function PCI2322_GetDeviceIntCount Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer
    Declare Function PCI2322_ReleaseDeviceInt Lib "PCI2322_32" (ByVal hDevice As Integer) As Integer

    '//system 
    Declare Function PCI2322_GetDeviceAddr Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Integer) As Integer
    Declare Function PCI2322_GetDeviceBar Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer
    Declare Function PCI2322_GetDevVersion Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Integer

    '//I/O
    Declare Function PCI2322_WriteRegisterByte Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' LinearAddr and OffsetBytes are Integer in the Byte and UInt32 writes but UInt32 here and in
    ''' the reads. An address got as Integer from PCI2322_GetDeviceAddr must be converted for these
    ''' calls.
    ''' </summary>
    Declare Function PCI2322_WriteRegisterWord Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Integer
    Declare Function PCI2322_WriteRegisterUInt32 Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As UInt32) As Integer

    Declare Function PCI2322_ReadRegisterByte Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte
    Declare Function PCI2322_ReadRegisterWord Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    ''' <summary>
    ''' The 32-bit read comes back as a signed Integer, so a register holding &amp;HFFFFFFFF reads
    ''' as -1. Reinterpret the bits rather than CUInt it, which throws on negatives.
    ''' </summary>
    Declare Function PCI2322_ReadRegisterUInt32 Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Integer

    ''' <summary>
    ''' Port calls address by nPort alone, without the linear base and offset pair the register
    ''' calls use.
    ''' </summary>
    Declare Function PCI2322_WritePortByte Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Declare Function PCI2322_WritePortWord Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As UInt16) As Integer
    Declare Function PCI2322_WritePortUInt32 Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer

    Declare Function PCI2322_ReadPortByte Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Byte
    Declare Function PCI2322_ReadPortWord Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As UInt16
    ''' <summary>
    ''' As with the register read, the 32-bit port value is returned signed.
    ''' </summary>
    Declare Function PCI2322_ReadPortUInt32 Lib "PCI2322_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer

    ''' <summary>
    ''' The event handle comes back as IntPtr, but PCI2322_ReleaseSystemEvent and the hEventInt
    ''' argument of PCI2322_InitDeviceInt take Integer, so it is converted, e.g. with ToInt32, for
    ''' those calls.
    ''' </summary>
    Declare Function PCI2322_CreateSystemEvent Lib "PCI2322_32" () As IntPtr
    Declare Function PCI2322_ReleaseSystemEvent Lib "PCI2322_32" (ByVal hEvent As Integer) As Integer

    '  function define of Constants
    '//Interrupt function—Interrupt related 
    Public Const PCI2322_SELECT_INT1 As Integer = 0
    Public Const PCI2322_SELECT_INT2 As Integer = 1

    ''' <summary>
    ''' These codes have this meaning only when INTSelect is PCI2322_SELECT_INT1.
    ''' </summary>
    Public Const PCI2322_INT1SRC_COS As Integer = 0
    Public Const PCI2322_INT1SRC_P1C0P1C3 As Integer = 1
    Public Const PCI2322_INT1SRC_P1C0 As Integer = 2
    Public Const PCI2322_INT1SRC_EXCNT As Integer = 3

    ''' <summary>
    ''' These codes have this meaning only when INTSelect is PCI2322_SELECT_INT2.
    ''' </summary>
    Public Const PCI2322_INT2SRC_COS As Integer = 0
    Public Const PCI2322_INT2SRC_P1C2P2C3 As Integer = 1
    Public Const PCI2322_INT2SRC_P2C0 As Integer = 2
    Public Const PCI2322_INT2SRC_INCNT As Integer = 3

    ''' <summary>
    ''' The low mode values 0 to 2 sit below the &amp;H1000 and &amp;H4000 bits, so Or-ing keeps
    ''' both parts apart. For example, PCI2322_modeCreate Or PCI2322_modeWrite = &amp;H1001.
    ''' </summary>
    Public Const PCI2322_modeRead As Integer = 0
    Public Const PCI2322_modeWrite As Integer = 1
    Public Const PCI2322_modeReadWrite As Integer = 2
    Public Const PCI2322_modeCreate As Integer = &H1000
    Public Const PCI2322_typeText As Integer = &H4000

    '// counter function—counter relating 
    Public Const PCI2322_RESET_MODE_NEGATIVE As Integer = 0
    Public Const PCI2322_RESET_MODE_ZERO As Integer = 1
End Module
End Namespace
