' Declares the functions of the native PCI2303_64 library so managed code can call them through
' platform invoke. Every function except CreateDevice takes the IntPtr handle that CreateDevice
' returns, so a device must be created before any other call.
Namespace Sys
Module PCI2303

#Region "  PCI2303库函数64位"
    Public Declare Function PCI2303_CreateDevice Lib "PCI2303_64" (ByVal DeviceID As Integer) As IntPtr
    Declare Function PCI2303_GetDeviceCount Lib "PCI2303_64" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI2303_GetDeviceCurrentID Lib "PCI2303_64" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI2303_ListDeviceDlg Lib "PCI2303_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI2303_ReleaseDevice Lib "PCI2303_64" (ByVal hDevice As IntPtr) As Boolean

    'PCI2303库
    Public Declare Function PCI2303_InitDeviceProDA Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal bOpenRelay As Boolean) As Boolean
    Public Declare Function PCI2303_WriteDeviceProDA Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal nDAData As Integer, ByVal nDAChannel As Integer) As Boolean

    ''' <summary>
    ''' ByRef passes the variable's address, so the native function can write a 64-bit value back
    ''' into pbPCIBar.
    ''' </summary>
    Declare Function PCI2303_GetDeviceBar Lib "PCI2303_64" (ByVal hDevice As System.IntPtr, ByRef pbPCIBar As Int64) As Boolean

    ''' <summary>
    ''' Port addresses are Int64, the same type GetDeviceBar fills, and the Byte, UInt16 and UInt32
    ''' value types give 8, 16 and 32-bit writes.
    ''' </summary>
    Declare Function PCI2303_WritePortByte Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As Byte) As Boolean
    Declare Function PCI2303_WritePortWord Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As UInt16) As Boolean
    Declare Function PCI2303_WritePortULong Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As UInt32) As Boolean
    ''' <summary>
    ''' Reads return the port value directly, with the same three widths as the writes.
    ''' </summary>
    Declare Function PCI2303_ReadPortByte Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As Byte
    Declare Function PCI2303_ReadPortWord Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As UInt16
    Declare Function PCI2303_ReadPortULong Lib "PCI2303_64" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As UInt32
#End Region

End Module
End Namespace
