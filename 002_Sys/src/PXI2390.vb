' Declares bindings from the Sys namespace to the native PXI2390_64 library and groups the counter
' gate-mode numbers they use. A caller opens a board with PXI2390_CreateDevice, passes the
' returned handle to every other call, and closes it with PXI2390_ReleaseDevice. Counter,
' pulse-output and frequency-measure calls choose a channel through nChannel or lChannel. Going by
' the existing comments, a frequency reading is started with SetMeasureFre, its state is read with
' GetMeasureFreSts, and the result is fetched with GetMeasureFre. In a Declare, Integer is 32
' bits, Long is 64 bits and a Boolean result is read from a 4-byte native BOOL.
Namespace Sys
''' <summary>
''' Every Declare here resolves its entry point in PXI2390_64 at the first call, not when the module
''' loads, so a missing library shows up as an exception at that call. hDevice is always the IntPtr
''' that PXI2390_CreateDevice returns.
''' </summary>
Module PXI2390


'------------------------------------------------------------------
'            PXI2390 库函数声明 64Bit
'               2016-08-15
'------------------------------------------------------------------


#Region "PXI2390 函数声明"

    '硬件初始化
    Public Declare Function PXI2390_CreateDevice Lib "PXI2390_64" Alias "PXI2390_CreateDevice" (Optional ByVal DeviceLgcID As Integer = 0) As IntPtr
    '获取设备数目
    Public Declare Function PXI2390_GetDeviceCount Lib "PXI2390_64" Alias "PXI2390_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    '获取指定逻辑号设备的物理号
    Public Declare Function PXI2390_GetDeviceCurrentID Lib "PXI2390_64" Alias "PXI2390_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    '用户通过界面给设备分配逻辑号
    Public Declare Function PXI2390_ListDeviceDlg Lib "PXI2390_64" Alias "PXI2390_ListDeviceDlg" (ByVal hDevice As IntPtr) As Boolean
    '关闭设备
    Public Declare Function PXI2390_ReleaseDevice Lib "PXI2390_64" Alias "PXI2390_ReleaseDevice" (ByVal hDevice As IntPtr) As Boolean

    '设置工作模式
    Public Declare Function PXI2390_SelectFunction Lib "PXI2390_64" Alias "PXI2390_SelectFunction" (ByVal hDevice As IntPtr, ByVal lFunction As Integer, ByVal nChannel As UInteger) As Boolean
    '设置输出脉冲频率
    Public Declare Function PXI2390_SetPulseOutputFre Lib "PXI2390_64" Alias "PXI2390_SetPulseOutputFre" (ByVal hDevice As IntPtr, ByVal lFrequency As Integer, ByVal nChannel As UInteger) As Boolean

    '设置计数器输出初值和控制方式
    Public Declare Function PXI2390_StartDeviceCNT Lib "PXI2390_64" Alias "PXI2390_StartDeviceCNT" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean
    ''' <summary>
    ''' CNTVal and ControlMode are UInteger while the gate-mode constants below are Integer. Under
    ''' Option Strict On, passing one of those constants needs CUInt, which is harmless for the
    ''' values 0 to 5.
    ''' </summary>
    Public Declare Function PXI2390_SetDeviceCNT Lib "PXI2390_64" Alias "PXI2390_SetDeviceCNT" (ByVal hDevice As IntPtr, ByVal CNTVal As UInteger, ByVal ControlMode As UInteger, ByVal nChannel As UInteger) As Boolean
    '获取当前计数值
    Public Declare Function PXI2390_GetDeviceCNT Lib "PXI2390_64" Alias "PXI2390_GetDeviceCNT" (ByVal hDevice As IntPtr, ByRef pCNTVal As UInteger, ByRef pControlMode As UInteger, ByVal nChannel As UInteger) As Boolean
    '结束计数器
    Public Declare Function PXI2390_StopDeviceCNT Lib "PXI2390_64" Alias "PXI2390_StopDeviceCNT" (ByVal hDevice As IntPtr, ByVal nChannel As UInteger) As Boolean

    '设置开始测量外部信号频率
    Public Declare Function PXI2390_SetMeasureFre Lib "PXI2390_64" Alias "PXI2390_SetMeasureFre" (ByVal hDevice As IntPtr, ByVal ulDelayTime As UInteger, ByVal lChannel As Integer) As Boolean
    '获取测量状态
    Public Declare Function PXI2390_GetMeasureFreSts Lib "PXI2390_64" Alias "PXI2390_GetMeasureFreSts" (ByVal hDevice As IntPtr, ByRef pCNTStatus As UInteger, ByVal lChannel As Integer) As Boolean
    '获取测量后的结果
    Public Declare Function PXI2390_GetMeasureFre Lib "PXI2390_64" Alias "PXI2390_GetMeasureFre" (ByVal hDevice As IntPtr, ByVal lChannel As Integer) As Integer
    'DO输出设置函数
    Public Declare Function PXI2390_SetDeviceDO Lib "PXI2390_64" Alias "PXI2390_SetDeviceDO" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Boolean
    '读DI输入
    Public Declare Function PXI2390_GetDeviceDI Lib "PXI2390_64" Alias "PXI2390_GetDeviceDI" (ByVal hDevice As IntPtr, ByVal bDISts As Byte()) As Boolean
    '读DO反馈值
    Public Declare Function PXI2390_RetDeviceDO Lib "PXI2390_64" Alias "PXI2390_RetDeviceDO" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Boolean
    '获取PCI板卡基地址 
    Public Declare Function PXI2390_GetDeviceBar Lib "PXI2390_64" Alias "PXI2390_GetDeviceBar" (ByVal hDevice As IntPtr, ByVal pulPCIBar As Long()) As Boolean
    '获取设备软件、固件的版本号
    Public Declare Function PXI2390_GetDevVersion Lib "PXI2390_64" Alias "PXI2390_GetDevVersion" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean


    'Write Visit Register
    Public Declare Function PXI2390_WriteRegisterByte Lib "PXI2390_64" Alias "PXI2390_WriteRegisterByte" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' OffsetBytes is counted in bytes from pbLinearAddr. That Long has the same 64-bit width as
    ''' the entries that PXI2390_GetDeviceBar writes into its Long array.
    ''' </summary>
    Public Declare Function PXI2390_WriteRegisterWord Lib "PXI2390_64" Alias "PXI2390_WriteRegisterWord" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    ''' <summary>
    ''' ULong in this name means a 32-bit value. The parameter is UInteger, not the 64-bit VB Long.
    ''' </summary>
    Public Declare Function PXI2390_WriteRegisterULong Lib "PXI2390_64" Alias "PXI2390_WriteRegisterULong" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' Each register read returns the value itself rather than a Boolean, so no separate success
    ''' flag comes back to the caller.
    ''' </summary>
    Public Declare Function PXI2390_ReadRegisterByte Lib "PXI2390_64" Alias "PXI2390_ReadRegisterByte" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As Byte
    ''' <summary>
    ''' Reads 16 bits as UShort at the same byte-offset addressing that the word write uses.
    ''' </summary>
    Public Declare Function PXI2390_ReadRegisterWord Lib "PXI2390_64" Alias "PXI2390_ReadRegisterWord" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As UShort
    ''' <summary>
    ''' Reads 32 bits into a UInteger, matching the width of PXI2390_WriteRegisterULong.
    ''' </summary>
    Public Declare Function PXI2390_ReadRegisterULong Lib "PXI2390_64" Alias "PXI2390_ReadRegisterULong" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As UInteger

    'Wirte port NO. only for X86
    Public Declare Function PXI2390_WritePortByte Lib "PXI2390_64" Alias "PXI2390_WritePortByte" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' The port number is a 64-bit Long here, while the value written is 16 bits.
    ''' </summary>
    Public Declare Function PXI2390_WritePortWord Lib "PXI2390_64" Alias "PXI2390_WritePortWord" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UShort) As Boolean
    ''' <summary>
    ''' Writes 32 bits. As with the register calls, ULong in the name means UInteger.
    ''' </summary>
    Public Declare Function PXI2390_WritePortULong Lib "PXI2390_64" Alias "PXI2390_WritePortULong" (ByVal hDevice As IntPtr, ByVal pPort As Long, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' Like the register reads, the port reads hand back the data directly with no Boolean result.
    ''' </summary>
    Public Declare Function PXI2390_ReadPortByte Lib "PXI2390_64" Alias "PXI2390_ReadPortByte" (ByVal hDevice As IntPtr, ByVal pPort As Long) As Byte
    ''' <summary>
    ''' Returns a 16-bit UShort read from the port given by pPort.
    ''' </summary>
    Public Declare Function PXI2390_ReadPortWord Lib "PXI2390_64" Alias "PXI2390_ReadPortWord" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UShort
    ''' <summary>
    ''' Returns a 32-bit UInteger, the counterpart of PXI2390_WritePortULong.
    ''' </summary>
    Public Declare Function PXI2390_ReadPortULong Lib "PXI2390_64" Alias "PXI2390_ReadPortULong" (ByVal hDevice As IntPtr, ByVal pPort As Long) As UInteger

    ''' <summary>
    ''' The IntPtr handle returned here is released with PXI2390_ReleaseSystemEvent, so pair each
    ''' create with one release.
    ''' </summary>
    Public Declare Function PXI2390_CreateSystemEvent Lib "PXI2390_64" Alias "PXI2390_CreateSystemEvent" () As IntPtr
    ''' <summary>
    ''' Takes the IntPtr from PXI2390_CreateSystemEvent, not a device handle from
    ''' PXI2390_CreateDevice.
    ''' </summary>
    Public Declare Function PXI2390_ReleaseSystemEvent Lib "PXI2390_64" Alias "PXI2390_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean

