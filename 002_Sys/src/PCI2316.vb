' Makes the functions of the native library PCI2316_64 callable from managed code as members of
' the Sys module. Every function except CreateDevice takes an Integer device handle as its first
' argument, so the handle that CreateDevice returns is what callers pass to the count, ID, output,
' port and release calls.
Option Strict Off
Option Explicit On
Namespace Sys
Module PCI2316
#Region "PCI2316.dll Declarations: Device API function"
#Region "Device API function"
    Declare Function PCI2316_CreateDevice Lib "PCI2316_64" (ByVal DeviceLgcID As Integer) As Integer
    Declare Function PCI2316_GetDeviceCount Lib "PCI2316_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs are Optional ByRef with default 0, so callers may omit them, but an omitted
    ''' argument sends back no value.
    ''' </summary>
    Declare Function PCI2316_GetDeviceCurrentID Lib "PCI2316_64" (ByVal hDevice As Integer, Optional ByRef DeviceLgcID As Integer = 0, Optional ByRef DevicePhysID As Integer = 0) As Integer
    Declare Function PCI2316_ListDeviceDlg Lib "PCI2316_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2316_ReleaseDevice Lib "PCI2316_64" (ByVal hDevice As Integer) As Boolean
#End Region

#Region "DO API function"
    Declare Function PCI2316_SetDeviceDO Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte(), ByVal nGroupNum As Integer) As Boolean
    ''' <summary>
    ''' Byte is blittable, so each array is pinned and passed as a pointer, and values the native
    ''' code writes into a caller-allocated array can be read back afterwards.
    ''' </summary>
    Declare Function PCI2316_SaveParaDO Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    Declare Function PCI2316_LoadParaDO Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
#End Region

#Region "System Config API function"
    Declare Function PCI2316_GetDeviceBar Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal pbPCIBar As Long()) As Boolean
    Declare Function PCI2316_WritePortByte Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long, ByVal Value As Byte) As Boolean
    Declare Function PCI2316_WritePortWord Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long, ByVal Value As Int16) As Boolean
    ''' <summary>
    ''' Value is a signed 32-bit Integer, so unsigned patterns above 2147483647 go in as their bit
    ''' pattern; for example &amp;HFFFFFFFF is -1.
    ''' </summary>
    Declare Function PCI2316_WritePortUinteger Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long, ByVal Value As Integer) As Boolean
    Declare Function PCI2316_ReadPortByte Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long) As Byte
    Declare Function PCI2316_ReadPortWord Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long) As Int16
    Declare Function PCI2316_ReadPortUinteger Lib "PCI2316_64" (ByVal hDevice As Integer, ByVal nPort As Long) As Integer
#End Region
#End Region
End Module
End Namespace
