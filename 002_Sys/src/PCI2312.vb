' Declares the entry points of the native PCI2312_64 library so that managed code can call the
' card's functions through one device handle. The handle returned by PCI2312_CreateDevice is
' passed as hDevice to every other device call, and PCI2312_ReleaseDevice gives it back. For
' interrupts, an event from PCI2312_CreateSystemEvent is handed to PCI2312_InitDeviceInt as
' hEventInt, and each is undone by its matching release call.
Option Strict Off
Option Explicit On

Namespace Sys
Module PCI2312
	Declare Function PCI2312_CreateDevice Lib "PCI2312_64" (ByVal DeviceID As Integer) As IntPtr
	Declare Function PCI2312_GetDeviceCount Lib "PCI2312_64" (ByVal hDevice As IntPtr) As Integer
	Declare Function PCI2312_GetDeviceCurrentID Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
	Declare Function PCI2312_ListDeviceDlg Lib "PCI2312_64" (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI2312_ReleaseDevice Lib "PCI2312_64" (ByVal hDevice As IntPtr) As Boolean
	''' <summary>
	''' The Byte arrays are marshaled as pointers to their first element, so the caller must size
	''' them before the call, and whatever the native side writes into the pinned array is visible
	''' to the caller afterwards.
	''' </summary>
	Declare Function PCI2312_SetDeviceDO Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As IntPtr
	Declare Function PCI2312_GetDeviceDI Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As IntPtr

	'Interrupt Declaration
	Declare Function PCI2312_InitDeviceInt Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal hEventInt As IntPtr) As Boolean
	Declare Function PCI2312_GetDeviceIntCount Lib "PCI2312_64" (ByVal hDevice As IntPtr) As Integer
	Declare Function PCI2312_ReleaseDeviceInt Lib "PCI2312_64" (ByVal hDevice As IntPtr) As Boolean

	'Device Info.
	Declare Function PCI2312_GetDeviceBar Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Long) As Boolean
	
	'Register read/write
	Declare Function PCI2312_WritePortByte Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As Byte) As Boolean
	''' <summary>
	''' pPort is a VB.NET Long, which is 64 bits wide, and the Word and ULong variants carry
	''' unsigned 16-bit and 32-bit values.
	''' </summary>
	Declare Function PCI2312_WritePortWord Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UShort) As Boolean
	Declare Function PCI2312_WritePortULong Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UInteger) As Boolean
    Declare Function PCI2312_ReadPortByte Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long) As Byte
    Declare Function PCI2312_ReadPortWord Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UShort
    Declare Function PCI2312_ReadPortULong Lib "PCI2312_64" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UInteger
    Declare Function PCI2312_CreateSystemEvent Lib "PCI2312_64" Alias "PCI2312_CreateSystemEvent" () As IntPtr
    Declare Function PCI2312_ReleaseSystemEvent Lib "PCI2312_64" Alias "PCI2312_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean


    Public Const PCI2312_modeRead As Integer = &H0
    Public Const PCI2312_modeWrite As Integer = &H1
    Public Const PCI2312_modeReadWrite As Integer = &H2
    Public Const PCI2312_modeCreate As Integer = &H3
    Public Const PCI2312_typeText As Integer = &H4
End Module
End Namespace
