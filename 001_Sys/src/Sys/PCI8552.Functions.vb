' Declares the entry points of the native PCI8552_32 library so managed code can drive the board.
' PCI8552_CreateDevice turns a logical device number into an Int32 handle, and the other device
' calls take that handle as their first argument until PCI8552_ReleaseDevice gives it back. The AD
' calls are declared in the order of a run: calibrate, initialise with a PCI8552_PARA_AD block,
' start, trigger, poll status, read, stop and release. Structures and scalars passed ByRef are
' filled or read in place by the library, so the caller's variable holds the result once the call
' returns.
Namespace Sys
Partial Module PCI8552

    '创建设备句柄
    Public Declare Function PCI8552_CreateDevice Lib "PCI8552_32" (ByVal DeviceLgcID As Int32) As Int32
    '获取设备数量
    Public Declare Function PCI8552_GetDeviceCount Lib "PCI8552_32" (ByVal hDevice As Int32) As Short
    '进行设备定位
    Public Declare Function PCI8552_ListDeviceDlg Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean
    '释放一个设备
    Public Declare Function PCI8552_ReleaseDevice Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean

    '查询AD的DDR2长度
    Public Declare Function PCI8552_GetDDR2Length Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pulDDR2Length As UInt32) As Boolean

    '进行AD校准
    Public Declare Function PCI8552_ADCalibration Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean
    '初始化AD设备
    Public Declare Function PCI8552_InitDeviceAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8552_PARA_AD) As Boolean
    '启动AD设备
    Public Declare Function PCI8552_StartDeviceAD Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean

    '设置AD设备触发
    Public Declare Function PCI8552_SetDeviceTrigAD Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean

    ''' <summary>
    ''' Fills the caller's PCI8552_STATUS_AD in place because it is passed ByRef. The flags inside
    ''' read 0 or 1 as that structure describes, while the Boolean result reports on the call
    ''' itself.
    ''' </summary>
    Public Declare Function PCI8552_GetDevStatusAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pADStatus As PCI8552_STATUS_AD) As Boolean

    ''' <summary>
    ''' ADBuffer is ByRef, so the library gets the address of one UInt16 and writes nReadSizeWords
    ''' words onward from there. The argument must therefore head a buffer at least that long. The
    ''' count actually read comes back through nRetSizeWords.
    ''' </summary>
    Public Declare Function PCI8552_ReadDeviceAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef ADBuffer As UInt16, ByVal nReadSizeWords As Int32, ByVal ulStartAddr As Int32, ByRef nRetSizeWords As Int64) As Boolean

    '停止AD设备
    Public Declare Function PCI8552_StopDeviceAD Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean
    '释放AD设备
    Public Declare Function PCI8552_ReleaseDeviceAD Lib "PCI8552_32" (ByVal hDevice As Int32) As Boolean

    '保存AD设备参数
    Public Declare Function PCI8552_SaveParaAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8552_PARA_AD) As Boolean
    '加载AD设备参数
    Public Declare Function PCI8552_LoadParaAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8552_PARA_AD) As Boolean
    '恢复AD设备参数
    Public Declare Function PCI8552_ResetParaAD Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pADPara As PCI8552_PARA_AD) As Boolean

    ''' <summary>
    ''' Fills pulPCIBar with the bar addresses; the register and port calls below take one of them
    ''' by value as their base.
    ''' </summary>
    Public Declare Function PCI8552_GetDeviceBar Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal pulPCIBar() As IntPtr) As Boolean

    '获取版本号
    Public Declare Function PCI8552_GetDevVersion Lib "PCI8552_32" (ByVal hDevice As Int32, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean


    '写寄存器8位值
    Public Declare Function PCI8552_WriteRegisterByte Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    '写寄存器16位值
    Public Declare Function PCI8552_WriteRegisterWord Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    '写寄存器UInt32位值
    Public Declare Function PCI8552_WriteRegisterUInt32 Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean

    '从寄存器中读取8位值
    Public Declare Function PCI8552_ReadRegisterByte Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As Byte
    '从寄存器中读取16位值
    Public Declare Function PCI8552_ReadRegisterWord Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt16
    '从寄存器中读取UInt32位值
    Public Declare Function PCI8552_WriteRegisterULong Lib "PCI8552_32" Alias "PCI8552_ReadRegisterULong" (ByVal hDevice As Int32, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt32

    '写8位端口
    Public Declare Function PCI8552_WritePortByte Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As Byte) As Boolean
    '写16位端口
    Public Declare Function PCI8552_WritePortWord Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As UInt16) As Boolean
    '写UInt32端口
    Public Declare Function PCI8552_WritePortUInt32 Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As UInt32) As Boolean
    '从端口中读取8位值
    Public Declare Function PCI8552_ReadPortByte Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32) As Byte
    '从端口中读取16位值
    Public Declare Function PCI8552_ReadPortWord Lib "PCI8552_32" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32) As UInt16
    '从端口中读取UInt32位值
    Public Declare Function PCI8552_ReadRegisterULong Lib "PCI8552_32" Alias "PCI8552_ReadPortULong" (ByVal hDevice As Int32, ByVal nPort As IntPtr, ByVal offserBytes As UInt32) As UInt32


    ''' <summary>
    ''' The Int32 returned here is the value to pass to PCI8552_ReleaseSystemEvent once the event is
    ''' no longer needed.
    ''' </summary>
    Public Declare Function PCI8552_CreateSystemEvent Lib "PCI8552_32" () As Int32
    ''' <summary>
    ''' Takes the Int32 value that PCI8552_CreateSystemEvent returned, not a device handle.
    ''' </summary>
    Public Declare Function PCI8552_ReleaseSystemEvent Lib "PCI8552_32" (ByVal hEvent As Int32) As Boolean


End Module
End Namespace
