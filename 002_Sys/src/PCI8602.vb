Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' Each Declare is bound on its first call, not when the module loads, so a missing library or
''' entry point shows up as DllNotFoundException or EntryPointNotFoundException only at that call.
''' </summary>
Module PCI8602
    '//******************************************************************************
    '//文件名  : PCI8602.h
    '//日期   : 2010-xx
    '//描述   : PCI8602功能函数库
    '//******************************************************************************

    '===================================== 常 量 定 义 ==========================================

    Public Const PCI8602_ADMODE_SEQUENCE As Integer = 0 '//AD模式-连续采样
    ''' <summary>
    ''' Both AD modes go in PCI8602_PARA_AD.ADMode.
    ''' </summary>
    Public Const PCI8602_ADMODE_GROUP As Integer = 1 '//AD模式-分组采样

    ''' <summary>
    ''' Gain constants are selector codes 0 to 3, not factors. 10x is passed as 3, and 10 is not one
    ''' of the defined codes.
    ''' </summary>
    Public Const PCI8602_GAINS_1MULT As Integer = 0 '//AD增益-1倍
    Public Const PCI8602_GAINS_2MULT As Integer = 1 '//AD增益-2倍
    Public Const PCI8602_GAINS_5MULT As Integer = 2 '//AD增益-5倍
    Public Const PCI8602_GAINS_10MULT As Integer = 3 '//AD增益-10倍

    ''' <summary>
    ''' Input range codes 0 to 4 go in PCI8602_PARA_AD.InputRange. The first three are bipolar and
    ''' the last two unipolar.
    ''' </summary>
    Public Const PCI8602_INPUT_N10000_P10000mV As Integer = 0 '//AD输入范围-(-10V~+10V)
    Public Const PCI8602_INPUT_N5000_P5000mV As Integer = 1 '//AD输入范围-(-5V~+5V)
    Public Const PCI8602_INPUT_N2500_P2500mV As Integer = 2 '//AD输入范围-(-2.5V~+2.5V)
    Public Const PCI8602_INPUT_0_P10000mV As Integer = 3 '//AD输入范围-(0V~+10V)
    Public Const PCI8602_INPUT_0_P5000mV As Integer = 4 '//AD输入范围-(0V~+5V)

    ''' <summary>
    ''' These fill TriggerMode and TriggerSource of PCI8602_PARA_AD. Both pairs are 0 and 1, so
    ''' swapping the two fields still passes valid-looking values that mean something else.
    ''' </summary>
    Public Const PCI8602_TRIGMODE_SOFT As Integer = 0 '//触发-软件触发
    Public Const PCI8602_TRIGMODE_POST As Integer = 1 '//触发-后触发
    Public Const PCI8602_TRIGSRC_ATR As Integer = 0 '//触发源-模拟触发
    Public Const PCI8602_TRIGSRC_DTR As Integer = 1 '//触发源-数字触发

    ''' <summary>
    ''' TRIGTYPE values go in TriggerType and TRIGDIR values in TriggerDir. Only the direction has a
    ''' third code, 2.
    ''' </summary>
    Public Const PCI8602_TRIGTYPE_EDGE As Integer = 0 '//触发模拟触发方式-边沿触发
    Public Const PCI8602_TRIGTYPE_PULSE As Integer = 1 '//触发模拟触发方式-脉冲触发
    Public Const PCI8602_TRIGDIR_NEGATIVE As Integer = 0 '//触发方向-负触发
    Public Const PCI8602_TRIGDIR_POSITIVE As Integer = 1 '//触发方向-正触发
    Public Const PCI8602_TRIGDIR_POSIT_NEGAT As Integer = 2 '//触发方向-正负触发

    ''' <summary>
    ''' AD clock codes for PCI8602_PARA_AD.ClockSource. The counter's PCI8602_CLOCKSRC_LOCAL_CLK and
    ''' PCI8602_CLOCKSRC_CLOCK_IN share the values 0 and 1 but belong to
    ''' PCI8602_PARA_CNT.ClockSource.
    ''' </summary>
    Public Const PCI8602_CLOCKSRC_IN As Integer = 0 '//时钟源-内时钟
    Public Const PCI8602_CLOCKSRC_OUT As Integer = 1 '//时钟源-外时钟

    ''' <summary>
    ''' Goes in PCI8602_PARA_AD.GroundingMode.
    ''' </summary>
    Public Const PCI8602_GNDMODE_SE As Integer = 0 '//电平连接方式-单端
    Public Const PCI8602_GNDMODE_DI As Integer = 1 '//电平连接方式-差分

    ''' <summary>
    ''' For example, 64 segments of 4096 words need ADBuffer declared as (63, 4095), which is 262144
    ''' UInteger values or 1 MiB. .NET stores a two-dimensional array row by row, so each segment is
    ''' one contiguous row. A segment count above 64 would have no flag in PCI8602_STATUS_DMA to
    ''' report in.
    ''' </summary>
    Public Const PCI8602_MAX_SEGMENT_COUNT As Integer = 64 '//DMA模式缓冲区段数

    '//8602-DA函数宏定义
    Public Const PCI8602_OUTPUT_0_P5000mV As Integer = 0    '//DA输出范围-(0V~+5V)
    Public Const PCI8602_OUTPUT_0_P10000mV As Integer = 1    '//DA输出范围-(0V~+10V)
    Public Const PCI8602_OUTPUT_N5000_P5000mV As Integer = 2    '//DA输出范围-(-5V~+5V)
    ''' <summary>
    ''' DA range codes run in the opposite order to the AD codes. Here 3 is -10V to +10V, while for
    ''' AD input that range is code 0, so AD and DA constants are not interchangeable.
    ''' </summary>
    Public Const PCI8602_OUTPUT_N10000_P10000mV As Integer = 3    '//DA输出范围-(-10V~+10V)

    '//CNT模式宏定义
    Public Const PCI8602_FUNCMODE_COUNTER As Integer = 0 '//工作模式-计数器
    Public Const PCI8602_FUNCMODE_TIMER As Integer = 1 '//工作模式-计时器
    Public Const PCI8602_CLOCKSRC_LOCAL_CLK As Integer = 0 '//时钟源-本地时钟
    Public Const PCI8602_CLOCKSRC_CLOCK_IN As Integer = 1 '//时钟源-外部时钟输入
    Public Const PCI8602_CLOCKDIR_POSTIVE As Integer = 0 '//计数方向-正计数
    Public Const PCI8602_CLOCKDIR_NEGATIVE As Integer = 1 '//计数方向-负计数
    ''' <summary>
    ''' The digit at the end of each gate mode name equals its value, 0 to 8, and the value goes in
    ''' PCI8602_PARA_CNT.GateMode.
    ''' </summary>
    Public Const PCI8602_GATEMODE_UNUSE_0 As Integer = 0 '//门控功能不使用
    Public Const PCI8602_GATEMODE_RISING_1 As Integer = 1 '//门控功能上升沿
    Public Const PCI8602_GATEMODE_FALLING_2 As Integer = 2 '//门控功能下降沿
    Public Const PCI8602_GATEMODE_POSITIVE_3 As Integer = 3 '//门控功能正脉冲计数
    Public Const PCI8602_GATEMODE_NEGATIVE_4 As Integer = 4 '////门控功能负脉冲计数
    Public Const PCI8602_GATEMODE_RSTART_FSTOP_5 As Integer = 5 '//Gate上升沿开始，下一个Gate下降沿停止
    Public Const PCI8602_GATEMODE_FSTART_RSTOP_6 As Integer = 6 '//Gate下降沿开始，下一个Gate上升沿停止
    Public Const PCI8602_GATEMODE_PSTART_PSTOP_7 As Integer = 7 '// Gate正脉冲计数，通过第二个脉冲停止
    Public Const PCI8602_GATEMODE_NSTART_NSTOP_8 As Integer = 8 '//Gate负脉冲计数，通过第二个脉冲停止
    ''' <summary>
    ''' Output direction codes go in PCI8602_PARA_CNT.OutputDir, and the output type codes below go
    ''' in OutputType.
    ''' </summary>
    Public Const PCI8602_OUTPUTDIR_NEGATIVE As Integer = 0 '//负输出
    Public Const PCI8602_OUTPUTDIR_POSITIVE As Integer = 1 '//正输出
    Public Const PCI8602_OUTPUTTYPE_TOGGLE As Integer = 0  '//输出方式-开关方式
    Public Const PCI8602_OUTPUTTYPE_PULSE As Integer = 1  '//输出方式-脉冲方式

    '/******************************************************************************/
    '    PCI8602 模块函数 

    '函数名  : PCI8602_CreateDevice
    '功能    : 创建设备句柄，只能创建一个
    '输入    : int DeviceID 设备号，共有多少号。
    '输出    : NULL
    '全局变量: NULL
    '返回值  : 设备句柄
    '影响    : NULL

    Declare Function PCI8602_CreateDevice Lib "PCI8602_64" (DeviceID As IntPtr) As Integer

    '函数名        : PCI8602_GetDeviceCount
    '功能          : 对硬件探测，取得当前系统中的设备个数，具有即插即拔功能
    '输入          : 无
    '输出          : int Count     码型转换芯片数量
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_GetDeviceCount Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_GetDeviceCurrentID
    '功能    : 获取当前的设备号的逻辑ID和物理ID，
    '输入    : int DeviceID  设备号
    '输出    :
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_GetDeviceCurrentID Lib "PCI8602_64" (hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer

    '函数名        : PCI8602_ListDeviceDlg
    '功能          : 列出系统中所有芯片的信息对话框
    '输入          : int DeviceID 设备号
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_ListDeviceDlg Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名        : PCI8602_ReleaseDevice
    '功能          : 释放设备句柄
    '输入          : int DeviceID 设备号
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_ReleaseDevice Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '/******************************************************************************/
    '//8602_程序控制AD模块函数
    '/******************************************************************************/

    '函数名        : PCI8602_InitDeviceProAD
    '功能          : 初始化AD参数
    '输入          : int DeviceID 设备号
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_InitDeviceProAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer

    '函数名        : PCI8602_StartDeviceProAD
    '功能          : AD触发
    '输入          : int DeviceID 设备号
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_StartDeviceProAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_ReadDeviceProAD_Npt
    '功能    : AD不对称采样
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReadDeviceProAD_Npt Lib "PCI8602_64" (hDevice As IntPtr, pADBuffer() As UInteger, nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer

    '//8602_程序控制AD_读状态
    Declare Function PCI8602_GetDevStatusProAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pADStatus As PCI8602_STATUS_AD) As Integer

    '函数名  : PCI8602_ReadDeviceProAD_Half
    '功能    : AD对称半缓冲采样
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReadDeviceProAD_Half Lib "PCI8602_64" (hDevice As IntPtr, pADBuffer() As UInteger, nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer

    '函数名  : PCI8602_StopDeviceProAD
    '功能    : AD停止采样
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_StopDeviceProAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_ReleaseDeviceProAD
    '功能    : AD释放设备
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReleaseDeviceProAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_GetDevTriggerPos
    '功能    : 获取后触发位置
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_GetDevTriggerPos Lib "PCI8602_64" (hDevice As IntPtr, ByRef nTriggerPos As Integer) As Integer

    '/******************************************************************************/
    '//8602中断AD模块函数
    '/******************************************************************************/

    '函数名  : PCI8602_InitDeviceIntAD
    '功能    : AD初始化
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_InitDeviceIntAD Lib "PCI8602_64" (hDevice As IntPtr, hEvent As Integer, nFifoHalfLength As Integer, ByRef pPara As PCI8602_PARA_AD) As Integer

    '函数名  : PCI8602_StartDeviceIntAD
    '功能    : AD触发
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_StartDeviceIntAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_ReadDeviceIntAD
    '功能    : AD读取半缓冲区
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReadDeviceIntAD Lib "PCI8602_64" (hDevice As IntPtr, pADBuffer() As UInteger, nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer

    '函数名  : PCI8602_StopDeviceIntAD
    '功能    : AD停止
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_StopDeviceIntAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_ReleaseDeviceIntAD
    '功能    : 设备释放
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReleaseDeviceIntAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '/******************************************************************************/
    '//8602 DMA AD模块函数
    '/******************************************************************************/
    '函数名  : PCI8602_InitDeviceDmaAD
    '功能    : AD初始化
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_InitDeviceDmaAD Lib "PCI8602_64" (hDevice As IntPtr, hDmaEvent As IntPtr, ADBuffer(,) As UInteger, nReadSizeWords As Integer, nSegmentCount As Integer, nSegmentSizeWords As Integer, ByRef pADPara As PCI8602_PARA_AD) As Integer

    '函数名  : PCI8602_StartDeviceDmaAD
    '功能    : AD触发
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_StartDeviceDmaAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_GetDevStatusDmaAD
    '功能    : 获取DMA状态
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_GetDevStatusDmaAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pDMAStatus As PCI8602_STATUS_DMA) As Integer

    '函数名  : PCI8602_SetDevStatusDmaAD
    '功能    : AD清状态.
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_SetDevStatusDmaAD Lib "PCI8602_64" (hDevice As IntPtr, iClrBufferID As Integer) As Integer

    '函数名  : PCI8602_StopDeviceDmaAD
    '功能    : AD停止
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_StopDeviceDmaAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '函数名  : PCI8602_ReleaseDeviceDmaAD
    '功能    : AD设备释放
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReleaseDeviceDmaAD Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '/******************************************************************************/
    '//8602_AD读写参数函数
    '/******************************************************************************/
    '函数名  : PCI8602_SaveParaAD
    '功能    : 保存AD参数到文件
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_SaveParaAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer

    '函数名  : PCI8602_LoadParaAD
    '功能    : 从文件加载AD参数
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_LoadParaAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer

    '函数名  : PCI8602_ResetParaAD
    '功能    : 复位AD参数
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ResetParaAD Lib "PCI8602_64" (hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer

    '/******************************************************************************/
    '//8602程序控制DA模块函数
    '/******************************************************************************/
    '函数名        : PCI8602_InitDevProDA
    '功能          : DA初始化
    '输入          : int DeviceID 设备号
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_InitDevProDA Lib "PCI8602_64" (hDevice As IntPtr, OutputRange As Integer, nDAChannel As Integer) As Integer

    '函数名        : PCI8602_WriteDevProDA
    '功能          : DA输出
    '输入          : 无
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_WriteDevProDA Lib "PCI8602_64" (hDevice As IntPtr, nDAData As Integer, nDAChannel As Integer) As Integer

    '/******************************************************************************/
    '//8602_模块函数 
    '/******************************************************************************/


    '函数名    : PCI8602_InitDeviceCNT
    '功能      : 初始化CNT的模式
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_InitDeviceCNT Lib "PCI8602_64" (hDevice As IntPtr, ByRef pCNTPara As PCI8602_PARA_CNT) As Integer

    '函数名    : PCI8602_SetLCLKFreqCNT
    '功能      : 设置本地时钟频率
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_SetLCLKFreqCNT Lib "PCI8602_64" (hDevice As IntPtr, Frequency As Double) As Integer

    '函数名    : PCI8602_SetDeviceCNT
    '功能      : 设置CNT初值和脉冲占空比
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_SetDeviceCNT Lib "PCI8602_64" (hDevice As IntPtr, CNTVal As Integer, WidthVal As Integer) As Integer


    '函数名: PCI8602_GetDeviceCNT
    '功能  : 获取CNT的计数值和脉冲宽度值
    '输入  : handle DeviceID: 设备号
    '输出  : int *CNTVal: 计数值
            'int *WidthVal: 脉冲宽度值
    '返回值 : 
    '影响  :  NULL
    Declare Function PCI8602_GetDeviceCNT Lib "PCI8602_64" (hDevice As IntPtr, ByRef pCNTVal As Integer, ByRef pWidthVal As Integer) As Integer

    '函数名    : PCI8602_GetDevStatusCNT
    '功能      : 获取CNT的状态值
    '输入    : int DeviceID 设备号
    '输出    : bool bOverflow，bool bBufferRefresh，bool bBufferLost
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_GetDevStatusCNT Lib "PCI8602_64" (hDevice As IntPtr, ByRef bOverflow As Integer, ByRef bBufferRefresh As Integer, ByRef bBufferLost As Integer) As Integer


    '函数名    : PCI8602_ClrDevStatusCNT
    '功能      : 清除CNT状态值
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_ClrDevStatusCNT Lib "PCI8602_64" (hDevice As IntPtr, bClrOverflow As Integer, bClrBufferRefresh As Integer, bClrBufferLost As Integer) As Integer


    '函数名    : PCI8602_ReleaseDeviceCNT
    '功能      : 释放CNT的设备号
    '输入    : int DeviceID 设备号
    '输出    : 无
    '全局变量  : 无
    '返回值    : 
    '影响      : NULL
    Declare Function PCI8602_ReleaseDeviceCNT Lib "PCI8602_64" (hDevice As IntPtr) As Integer

    '/******************************************************************************/
    '标准模块,UI模块


    '函数名        : PCI8602_SetDeviceDO
    '功能          : 输出
    '输入          : 无
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_SetDeviceDO Lib "PCI8602_64" (hDevice As IntPtr, bDOSts() As Byte) As Integer

    '函数名        : PCI8602_GetDeviceDI
    '功能          : 输入
    '输入          : 无
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_GetDeviceDI Lib "PCI8602_64" (hDevice As IntPtr, bDISts() As Byte) As Integer

    '函数名        : PCI8602_RetDeviceDO
    '功能          : 回读输出
    '输入          : 无
    '输出          : 无
    '全局变量      : NULL
    '返回值        : void
    '影响          : NULL
    Declare Function PCI8602_RetDeviceDO Lib "PCI8602_64" (hDevice As IntPtr, bDOSts() As Byte) As Integer

    '函数名  : PCI8602_GetDeviceAddr
    '功能    : 获取设备的基地址
    '输入    : int DeviceID 设备号
    '输出    : int LinearAddr 线性地址
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_GetDeviceAddr Lib "PCI8602_64" (hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, RegisterID As Integer) As Integer

    '函数名  : PCI8602_GetDeviceBar
    '功能    : 获取设备的基地址
    '输入    : int DeviceID 设备号
    '输出    : int LinearAddr 线性地址
    '全局变量 : NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_GetDeviceBar Lib "PCI8602_64" (hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer

    '函数名  : PCI8602_WriteRegister
    '功能    : 写8602模块寄存器的值
    '输入    : int DeviceID 设备号
    '输出    : void
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_WriteRegisterByte Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer, Value As Byte) As Integer

    Declare Function PCI8602_WriteRegisterWord Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer, Value As Integer) As Integer

    ''' <summary>
    ''' Value is a signed Integer. To write &amp;HFFFFFFFF pass -1, which is what the literal
    ''' &amp;HFFFFFFFF already means in Visual Basic.
    ''' </summary>
    Declare Function PCI8602_WriteRegisterUInt32 Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer, Value As Integer) As Integer

    '函数名  : PCI8602_ReadRegister
    '功能    : 读8602模块寄存器的值
    '输入    : int DeviceID设备号
    '输出    : void
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL    
    Declare Function PCI8602_ReadRegisterByte Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer) As Byte

    Declare Function PCI8602_ReadRegisterWord Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer) As Integer

    ''' <summary>
    ''' The 32-bit result arrives as a signed Integer, so a register holding &amp;HFFFFFFFF reads as
    ''' -1. CUInt(value And &amp;HFFFFFFFFL) recovers 4294967295.
    ''' </summary>
    Declare Function PCI8602_ReadRegisterUInt32 Lib "PCI8602_64" (hDevice As IntPtr, LinearAddr As Integer, OffsetBytes As Integer) As Integer


    '函数名  : PCI8602_WritePort
    '功能    : 写模块端口的值
    '输入    : int DeviceID 设备号
    '输出    : void
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_WritePortByte Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer, Value As Byte) As Integer

    Declare Function PCI8602_WritePortWord Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer, Value As Integer) As Integer

    ''' <summary>
    ''' Same signed mapping as the register write: port values of &amp;H80000000 and above are
    ''' passed as negative Integers.
    ''' </summary>
    Declare Function PCI8602_WritePortUInt32 Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer, Value As Integer) As Integer

    '函数名  : PCI8602_ReadPort
    '功能    : 读模块端口的值
    '输入    : int DeviceID 设备号
    '输出    : void
    '全局变量: NULL
    '返回值  : void
    '影响    : NULL
    Declare Function PCI8602_ReadPortByte Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer) As Byte

    Declare Function PCI8602_ReadPortWord Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer) As Integer

    ''' <summary>
    ''' Port values of &amp;H80000000 or more come back negative. Mask with &amp;HFFFFFFFFL to get
    ''' the unsigned value.
    ''' </summary>
    Declare Function PCI8602_ReadPortUInt32 Lib "PCI8602_64" (hDevice As IntPtr, nPort As Integer) As Integer

    Declare Function PCI8602_CreateSystemEvent Lib "PCI8602_64" () As IntPtr

    Declare Function PCI8602_ReleaseSystemEvent Lib "PCI8602_64" (hEvent As IntPtr) As Integer

    '//参数定义
    Public Const PCI8602_modeRead As Integer = &H0
    Public Const PCI8602_modeWrite As Integer = &H1
    ''' <summary>
    ''' ReadWrite is 2, not Read Or Write (which would be 1), so these three are alternative codes
    ''' rather than bits to combine.
    ''' </summary>
    Public Const PCI8602_modeReadWrite As Integer = &H2

    ''' <summary>
    ''' &amp;H1000 and &amp;H4000 are single bits that share none with the 0 to 2 mode codes above.
    ''' </summary>
    Public Const PCI8602_modeCreate As Integer = &H1000
    Public Const PCI8602_typeText As Integer = &H4000

    '//复位模式-负脉冲 
    Public Const PCI8602_RESET_MODE_NEGATIVE As Integer = 0
    '//复位模式-置零 
    Public Const PCI8602_RESET_MODE_ZERO As Integer = 1

    '//AD参数
    Public Structure PCI8602_PARA_AD
        ''' <summary>
        ''' Fields are passed in declaration order as 16 consecutive 32-bit Integers, 64 bytes.
        ''' Reordering, inserting or widening a field shifts every later value the library reads.
        ''' </summary>
        Public ADMode As Integer
        Public FirstChannel As Integer
        Public LastChannel As Integer
        Public Frequency As Integer
        Public GroupInterval As Integer
        Public LoopsOfGroup As Integer
        ''' <summary>
        ''' Takes a PCI8602_GAINS_ code, 0 to 3.
        ''' </summary>
        Public Gains As Integer         '//模拟部分;//增益，四个档;
        ''' <summary>
        ''' Takes a PCI8602_INPUT_ code, 0 to 4, not a millivolt value.
        ''' </summary>
        Public InputRange As Integer        '//模拟部分;//输入范围
        Public TriggerMode As Integer       '//软件触发模式，后触发
        Public TriggerSource As Integer     '//触发源模拟触发
        Public TriggerType As Integer       '//触发方式 边沿触发
        Public TriggerDir As Integer            '//触发方向 正负触发
        Public TrigWindow As Integer
        ''' <summary>
        ''' Takes PCI8602_CLOCKSRC_IN or PCI8602_CLOCKSRC_OUT.
        ''' </summary>
        Public ClockSource As Integer
        Public bClockOutput As Integer
        Public GroundingMode As Integer
    End Structure

    ''' <summary>
    ''' Five 32-bit flags, 20 bytes, in this order. Test each against zero rather than True, which
    ''' converts to -1.
    ''' </summary>
    Public Structure PCI8602_STATUS_AD
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bDynamic_Overflow As Integer
        Public bStatic_Overflow As Integer
        Public bTriggerFlag As Integer
    End Structure


    ''' <summary>
    ''' Layout is sequential: iCurSegmentID, then 64 segment flags, then bBufferOverflow, 66
    ''' Integers or 264 bytes in all. The flag count has to stay equal to PCI8602_MAX_SEGMENT_COUNT,
    ''' and no field may be moved or retyped.
    ''' </summary>
    Public Structure PCI8602_STATUS_DMA
        Public iCurSegmentID As Integer
        ''' <summary>
        ''' bSegmentSts0 to bSegmentSts63 cover segment numbers 0 to 63. Test each flag as nonzero:
        ''' a stored 1 compared with True is False, because True widens to -1.
        ''' </summary>
        Public bSegmentSts0 As Integer
        Public bSegmentSts1 As Integer
        Public bSegmentSts2 As Integer
        Public bSegmentSts3 As Integer
        Public bSegmentSts4 As Integer
        Public bSegmentSts5 As Integer
        Public bSegmentSts6 As Integer
        Public bSegmentSts7 As Integer
        Public bSegmentSts8 As Integer
        Public bSegmentSts9 As Integer
        Public bSegmentSts10 As Integer
        Public bSegmentSts11 As Integer
        Public bSegmentSts12 As Integer
        Public bSegmentSts13 As Integer
        Public bSegmentSts14 As Integer
        Public bSegmentSts15 As Integer
        Public bSegmentSts16 As Integer
        Public bSegmentSts17 As Integer
        Public bSegmentSts18 As Integer
        Public bSegmentSts19 As Integer

        Public bSegmentSts20 As Integer
        Public bSegmentSts21 As Integer
        Public bSegmentSts22 As Integer
        Public bSegmentSts23 As Integer
        Public bSegmentSts24 As Integer
        Public bSegmentSts25 As Integer
        Public bSegmentSts26 As Integer
        Public bSegmentSts27 As Integer
        Public bSegmentSts28 As Integer
        Public bSegmentSts29 As Integer
        Public bSegmentSts30 As Integer
        Public bSegmentSts31 As Integer
        Public bSegmentSts32 As Integer
        Public bSegmentSts33 As Integer
        Public bSegmentSts34 As Integer
        Public bSegmentSts35 As Integer
        Public bSegmentSts36 As Integer
        Public bSegmentSts37 As Integer
        Public bSegmentSts38 As Integer
        Public bSegmentSts39 As Integer
        Public bSegmentSts40 As Integer
        Public bSegmentSts41 As Integer
        Public bSegmentSts42 As Integer
        Public bSegmentSts43 As Integer
        Public bSegmentSts44 As Integer
        Public bSegmentSts45 As Integer
        Public bSegmentSts46 As Integer
        Public bSegmentSts47 As Integer

        Public bSegmentSts48 As Integer
        Public bSegmentSts49 As Integer
        Public bSegmentSts50 As Integer
        Public bSegmentSts51 As Integer
        Public bSegmentSts52 As Integer
        Public bSegmentSts53 As Integer
        Public bSegmentSts54 As Integer
        Public bSegmentSts55 As Integer
        Public bSegmentSts56 As Integer
        Public bSegmentSts57 As Integer
        Public bSegmentSts58 As Integer
        Public bSegmentSts59 As Integer
        Public bSegmentSts60 As Integer
        Public bSegmentSts61 As Integer
        Public bSegmentSts62 As Integer
        Public bSegmentSts63 As Integer
        Public bBufferOverflow As Integer
    End Structure

    '//CNT操作 
    Public Structure PCI8602_PARA_CNT
        ''' <summary>
        ''' Takes PCI8602_FUNCMODE_COUNTER or PCI8602_FUNCMODE_TIMER.
        ''' </summary>
        Public FunctionMode As Integer
        ''' <summary>
        ''' Takes PCI8602_CLOCKSRC_LOCAL_CLK or PCI8602_CLOCKSRC_CLOCK_IN, not the AD clock
        ''' constants.
        ''' </summary>
        Public ClockSource As Integer
        Public GateMode As Integer
        Public bEnableBuffer As Integer
        Public OutputDir As Integer
        Public bCoutinue As Integer
        Public OutputType As Integer
    End Structure
End Module
End Namespace