#End Region



#Region "PXI2390 计数器控制函数"


    '递增计数器
    Public Const PXI2390_GATEMODE_POSITIVE_0 As Integer = 0    '门控脉冲正极性的高电平触发
    ''' <summary>
    ''' The number at the end of each constant name equals its value, so the modes run from 0 to 5
    ''' without gaps. Words such as POSITIVE repeat across groups with different values, so choose a
    ''' mode by its value and group rather than by the word alone.
    ''' </summary>
    Public Const PXI2390_GATEMODE_RISING_1 As Integer = 1      '门控脉冲上升沿触发
    '递减计数器
    Public Const PXI2390_GATEMODE_POSITIVE_2 As Integer = 2    '门控脉冲正极性的高电平触发
    '频率发生器
    Public Const PXI2390_GATEMODE_POSITIVE_3 As Integer = 3    '频率发生器 门控脉冲正极性的高电平触发
    ''' <summary>
    ''' Value 4 follows 3 under the frequency generator heading but has no description of its own.
    ''' </summary>
    Public Const PXI2390_GATEMODE_POSITIVE_4 As Integer = 4
    ''' <summary>
    ''' Value 5 ends the sequence and reuses the RISING wording from value 1 in the up-counter
    ''' group.
    ''' </summary>
    Public Const PXI2390_GATEMODE_RISING_5 As Integer = 5

#End Region


End Module
End Namespace
