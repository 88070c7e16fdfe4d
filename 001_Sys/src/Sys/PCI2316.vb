' Exposes the native PCI2316_32 library to managed code with one Declare statement per exported
' function. Every declaration after PCI2316_CreateDevice takes an Integer hDevice first, the same
' type PCI2316_CreateDevice returns, so callers pass that value through the device, DO and port
' calls.
Namespace Sys
Module PCI2316
'=============================================================================='
'   Function definition for PCI2316
'=============================================================================='
'function for Device operation
Public Declare Function PCI2316_CreateDevice Lib "PCI2316_32" (ByVal DeviceLgcID As Integer) As Integer
Public Declare Function PCI2316_GetDeviceCount Lib "PCI2316_32" (ByVal hDevice As Integer) As Integer
''' <summary>
''' Both IDs are ByRef, so the callee writes into the caller's variables; if they are omitted, the
''' results are discarded.
''' </summary>
Public Declare Function PCI2316_GetDeviceCurrentID Lib "PCI2316_32" (ByVal hDevice As Integer, Optional ByRef DeviceLgcID As Integer = 0, Optional ByRef DevicePhysID As Integer = 0) As Integer
Public Declare Function PCI2316_ListDeviceDlg Lib "PCI2316_32" (ByVal hDevice As Integer) As Boolean
Public Declare Function PCI2316_ReleaseDevice Lib "PCI2316_32" (ByVal hDevice As Integer) As Boolean

'function for DOs device operation
Public Declare Function PCI2316_SetDeviceDO Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte(), ByVal nGroupNum As Integer) As Boolean
Public Declare Function PCI2316_SaveParaDO Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
Public Declare Function PCI2316_LoadParaDO Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean

'function for I/O port operation
Public Declare Function PCI2316_GetDeviceBar Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal pbPCIBar As Integer()) As Boolean
''' <summary>
''' In VB.NET, Integer is 32-bit, so nPort is passed as a 4-byte value.
''' </summary>
Public Declare Function PCI2316_WritePortByte Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal Value As Byte) As Boolean
''' <summary>
''' Short is signed 16-bit, so the word &amp;HFFFF is passed as -1.
''' </summary>
Public Declare Function PCI2316_WritePortWord Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal Value As Short) As Boolean
Public Declare Function PCI2316_WritePortUinteger Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal Value As Integer) As Boolean
Public Declare Function PCI2316_ReadPortByte Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer) As Byte
Public Declare Function PCI2316_ReadPortWord Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer) As Short
''' <summary>
''' Integer is signed, so &amp;H80000000 reads back as -2147483648.
''' </summary>
Public Declare Function PCI2316_ReadPortUinteger Lib "PCI2316_32" (ByVal hDevice As Integer, ByVal nPort As Integer) As Integer
End Module
End Namespace
