' Declares the entry points of the native library PXI2327_32 so managed code can call them
' directly. PXI2327_CreateDevice returns an IntPtr handle, and every declaration except the two
' event functions takes that handle as hDevice until PXI2327_ReleaseDevice is called with it. The
' analog input calls pass a rate, start, status and read calls, and a stop through that same
' handle, with status arriving in PXI2327_STATUS_AD. The register calls take the linear address
' reported by PXI2327_GetDeviceAddr plus a byte offset.
Option Strict Off
Option Explicit On
Namespace Sys
Module PXI2327
	
	''' <summary>
	''' The returned handle is the one value that the other device declarations depend on, so keep
	''' it until PXI2327_ReleaseDevice.
	''' </summary>
	Public Declare Function PXI2327_CreateDevice Lib "PXI2327_32" (ByVal DeviceID As Integer) As IntPtr
	Public Declare Function PXI2327_GetDeviceCount Lib "PXI2327_32" (ByVal hDevice As IntPtr) As Integer
	''' <summary>
	''' Both IDs are ByRef, so the native side receives pointers and writes the physical and logical
	''' IDs into the caller's variables.
	''' </summary>
	Public Declare Function PXI2327_GetDeviceCurrentID Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByRef DevicePhysID As Integer, ByRef DeviceLgcID As Integer) As Boolean
	Public Declare Function PXI2327_ListDeviceDlg Lib "PXI2327_32" (ByVal hDevice As IntPtr) As Boolean
	Public Declare Function PXI2327_ReleaseDevice Lib "PXI2327_32" (ByVal hDevice As IntPtr) As Boolean
	
	Public Declare Function PXI2327_SetDevFrequencyAD Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As Boolean
	Public Declare Function PXI2327_StartDeviceProAD Lib "PXI2327_32" (ByVal hDevice As IntPtr) As Boolean
	''' <summary>
	''' The structure is passed ByRef as a pointer, and the native side fills its three fields in
	''' place.
	''' </summary>
	Public Declare Function PXI2327_GetDevStatusProAD Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PXI2327_STATUS_AD) As Boolean
	''' <summary>
	''' UInteger is blittable, so the array is pinned and passed as a pointer to its first element,
	''' and samples written natively land in the caller's array. The count actually read returns
	''' through nRetSizeWords.
	''' </summary>
	Public Declare Function PXI2327_ReadDeviceProAD_Npt Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Public Declare Function PXI2327_ReadDeviceProAD_Half Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Public Declare Function PXI2327_StopDeviceProAD Lib "PXI2327_32" (ByVal hDevice As IntPtr) As Boolean
	Public Declare Function PXI2327_SetDeviceDO Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
	''' <summary>
	''' Both addresses come back as 32-bit UInteger values, which the register declarations below
	''' accept as pbLinearAddr.
	''' </summary>
	Public Declare Function PXI2327_GetDeviceAddr Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As UInteger, ByRef PhysAddr As UInteger, ByVal RegisterID As Integer) As Boolean
	Public Declare Function PXI2327_GetDevVersion Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
	
	''' <summary>
	''' pbLinearAddr is ByVal, so the native side receives the caller's UInteger value itself, the
	''' linear address from PXI2327_GetDeviceAddr.
	''' </summary>
	Public Declare Function PXI2327_WriteRegisterByte Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
	Public Declare Function PXI2327_WriteRegisterWord Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
	Public Declare Function PXI2327_WriteRegisterULong Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
	''' <summary>
	''' The read declarations return the register contents directly, with no success flag.
	''' </summary>
	Public Declare Function PXI2327_ReadRegisterByte Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Byte
	Public Declare Function PXI2327_ReadRegisterWord Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UShort
	Public Declare Function PXI2327_ReadRegisterULong Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UInteger
	Public Declare Function PXI2327_WritePortByte Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As Byte) As Boolean
	Public Declare Function PXI2327_WritePortWord Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UShort) As Boolean
	Public Declare Function PXI2327_WritePortULong Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UInteger) As Boolean
	Public Declare Function PXI2327_ReadPortByte Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As Byte
	Public Declare Function PXI2327_ReadPortWord Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UShort
	Public Declare Function PXI2327_ReadPortULong Lib "PXI2327_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UInteger
	
	''' <summary>
	''' The returned event handle is the value that PXI2327_ReleaseSystemEvent takes.
	''' </summary>
	Public Declare Function PXI2327_CreateSystemEvent Lib "PXI2327_32" () As IntPtr
	Public Declare Function PXI2327_ReleaseSystemEvent Lib "PXI2327_32" (ByVal hEvent As IntPtr) As Boolean
	
	''' <summary>
	''' VB structures are laid out sequentially, so these three 32-bit fields must keep this order
	''' and type to match what the native status call writes.
	''' </summary>
	Structure PXI2327_STATUS_AD
		Dim bNotEmpty As Integer
		Dim bHalf As Integer
		Dim bOverflow As Integer
	End Structure
	End Module
End Namespace
