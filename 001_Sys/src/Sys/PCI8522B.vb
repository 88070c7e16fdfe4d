' Binds the native library PCI8522B_32 to .NET and names the integer codes that its acquisition
' calls expect. A caller gets an Integer handle from PCI8522B_CreateDevice or
' PCI8522B_CreateDeviceEx, passes it as hDevice to the device calls that follow, and hands it to
' PCI8522B_ReleaseDevice when finished. This module keeps no state of its own; the handle is the
' only thing shared between calls. Settings are filled into a PCI8522B_PARA_AD from the constants
' here and passed by reference to the init, save, load and reset calls. Status comes back in a
' PCI8522B_STATUS_AD, and samples arrive as 16-bit words through PCI8522B_ReadDeviceAD.
Namespace Sys
''' <summary>
''' As a Module, every constant, structure and Declare here can be used anywhere in the Sys
''' namespace without qualifying it by the module name.
''' </summary>
Module PCI8522B

#Region "常量定义"

#Region "AD模拟输入范围"
    ''' <summary>
    ''' Codes for InputRange0 and InputRange1 of PCI8522B_PARA_AD, one field per channel. The name
    ''' spells out the span from negative to positive millivolts.
    ''' </summary>
    Public Const PCI8522B_INPUT_N1000_P1000mV As Integer = 0  '1000mV
    Public Const PCI8522B_INPUT_N5000_P5000mV As Integer = 1  '5000mV
#End Region

#Region "AD通道耦合方式"

    ''' <summary>
    ''' Codes for CouplingType0 and CouplingType1, following the same per-channel pairing as the
    ''' input range.
    ''' </summary>
    Public Const PCI8522B_COUPLING_AC As Integer = 0 '信号交流耦合输入
    Public Const PCI8522B_COUPLING_DC As Integer = 1 '信号直流耦合输入

#End Region

#Region "触发模式"

    ''' <summary>
    ''' Codes for the TriggerMode field. They run 0 through 3.
    ''' </summary>
    Public Const PCI8522B_TRIGMODE_MIDL As Integer = 0 '软件触发开始模式 
    Public Const PCI8522B_TRIGMODE_POST As Integer = 1 '滞后采样
    Public Const PCI8522B_TRIGMODE_PRE As Integer = 2 '提前采样
    Public Const PCI8522B_TRIGMODE_DELAY As Integer = 3 '延时采样

#End Region

#Region "模拟口触发的通道选择"

    ''' <summary>
    ''' Codes for ATRTriggerChannel, picking input channel 0 or 1 as the source of the analog
    ''' trigger signal.
    ''' </summary>
    Public Const PCI8522B_ATRTRIG_CH0 As Integer = 0  '采用输入通道0的信号触发
    Public Const PCI8522B_ATRTRIG_CH1 As Integer = 1 '采用输入通道1的信号触发

#End Region

#Region "触发信号源选择"
    ''' <summary>
    ''' Codes for TriggerSource. The first one carries a TRIGMODE prefix, and its value 0 equals
    ''' PCI8522B_TRIGMODE_MIDL, so only the field it is written to tells the two apart.
    ''' </summary>
    Public Const PCI8522B_TRIGMODE_SOFT As Integer = 0  '软件触发
    Public Const PCI8522B_TRIGSRC_DTR As Integer = 1  '数字触发
    Public Const PCI8522B_TRIGSRC_ATR As Integer = 2   '模拟触发
    Public Const PCI8522B_TRIGSRC_TRIGGER As Integer = 3 '外参考触发

#End Region

#Region "选择触发方向"

    ''' <summary>
    ''' Codes for TriggerDir. The value 2 selects both the rising and the falling edge.
    ''' </summary>
    Public Const PCI8522B_TRIGDIR_NEGATIVE As Integer = 0 '负跳沿,下降沿．
    Public Const PCI8522B_TRIGDIR_POSITIVE As Integer = 1 '上跳沿
    Public Const PCI8522B_TRIGDIR_NEGAT_POSIT As Integer = 2 '正负跳沿

#End Region


#Region " 选择时钟源"
    ''' <summary>
    ''' Codes for ClockSource: the internal clock, a PXI-supplied clock, or an external reference
    ''' clock.
    ''' </summary>
    Public Const PCI8522B_CLOCKSRC_IN As Integer = 0 'AD采样时钟为内部时钟
    Public Const PCI8522B_CLOKCSRC_PXI10M As Integer = 1 'AD采样时钟为外部PXI提供的时钟
    Public Const PCI8522B_CLOCKSRC_OUT As Integer = 2 'AD采样时钟为外参考提供的时钟

#End Region

