' Declares the native entry points of the PCI2390_32 library so managed code can drive a PCI2390
' card, plus six named integer constants. PCI2390_CreateDevice yields an Integer handle that the
' device calls then take as hDevice, covering counter channels, digital I/O, register and port
' access, and version queries, until PCI2390_ReleaseDevice ends its use. Results come back as
' Boolean success flags or read values, with extra outputs through ByRef arguments or
' caller-supplied arrays. The module holds no state of its own, so callers must keep track of the
' handle.
Namespace Sys
Module PCI2390

    ''' <summary>
    ''' Plain Integer values from 0 to 5, each distinct; the shown declarations do not name the
    ''' parameter that takes them.
    ''' </summary>
    Public Const PCI2390_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const PCI2390_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI2390_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PCI2390_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI2390_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PCI2390_GATEMODE_RISING_5 As Integer = 5

    ''' <summary>
    ''' DeviceLgcID defaults to 0 when omitted, so a bare call opens logical device 0; the returned
    ''' Integer is the handle for the later hDevice arguments.
    ''' </summary>
    Public Declare Function PCI2390_CreateDevice Lib "PCI2390_32" Alias "PCI2390_CreateDevice" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    Public Declare Function PCI2390_GetDeviceCount Lib "PCI2390_32" Alias "PCI2390_GetDeviceCount" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs are ByRef, so the library writes the logical and physical numbers into the caller's
    ''' variables; read them only when the call returns True.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceCurrentID Lib "PCI2390_32" Alias "PCI2390_GetDeviceCurrentID" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI2390_ListDeviceDlg Lib "PCI2390_32" Alias "PCI2390_ListDeviceDlg" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' After release the handle should not be passed to any other call here.
    ''' </summary>
    Public Declare Function PCI2390_ReleaseDevice Lib "PCI2390_32" Alias "PCI2390_ReleaseDevice" (ByVal hDevice As Integer) As Boolean

    ''' <summary>
    ''' Counter calls are addressed by handle plus nChannel; PCI2390_GetDeviceCNT returns the count
    ''' and mode through ByRef UInteger arguments, while Set passes them by value.
    ''' </summary>
    Public Declare Function PCI2390_StartDeviceCNT Lib "PCI2390_32" Alias "PCI2390_StartDeviceCNT" (ByVal hDevice As Integer, ByVal nChannel As UInteger) As Boolean
    Public Declare Function PCI2390_SetDeviceCNT Lib "PCI2390_32" Alias "PCI2390_SetDeviceCNT" (ByVal hDevice As Integer, ByVal CNTVal As UInteger, ByVal ControlMode As UInteger, ByVal nChannel As UInteger) As Boolean
    Public Declare Function PCI2390_GetDeviceCNT Lib "PCI2390_32" Alias "PCI2390_GetDeviceCNT" (ByVal hDevice As Integer, ByRef pCNTVal As UInteger, ByRef pControlMode As UInteger, ByVal nChannel As UInteger) As Boolean
    Public Declare Function PCI2390_StopDeviceCNT Lib "PCI2390_32" Alias "PCI2390_StopDeviceCNT" (ByVal hDevice As Integer, ByVal nChannel As UInteger) As Boolean

    ''' <summary>
    ''' The byte arrays are marshaled as pointers to their first element, so the caller must size
    ''' them, and on GetDeviceDI and RetDeviceDO the library fills the caller's array in place.
    ''' </summary>
    Public Declare Function PCI2390_SetDeviceDO Lib "PCI2390_32" Alias "PCI2390_SetDeviceDO" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    Public Declare Function PCI2390_GetDeviceDI Lib "PCI2390_32" Alias "PCI2390_GetDeviceDI" (ByVal hDevice As Integer, ByVal bDISts As Byte()) As Boolean
    Public Declare Function PCI2390_RetDeviceDO Lib "PCI2390_32" Alias "PCI2390_RetDeviceDO" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean

    ''' <summary>
    ''' The caller provides an Int64 array that receives values in place; those 64-bit values have
    ''' the same type as the pbLinearAddr base address taken by the register calls below.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceBar Lib "PCI2390_32" Alias "PCI2390_GetDeviceBar" (ByVal hDevice As Integer, ByVal pulPCIBar As Int64()) As Boolean
    Public Declare Function PCI2390_GetDevVersion Lib "PCI2390_32" Alias "PCI2390_GetDevVersion" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
    ''' <summary>
    ''' Register access takes a 64-bit base plus an unsigned byte offset, with Byte, Word and ULong
    ''' widths matching Byte, UInt16 and UInteger values.
    ''' </summary>
    Public Declare Function PCI2390_WriteRegisterByte Lib "PCI2390_32" Alias "PCI2390_WriteRegisterByte" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI2390_WriteRegisterWord Lib "PCI2390_32" Alias "PCI2390_WriteRegisterWord" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI2390_WriteRegisterULong Lib "PCI2390_32" Alias "PCI2390_WriteRegisterULong" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Public Declare Function PCI2390_ReadRegisterByte Lib "PCI2390_32" Alias "PCI2390_ReadRegisterByte" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As Byte
    Public Declare Function PCI2390_ReadRegisterWord Lib "PCI2390_32" Alias "PCI2390_ReadRegisterWord" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As UInt16
    Public Declare Function PCI2390_ReadRegisterULong Lib "PCI2390_32" Alias "PCI2390_ReadRegisterULong" (ByVal hDevice As Integer, ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As UInteger
    ''' <summary>
    ''' Port calls take a 64-bit port number and no offset; reads return the value directly rather
    ''' than a success flag.
    ''' </summary>
    Public Declare Function PCI2390_WritePortByte Lib "PCI2390_32" Alias "PCI2390_WritePortByte" (ByVal hDevice As Integer, ByVal nPort As Int64, ByVal Value As Byte) As Boolean
    Public Declare Function PCI2390_WritePortWord Lib "PCI2390_32" Alias "PCI2390_WritePortWord" (ByVal hDevice As Integer, ByVal nPort As Int64, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI2390_WritePortULong Lib "PCI2390_32" Alias "PCI2390_WritePortULong" (ByVal hDevice As Integer, ByVal nPort As Int64, ByVal Value As UInteger) As Boolean
    Public Declare Function PCI2390_ReadPortByte Lib "PCI2390_32" Alias "PCI2390_ReadPortByte" (ByVal hDevice As Integer, ByVal nPort As Int64) As Byte
    Public Declare Function PCI2390_ReadPortWord Lib "PCI2390_32" Alias "PCI2390_ReadPortWord" (ByVal hDevice As Integer, ByVal nPort As Int64) As UInt16
    Public Declare Function PCI2390_ReadPortULong Lib "PCI2390_32" Alias "PCI2390_ReadPortULong" (ByVal hDevice As Integer, ByVal nPort As Int64) As UInteger
    ''' <summary>
    ''' Returns an Integer event handle with no device argument; PCI2390_ReleaseSystemEvent takes
    ''' that handle back.
    ''' </summary>
    Public Declare Function PCI2390_CreateSystemEvent Lib "PCI2390_32" Alias "PCI2390_CreateSystemEvent" () As Integer
    Public Declare Function PCI2390_ReleaseSystemEvent Lib "PCI2390_32" Alias "PCI2390_ReleaseSystemEvent" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
