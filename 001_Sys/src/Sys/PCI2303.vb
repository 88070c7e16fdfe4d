' Declares the entry points of the native PCI2303_32 library for a PCI card. They cover opening
' and releasing the card, counting and listing devices, analog output writes, reading PCI base
' addresses, and raw port reads and writes. PCI2303_CreateDevice returns an IntPtr handle. Every
' other function takes that handle as its first argument, so CreateDevice must be called first,
' and the handle should be passed to ReleaseDevice when finished.
Option Explicit On


Namespace Sys
Module PCI2303

    ' ***** Fuction Area Definition *****

    Public Declare Function PCI2303_CreateDevice Lib "PCI2303_32" (ByVal DeviceID As Integer) As IntPtr

    ''' <summary>
    ''' Even counting devices needs a handle from CreateDevice.
    ''' </summary>
    Public Declare Function PCI2303_GetDeviceCount Lib "PCI2303_32" (ByVal hDevice As IntPtr) As Integer

    Public Declare Function PCI2303_GetDeviceCurrentID Lib "PCI2303_32" (ByVal hDevice As IntPtr) As Integer

    Public Declare Function PCI2303_ListDeviceDlg Lib "PCI2303_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' After this call the handle should not be passed to any other function here.
    ''' </summary>
    Public Declare Function PCI2303_ReleaseDevice Lib "PCI2303_32" (ByVal hDevice As IntPtr) As Boolean

    '*** Initdevice ***
    Public Declare Function PCI2303_InitDeviceProDA Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal bOpenRelay As Boolean) As Boolean


    '*** DA Device Area ***
    ' Write DA
    Public Declare Function PCI2303_WriteDeviceProDA Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal nDAData As Integer, ByVal nDAChannel As Integer) As Boolean

    '*** PCI Area Definition ***
    Public Declare Function PCI2303_GetDeviceBar Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPCIBar As Integer()) As Boolean

    '*** Write Area Definition ***
    Public Declare Function PCI2303_WritePortByte Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' UInt16 makes the marshalled value exactly 16 bits wide.
    ''' </summary>
    Public Declare Function PCI2303_WritePortWord Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal Value As UInt16) As Boolean
    ''' <summary>
    ''' ULong in these names means a 32-bit value, as does the Integer port argument in Visual
    ''' Basic.
    ''' </summary>
    Public Declare Function PCI2303_WritePortULong Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal Value As UInt32) As Boolean

    '*** Read Area Definition ***
    Public Declare Function PCI2303_ReadPortByte Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer) As Byte
    ''' <summary>
    ''' The return widths match the write functions: Byte, then UInt16 here, then UInt32.
    ''' </summary>
    Public Declare Function PCI2303_ReadPortWord Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer) As UInt16
    Public Declare Function PCI2303_ReadPortULong Lib "PCI2303_32" (ByVal hDevice As IntPtr, ByVal pbPort As Integer) As UInt32


End Module
End Namespace
