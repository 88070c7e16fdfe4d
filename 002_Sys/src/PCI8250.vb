Option Strict Off
Option Explicit On
Namespace Sys
Module PCI8250

    '*****************************************************************************************
    'API Structrue and Constant Define, Please DO NOT EDIT those Definitions!!!
	Public Structure PCI8250_DA_PARA
		Dim SyncSource As Integer ' 0x0: device supply,
		Dim TriggerDir As Integer ' 0x0 -> negative; 0x1 -> positive
        Dim OutputRange As Integer
    End Structure
	'*****************************************************************************************
	
    Public Const PCI8250_OUTPUT_0_P5000mV As Integer = &H0
    Public Const PCI8250_OUTPUT_0_P10000mV As Integer = &H1
    Public Const PCI8250_OUTPUT_N5000_P5000mV As Integer = &H2
    Public Const PCI8250_OUTPUT_N10000_P10000mV As Integer = &H3
    Public Const PCI8250_OUTPUT_N2500_P2500mV As Integer = &H4
	
	Public Const PCI8250_SYNCSRC_SOFT As Integer = &H0
	Public Const PCI8250_SYNCSRC_HARD As Integer = &H1
	
	Public Const PCI8250_TRIGDIR_NEGATIVE As Integer = &H0
    Public Const PCI8250_TRIGDIR_POSITIVE As Integer = &H1

    Declare Function PCI8250_CreateDevice Lib "PCI8250_64" Alias "PCI8250_CreateDevice" (ByVal DeviceID As Integer) As IntPtr
    Declare Function PCI8250_GetDeviceCount Lib "PCI8250_64" Alias "PCI8250_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8250_GetDeviceCurrentID Lib "PCI8250_64" Alias "PCI8250_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Long, ByRef DevicePhysID As Long) As Boolean
    Declare Function PCI8250_ListDeviceDlg Lib "PCI8250_64" Alias "PCI8250_ListDeviceDlg" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8250_ReleaseDevice Lib "PCI8250_64" Alias "PCI8250_ReleaseDevice" (ByVal hDevice As IntPtr) As Boolean

    Declare Function PCI8250_InitDeviceDA Lib "PCI8250_64" Alias "PCI8250_InitDeviceDA" (ByVal hDevice As IntPtr, ByRef pDAPara As PCI8250_DA_PARA, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8250_WriteDeviceDA Lib "PCI8250_64" Alias "PCI8250_WriteDeviceDA" (ByVal hDevice As IntPtr, ByVal nDAData As Integer, ByVal nDAChannel As Integer) As Boolean

    Declare Function PCI8250_GetDeviceBar Lib "PCI8250_64" Alias "PCI8250_GetDeviceBar" (ByVal hDevice As IntPtr, ByRef pbPCIBar As Long) As Boolean
    Declare Function PCI8250_WriteRegisterByte Lib "PCI8250_64" Alias "PCI8250_WriteRegisterByte" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8250_WriteRegisterWord Lib "PCI8250_64" Alias "PCI8250_WriteRegisterWord" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_WriteRegisterULong Lib "PCI8250_64" Alias "PCI8250_WriteRegisterULong" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_ReadRegisterByte Lib "PCI8250_64" Alias "PCI8250_ReadRegisterByte" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8250_ReadRegisterWord Lib "PCI8250_64" Alias "PCI8250_ReadRegisterWord" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As UInt16
    Declare Function PCI8250_ReadRegisterULong Lib "PCI8250_64" Alias "PCI8250_ReadRegisterULong" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As UInteger

    Declare Function PCI8250_WritePortByte Lib "PCI8250_64" Alias "PCI8250_WritePortByte" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As Byte) As Boolean
    Declare Function PCI8250_WritePortWord Lib "PCI8250_64" Alias "PCI8250_WritePortWord" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_WritePortULong Lib "PCI8250_64" Alias "PCI8250_WritePortULong" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_ReadPortByte Lib "PCI8250_64" Alias "PCI8250_ReadPortByte" (ByVal hDevice As IntPtr, ByVal pPort As Long) As Byte
    Declare Function PCI8250_ReadPortWord Lib "PCI8250_64" Alias "PCI8250_ReadPortWord" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UInt16
    Declare Function PCI8250_ReadPortULong Lib "PCI8250_64" Alias "PCI8250_ReadPortULong" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UInt32

    Declare Function PCI8250_CreateSystemEvent Lib "PCI8250_64" Alias "PCI8250_CreateSystemEvent" (ByVal [void] As Object) As IntPtr
    Declare Function PCI8250_ReleaseSystemEvent Lib "PCI8250_64" Alias "PCI8250_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
