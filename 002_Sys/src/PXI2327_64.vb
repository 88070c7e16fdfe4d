' Declares the entry points of the native library PXI2327_64 so managed code can call them
' directly. Every device call takes the IntPtr handle that PXI2327_CreateDevice returns, so a
' caller opens a handle first and passes it to each later call until PXI2327_ReleaseDevice. Analog
' data returns in caller-allocated UInt32 arrays, with a status structure filled by reference.
' Register access goes through a linear address obtained from PXI2327_GetDeviceAddr, while port
' access uses plain port numbers.
Namespace Sys
Module PXI2327_64

#Region "DeviceEnumeration"
    ''' <summary>
    ''' The returned handle is the hDevice that every other device function here expects, and it
    ''' stays valid only until it is given to PXI2327_ReleaseDevice.
    ''' </summary>
    Declare Function PXI2327_CreateDevice Lib "PXI2327_64" (ByVal DeviceID As Integer) As IntPtr
    Declare Function PXI2327_GetDeviceCount Lib "PXI2327_64" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through ByRef parameters, and the Boolean result reports whether they
    ''' were filled.
    ''' </summary>
    Declare Function PXI2327_GetDeviceCurrentID Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByRef DevicePhysID As Integer, ByRef DeviceLgcID As Integer) As Boolean
    Declare Function PXI2327_ListDeviceDlg Lib "PXI2327_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PXI2327_ReleaseDevice Lib "PXI2327_64" (ByVal hDevice As IntPtr) As Boolean

#End Region

#Region "Config"

    Declare Function PXI2327_SetDevFrequencyAD Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As Boolean
#End Region

#Region "AnalogInput"
    Declare Function PXI2327_StartDeviceProAD Lib "PXI2327_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PXI2327_GetDevStatusProAD Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PXI2327_STATUS_AD) As Boolean
    ''' <summary>
    ''' The array is passed as a pointer to its elements, so the native side writes samples straight
    ''' into it. nReadSizeWords should not exceed the array length, and nRetSizeWords reports how
    ''' many words were actually stored.
    ''' </summary>
    Declare Function PXI2327_ReadDeviceProAD_Npt Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PXI2327_ReadDeviceProAD_Half Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PXI2327_StopDeviceProAD Lib "PXI2327_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Three Integer fields in declaration order give a fixed layout of three 4-byte values, which
    ''' the native side fills through the ByRef parameter.
    ''' </summary>
    Structure PXI2327_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure
#End Region

#Region "DigitalOutput"
    ''' <summary>
    ''' No length goes with the array, so the native side alone decides how many bytes it reads from
    ''' it.
    ''' </summary>
    Declare Function PXI2327_SetDeviceDO Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Boolean
#End Region

#Region "REG/PORT/Memory RW Access"
    ''' <summary>
    ''' The LinearAddr returned here is the base that the register functions take as pbLinearAddr,
    ''' and RegisterID chooses which address is returned.
    ''' </summary>
    Declare Function PXI2327_GetDeviceAddr Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByRef LinearAddr As IntPtr, ByRef PhysAddr As IntPtr, ByVal RegisterID As Integer) As Boolean
    Declare Function PXI2327_GetDevVersion Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean
    Declare Function PXI2327_WriteRegisterByte Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Declare Function PXI2327_WriteRegisterWord Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function PXI2327_WriteRegisterULong Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean

    ''' <summary>
    ''' Register and port reads return the value itself, with no flag that reports failure.
    ''' </summary>
    Declare Function PXI2327_ReadRegisterByte Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As Byte
    Declare Function PXI2327_ReadRegisterWord Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt16
    Declare Function PXI2327_ReadRegisterULong Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt32

    Declare Function PXI2327_WritePortByte Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As Byte) As Boolean
    Declare Function PXI2327_WritePortWord Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function PXI2327_WritePortULong Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32, ByVal Value As UInt32) As Boolean
    Declare Function PXI2327_ReadPortByte Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As Byte
    Declare Function PXI2327_ReadPortWord Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As UInt16
    Declare Function PXI2327_ReadPortULong Lib "PXI2327_64" (ByVal hDevice As IntPtr, ByVal nPort As UInt32) As UInt32
#End Region

#Region "OSSystemEvent"
    ''' <summary>
    ''' Each event handle obtained here is released with PXI2327_ReleaseSystemEvent.
    ''' </summary>
    Declare Function PXI2327_CreateSystemEvent Lib "PXI2327_64" () As IntPtr
    Declare Function PXI2327_ReleaseSystemEvent Lib "PXI2327_64" (ByVal hEvent As IntPtr) As Boolean
#End Region

End Module
End Namespace