#Region "AD是否触发"
    '查询触发信息的具体哪个触发．
    Public Const PCI8522B_STS_TRIGGER0 As Integer = 0 '尚未触发 
    ''' <summary>
    ''' Trigger-status codes that say which trigger fired, where 0 means none yet. Values 5 and 6
    ''' carry the same description, so a test for one of them will not match the other.
    ''' </summary>
    Public Const PCI8522B_STS_TRIGGER1 As Integer = 1 '软件触发
    Public Const PCI8522B_STS_TRIGGER2 As Integer = 2 '数字接口信号触发
    Public Const PCI8522B_STS_TRIGGER3 As Integer = 3 '通道1触发
    Public Const PCI8522B_STS_TRIGGER4 As Integer = 4 '通道2触发
    Public Const PCI8522B_STS_TRIGGER5 As Integer = 5 '外参考触发
    Public Const PCI8522B_STS_TRIGGER6 As Integer = 6 '外参考触发
    Public Const PCI8522B_STS_TRIGGER7 As Integer = 7 '程序进入预触发状态


#End Region

#Region "文件操作方式"
    ''' <summary>
    ''' File-access flags. Values 0, 1 and 2 choose the access, while 4096 (bit 12) and 16384 (bit
    ''' 14) are single bits that do not overlap them. Or-ing therefore keeps each part separable;
    ''' for example, PCI8522B_modeWrite Or PCI8522B_modeCreate gives 4097.
    ''' </summary>
    Public Const PCI8522B_modeRead As Integer = 0 '只读
    Public Const PCI8522B_modeWrite As Integer = 1 '只写
    Public Const PCI8522B_modeReadWrite As Integer = 2 '读写
    Public Const PCI8522B_modeCreate As Integer = 4096 '创建
    Public Const PCI8522B_typeText As Integer = 16384 '文本方式

#End Region


#End Region

#Region "结构体定义"
    ''' <summary>
    ''' Passed ByRef, so the library receives a pointer to the caller's copy. A VB Structure is laid
    ''' out sequentially by default, so field order and the 32-bit Integer width of every field must
    ''' match what the library reads. Inserting, removing or reordering a field shifts every later
    ''' offset. ByRef also lets the load and reset calls write values back into the caller's
    ''' structure.
    ''' </summary>
    Public Structure PCI8522B_PARA_AD
        '实时或连续采样频率
        Public Frequency As Integer
        '待采集的通道
        Public bChannelArray0 As Integer
        ''' <summary>
        ''' Channel settings come in numbered pairs, with suffix 0 for the first input and 1 for the
        ''' second.
        ''' </summary>
        Public bChannelArray1 As Integer
        '模拟信号的输入范围
        Public InputRange0 As Integer
        Public InputRange1 As Integer
        '模拟输入通道的耦合方式的选择
        Public CouplingType0 As Integer
        Public CouplingType1 As Integer
        'AD采样的长度
        Public M_Length As Integer
        ''' <summary>
        ''' Both lengths are signed Integer, so nothing above 2,147,483,647 fits here, even though
        ''' PCI8522B_GetSDRAMSize returns a UInteger.
        ''' </summary>
        Public N_Length As Integer
        '触发方式
        Public TriggerMode As Integer
        '采集个数
        Public TriggerCNT As Integer
        '模拟触发通道的选择
        Public ATRTriggerChannel As Integer
        '选择触发源
        Public TriggerSource As Integer
        '选择触发方向
        Public TriggerDir As Integer
        '控制触发点的电平
        Public TrigLevelVolt As Integer
        '选择工作时钟
        Public ClockSource As Integer
        '使能外触发后，信号同步软件触发
        Public bMasterEn As Integer
        ''' <summary>
        ''' These last two fields bring the structure to 18 Integers, or 72 bytes, which is the
        ''' block size the library is handed.
        ''' </summary>
        Public SyncTrigSignal As Integer
    End Structure

    '定义设备实时状态返回数据
    Public Structure PCI8522B_STATUS_AD
        '返回设备是否处于正常工作状态
        Public bADEanble As Integer
        ' 返回是否完成一次触发
        Public bTrigger As Integer
        '返回设备是否完成所设置的采集点数
        Public bComplete As Integer
        '返回是否进入预触发状态
        Public bAheadTrig As Integer
        '返回可读取的采集点数
        Public lCanReadPoint As Integer

    End Structure

#End Region


#Region "打开设备"

    '创建设备并初始化
    Public Declare Function PCI8522B_CreateDevice Lib "PCI8522B_32" _
    (Optional ByVal DeviceID As Integer = 0) _
    As Integer
    '按照物理ID号创建板卡
    Public Declare Function PCI8522B_CreateDeviceEx Lib "PCI8522B_32" (ByVal DevicePhysID As Integer) As Integer
    '获取目前计算机内已存在的同种设备个数
    Public Declare Function PCI8522B_GetDeviceCount Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    '设置物理/逻辑ID号
    Public Declare Function PCI8522B_SetDevicePhysID Lib "PCI8522B_32" (ByVal hDevice As Integer, ByVal DevicePhysID As Integer) As Integer
    '获取设备实际的物理ID号
    Public Declare Function PCI8522B_GetDeviceCurrentID Lib "PCI8522B_32" (ByVal hDevice As Integer, ByVal DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    'PCI8522B_ListDeviceDlg: 显示设备物理ID和逻辑ID的对话框.
    Public Declare Function PCI8522B_ListDeviceDlg Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    '关闭设备
    Public Declare Function PCI8522B_ReleaseDevice Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
#End Region


#Region "AD设置相关函数"

    '初始化AD设备
    Public Declare Function PCI8522B_InitDeviceAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer
    '启动AD
    Public Declare Function PCI8522B_StartDeviceAD Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    '设置AD软件触发
    Public Declare Function PCI8522B_SetDeviceTrigAD Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    '获取AD的状态
    Public Declare Function PCI8522B_GetDevStatusAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pADStatus As PCI8522B_STATUS_AD) As Integer
    'PCI8522B_GetSDRAMSize: 获取板上SDRAM的当前有效大小(最大2G采样点，1Ghz采样率时大概2秒).
    Public Declare Function PCI8522B_GetSDRAMSize Lib "PCI8522B_32" (ByVal hDevice As Integer) As UInteger
    '启动读操作
    Public Declare Function PCI8522B_ReadDeviceAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByVal pADBuffer As UInt16(), ByVal nReadSizeWords As UInteger, ByRef nRetSizeWords As Integer) As Integer
    ' 停止AD转换过程
    Public Declare Function PCI8522B_StopDeviceAD Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    ' 关闭AD设备
    Public Declare Function PCI8522B_ReleaseDeviceAD Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    'Calibration
    Public Declare Function PCI8522B_ADCalibration Lib "PCI8522B_32" (ByVal hDevice As Integer) As Integer
    'AD参数保存
    Public Declare Function PCI8522B_SaveParaAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer
    '加载参数
    Public Declare Function PCI8522B_LoadParaAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer
    '复位参数
    Public Declare Function PCI8522B_ResetParaAD Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer
