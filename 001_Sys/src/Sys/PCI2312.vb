' Declares the entry points of the native PCI2312_32 library so managed code can call them
' directly. The handle returned by PCI2312_CreateDevice is passed as hDevice to the other device
' calls until PCI2312_ReleaseDevice. A handle from PCI2312_CreateSystemEvent is passed as
' hEventInt to PCI2312_InitDeviceInt and later freed with PCI2312_ReleaseSystemEvent.
Namespace Sys
Module PCI2312

    Public Const PCI2312_modeRead As Integer = &H0
    Public Const PCI2312_modeWrite As Integer = &H1
    Public Const PCI2312_modeReadWrite As Integer = &H2
    Public Const PCI2312_modeCreate As Integer = &H3
    Public Const PCI2312_typeText As Integer = &H4

    Public Declare Function PCI2312_CreateDevice Lib "PCI2312_32" (ByVal DeviceID As Integer) As IntPtr
    Public Declare Function PCI2312_GetDeviceCount Lib "PCI2312_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through ByRef arguments, so the caller passes variables for the library
    ''' to fill in.
    ''' </summary>
    Public Declare Function PCI2312_GetDeviceCurrentID Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI2312_ListDeviceDlg Lib "PCI2312_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI2312_ReleaseDevice Lib "PCI2312_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Byte is blittable, so each array is pinned and passed as a pointer to its first element. The
    ''' caller allocates it, and any values the library writes into bDISts are visible in that array
    ''' after the call.
    ''' </summary>
    Public Declare Function PCI2312_SetDeviceDO Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As IntPtr
    Public Declare Function PCI2312_GetDeviceDI Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As IntPtr

    Public Declare Function PCI2312_InitDeviceInt Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal hEventInt As IntPtr) As Boolean
    Public Declare Function PCI2312_GetDeviceIntCount Lib "PCI2312_32" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI2312_ReleaseDeviceInt Lib "PCI2312_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Long is 64 bits in VB.NET, so each pbPCIBar entry and every pPort argument below is declared
    ''' as Integer and passed as a 32-bit value.
    ''' </summary>
    Public Declare Function PCI2312_GetDeviceBar Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Integer) As Boolean
    Public Declare Function PCI2312_WritePortByte Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As Byte) As Boolean
    Public Declare Function PCI2312_WritePortWord Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As UInt16) As Boolean
    ''' <summary>
    ''' Despite ULong in the names, these calls carry 32-bit values as UInt32, while the Word calls
    ''' carry 16-bit values as UInt16.
    ''' </summary>
    Public Declare Function PCI2312_WritePortULong Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As UInt32) As Boolean

    Public Declare Function PCI2312_ReadPortByte Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As Byte
    Public Declare Function PCI2312_ReadPortWord Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As UInt16
    Public Declare Function PCI2312_ReadPortULong Lib "PCI2312_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As UInt32


    Public Declare Function PCI2312_CreateSystemEvent Lib "PCI2312_32" () As IntPtr
    Public Declare Function PCI2312_ReleaseSystemEvent Lib "PCI2312_32" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
