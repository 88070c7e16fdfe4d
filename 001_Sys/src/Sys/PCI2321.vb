' Declares the constants and native entry points of the PCI2321_32 library so that .NET code can
' drive the board through P/Invoke. The Integer returned by PCI2321_CreateDevice is the hDevice
' argument of the other device calls until PCI2321_ReleaseDevice. The interrupt setup takes an
' event Integer of the same type that PCI2321_CreateSystemEvent returns. The module keeps no
' state, so every value lives in the caller's handles and buffers.
Namespace Sys
Module PCI2321
#Region "Constants for PCI-2321    "
''' <summary>
''' These values go to the INTSelect parameter of PCI2321_InitDeviceInt.
''' </summary>
Public Const PCI2321_SELECT_INT1 = &H0
Public Const PCI2321_SELECT_INT2 = &H1

''' <summary>
''' The INT1 and INT2 source sets both use 0 to 2, so a code means nothing without the INTSelect it
''' is paired with. For example, &amp;H1 is P1C0P1C3 under INT1 but P2C0 under INT2.
''' </summary>
Public Const PCI2321_INT1SRC_P1C0 = &H0
Public Const PCI2321_INT1SRC_P1C0P1C3 = &H1
Public Const PCI2321_INT1SRC_EXCNT = &H2

Public Const PCI2321_INT2SRC_P1C2P2C3 = &H0
Public Const PCI2321_INT2SRC_P2C0 = &H1
Public Const PCI2321_INT2SRC_INCNT = &H2

#End Region

#Region "Declaration for PCI-2321    "

    ''' <summary>
    ''' DeviceLgcID picks the board by logical ID, and the returned Integer is kept as hDevice for
    ''' the later calls.
    ''' </summary>
    Declare Function PCI2321_CreateDevice Lib "PCI2321_32" (ByVal DeviceLgcID As Integer) As Integer
    Declare Function PCI2321_GetDeviceCount Lib "PCI2321_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' DeviceLgcID and DevicePhysID are ByRef, so the library writes both IDs back into the
    ''' caller's variables.
    ''' </summary>
    Declare Function PCI2321_GetDeviceCurrentID Lib "PCI2321_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI2321_ListDeviceDlg Lib "PCI2321_32" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2321_ReleaseDevice Lib "PCI2321_32" (ByVal hDevice As Integer) As Boolean

' Function for Digital Input Output of 8255-1
    Declare Function PCI2321_EnableStsP1DIO Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bExtTrig As Boolean, ByVal bP1Sts() As Boolean) As Boolean
    ''' <summary>
    ''' Each port call takes a Byte array that is marshaled as a pointer to its elements, so the
    ''' caller allocates it before the call. The 8255-2 calls below follow the same pattern.
    ''' </summary>
    Declare Function PCI2321_SetDeviceDO_P1A Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P1A Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_SetDeviceDO_P1B Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P1B Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_SetDeviceDO_P1C Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P1C Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean

' Function for Digital Input Output of 8255-2
    Declare Function PCI2321_EnableStsP2DIO Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bExtTrig As Boolean, ByVal bP2Sts() As Boolean) As Boolean
    Declare Function PCI2321_SetDeviceDO_P2A Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P2A Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_SetDeviceDO_P2B Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P2B Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_SetDeviceDO_P2C Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean
    Declare Function PCI2321_GetDeviceDI_P2C Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bDIOSts() As Byte) As Boolean

' Function for setting counter
    Declare Function PCI2321_SetDevCNTInitValue Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal InitCntrVal As Integer) As Boolean
    Declare Function PCI2321_EnableDevCNT Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal bEnalbe As Boolean) As Boolean
    Declare Function PCI2321_GetDevCNTVal Lib "PCI2321_32" (ByVal hDevice As Integer, ByRef pCntrValue As Integer) As Boolean
    Declare Function PCI2321_ResetDevCNT Lib "PCI2321_32" (ByVal hDevice As Integer) As Boolean

' Function for handle device interrupt
    Declare Function PCI2321_InitDeviceInt Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal hEventInt As Integer, ByVal INTSelect As Integer, ByVal INTSource As Integer) As Boolean
    Declare Function PCI2321_GetDeviceIntCount Lib "PCI2321_32" (ByVal hDevice As Integer) As Integer
    Declare Function PCI2321_ReleaseDeviceInt Lib "PCI2321_32" (ByVal hDevice As Integer) As Boolean

'Misc Function
    Declare Function PCI2321_GetDeviceBar Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPCIBar() As Integer) As Boolean
    ''' <summary>
    ''' Both versions come back through ByRef UInteger variables as unsigned 32-bit values.
    ''' </summary>
    Declare Function PCI2321_GetDevVersion Lib "PCI2321_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

'Write value to device port
    Declare Function PCI2321_WritePortByte Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer, ByVal Value As Byte) As Boolean
    Declare Function PCI2321_WritePortWord Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer, ByVal Value As UShort) As Boolean
    Declare Function PCI2321_WritePortULong Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer, ByVal Value As UInteger) As Boolean

'Read value from device port
    Declare Function PCI2321_ReadPortByte Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer) As Byte
    Declare Function PCI2321_ReadPortWord Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer) As UShort
    Declare Function PCI2321_ReadPortULong Lib "PCI2321_32" (ByVal hDevice As Integer, ByVal pbPort As Integer) As UInteger

'Create/Release System Event
    Declare Function PCI2321_CreateSystemEvent Lib "PCI2321_32" () As Integer
    Declare Function PCI2321_ReleaseSystemEvent Lib "PCI2321_32" (ByVal hEvent As Integer) As Boolean

#End Region
End Module
End Namespace