#End Region

#Region "系统调用函数"

    '返回所使用的PCI板卡占有的系统资源．
    Public Declare Function PCI8522B_GetDeviceBar Lib "PCI8522B_32" (ByVal hDevice As Integer, ByVal pbPCIBar As Byte()) As Integer
    '获取设备固件程序版本号和驱动程序的版本号
    Public Declare Function PCI8522B_GetDevVersion Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Integer

#End Region

#Region "板卡读写函数"
    '写寄存器
    Public Declare Function PCI8522B_WriteRegisterByte Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' Register writes come in three widths, chosen by the Value type: Byte for 8 bits, UInt16 for
    ''' 16 and UInteger for 32. Because pbLinearAddr is ByRef Byte, the library gets the address of
    ''' the caller's Byte variable, with OffsetBytes added in bytes.
    ''' </summary>
    Public Declare Function PCI8522B_WriteRegisterWord Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger, ByVal Value As UInt16) As Integer
    Public Declare Function PCI8522B_WriteRegisterULong Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Integer
    '读寄存器
    Public Declare Function PCI8522B_ReadRegisterByte Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger) As Byte
    ''' <summary>
    ''' Reads mirror the writes in width, but return the register contents as the function result
    ''' instead of an Integer.
    ''' </summary>
    Public Declare Function PCI8522B_ReadRegisterWord Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger) As UInt16
    Public Declare Function PCI8522B_ReadRegisterULong Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInteger) As UInteger
    '写端口
    Public Declare Function PCI8522B_WritePortByte Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' Port writes take no offset; pbPort is again passed as the address of a single Byte variable.
    ''' </summary>
    Public Declare Function PCI8522B_WritePortWord Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As UInt16) As Integer
    Public Declare Function PCI8522B_WritePortULong Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As UInteger) As Integer
    '读端口
    Public Declare Function PCI8522B_ReadPortByte Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte) As Byte
    ''' <summary>
    ''' Port reads return the value in the width named by the function, matching the write of the
    ''' same suffix.
    ''' </summary>
    Public Declare Function PCI8522B_ReadPortWord Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte) As UInt16
    Public Declare Function PCI8522B_ReadPortULong Lib "PCI8522B_32" (ByVal hDevice As Integer, ByRef pbPort As Byte) As UInteger

#End Region
#Region "在应用程序中创建系统事件对象,只有VISUAL BASIC采用,其他忽略"

    ''' <summary>
    ''' The event comes back as an Integer handle, which is freed by passing that same handle to
    ''' PCI8522B_ReleaseSystemEvent on the next line.
    ''' </summary>
    Public Declare Function PCI8522B_CreateSystemEvent Lib "PCI8522B_32" (ByVal [void] As Object) As Integer
    Public Declare Function PCI8522B_ReleaseSystemEvent Lib "PCI8522B_32" (ByVal hEvent As Integer) As Integer

#End Region


End Module
End Namespace
