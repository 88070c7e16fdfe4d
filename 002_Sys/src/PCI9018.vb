Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' Every entry point binds to PCI9018_64 only on first call, so a missing or wrong-bitness library
''' fails at that call, not at startup. Device calls take the IntPtr returned by
''' PCI9018_CreateDevice, which must be passed to PCI9018_ReleaseDevice once finished.
''' </summary>
Module PCI9018
    '---------------------------------------------------------------------
    ' 多功能卡数据采集系统 PCI9018 函数库 for  V1.00
    ' PCI卡 DATA FOR WINDOWS 2000.XP


    ' PCI9018_API.H

    ' Describe : the API header
    '---------------------------------------------------------------------

    ' 以下定义被VB调用的，用dllexport导出结构.


    '---------------------------------------------------------------------'
    ' 常数定义 - 被 PCI9018 函数用
    '---------------------------------------------------------------------
    ' Constant definitions
    ' PCI9018 function used constants.

    '---------------------------------------------------------------------


    '**********************************************
    ' as AD channel gains.
    Public Const PCI9018_GAINS_1MULT As Integer = &H0
    ''' <summary>
    ''' These are 2-bit codes for the Gains fields, not multipliers. Gain 8 is code 3, so writing 8
    ''' is out of range.
    ''' </summary>
    Public Const PCI9018_GAINS_2MULT As Integer = &H1
    Public Const PCI9018_GAINS_4MULT As Integer = &H2
    Public Const PCI9018_GAINS_8MULT As Integer = &H3

    '**********************************************
    ' as AD Trigger mode.
    Public Const PCI9018_TRIGMODE_MIDL As Integer = &H0 ' 中触发
    ''' <summary>
    ''' Values for TriggerMode, numbered 0 to 3.
    ''' </summary>
    Public Const PCI9018_TRIGMODE_POST As Integer = &H1 ' 后触发
    Public Const PCI9018_TRIGMODE_PRE As Integer = &H2 ' 预触发
    Public Const PCI9018_TRIGMODE_DELAY As Integer = &H3 ' 滞后延时触发
    ' as AD Trigger source.
    Public Const PCI9018_TRIGMODE_SOFT As Integer = &H0 ' 软件启动
    ' AD external trigger source
    Public Const PCI9018_TRIGSRC_DTR As Integer = &H1 ' 数字量触发
    ''' <summary>
    ''' Trigger sources are 0 (PCI9018_TRIGMODE_SOFT), 1 and 2. The software source is 0, the same
    ''' as PCI9018_TRIGMODE_MIDL, so mixing up TriggerSource and TriggerMode values compiles
    ''' silently.
    ''' </summary>
    Public Const PCI9018_TRIGSRC_ATR As Integer = &H2 ' 模拟量触发
    ''' <summary>
    ''' Values for TriggerDir, which are separate from the source and mode codes.
    ''' </summary>
    Public Const PCI9018_TRIGDIR_NEGATIVE As Integer = 0 ' 负边沿触发
    Public Const PCI9018_TRIGDIR_POSITIVE As Integer = 1 ' 正边沿触发
    Public Const PCI9018_TRIGDIR_NEGAT_POSIT As Integer = 2 ' 双边沿均可触发

    '**********************************************
    ' as AD clock source.
    Public Const PCI9018_CLOCKSRC_IN As Integer = 0 ' 内时钟源
    ''' <summary>
    ''' Values for ClockSource.
    ''' </summary>
    Public Const PCI9018_CLOCKSRC_OUT As Integer = 1 ' 外时钟源


    '---------------------------------------------------------------------
    ' 输入参数结构定义
    ' The following structures are used as io parameters
    '---------------------------------------------------------------------
    Public Structure PCI9018_PARA_AD
        ''' <summary>
        ''' Passed ByRef to the native library, which reads it by position, so field order, count
        ''' and the 32-bit Integer width must match the native layout. Example: Frequency 100000
        ''' with four scanned channels gives each channel 25000.
        ''' </summary>
        Dim Frequency As Integer
        '采样频率。单通道的采样频率为Frequency，如果选了多个通道进行扫描，则相邻通道采样频率为Frequency/通道数.
        '排列顺序Gains与多路选通开关接线有关,例按顺序5、2、4、7接线，则Gains先设5，然后2、4、7
        '采样通道增益
        Dim Gains0 As Integer
        ''' <summary>
        ''' Kept as sixteen separate fields rather than an array. A VB array field would marshal as
        ''' a reference unless declared with a fixed size, which would shift every later field.
        ''' </summary>
        Dim Gains1 As Integer
        Dim Gains2 As Integer
        Dim Gains3 As Integer
        Dim Gains4 As Integer
        Dim Gains5 As Integer
        Dim Gains6 As Integer
        Dim Gains7 As Integer
        Dim Gains8 As Integer
        Dim Gains9 As Integer
        Dim Gains10 As Integer
        Dim Gains11 As Integer
        Dim Gains12 As Integer
        Dim Gains13 As Integer
        Dim Gains14 As Integer
        Dim Gains15 As Integer
        Dim M_Length As Integer 'Pre或后触发需要设置触发前后的数据量,通过缓冲实现
        Dim N_Length As Integer
        Dim TriggerMode As Integer ' 触发数据方式
        Dim TriggerSource As Integer ' 触发源
        Dim TriggerDir As Integer ' 触发方向
        ''' <summary>
        ''' Keep this field even if it is ignored, because removing it moves TrigLevelVolt,
        ''' ClockSource and bClockOutput to the wrong offsets.
        ''' </summary>
        Dim bAvailableTrig As Integer ' 将会取消，触发模式内部根据TriggerMode识别
        Dim TrigLevelVolt As Integer ' 触发器模拟量触发电平
        Dim ClockSource As Integer '时钟源选择
        ''' <summary>
        ''' Kept for layout only. It is last, but dropping it still shrinks the structure the native
        ''' side writes into.
        ''' </summary>
        Dim bClockOutput As Integer ' 将要取消，由ClockSource唯一识别，而不使用卡上的CFG跳线
    End Structure

    '---------------------------------------------------------------------
    ' 返回数据结构
    ' The following structures are used as io parameters
    '---------------------------------------------------------------------
    Public Structure PCI9018_STATUS_AD
        ''' <summary>
        ''' Filled by PCI9018_GetDevStatusAD through ByRef, so the same layout rule as
        ''' PCI9018_PARA_AD applies. Field names stand as declared.
        ''' </summary>
        Dim bADEanble As Integer ' AD通道是否已经允许，请勿使用
        Dim bTrigger As Integer ' AD通道是否发生触发，出现后触发时使用，用于检查是否发生后触发
        Dim bComplete As Integer ' 采集是否完成，Pre和Post可以用，中触发是否完全触发完成
        Dim bAheadTrig As Integer ' N＞0后触发，N<0预触发
        Dim lEndAddr As Integer ' 采样终止地址
    End Structure

    '---------------------------------------------------------------------
    ' DllFuncts
    '---------------------------------------------------------------------
    '---------------------------------------------------------------------
    ' 基本函数
    ' Basical functions
    '---------------------------------------------------------------------
    ' 创建设备对象,  成功时返回值为对象指针。
    Public Declare Function PCI9018_CreateDevice Lib "PCI9018_64" (ByVal DeviceID As Integer) As IntPtr

    '获取设备数量
    Public Declare Function PCI9018_GetDeviceCount Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Integer

    '选择设备
    Public Declare Function PCI9018_ListDeviceDlg Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean

    ' 释放设备对象,  成功时返回值为1。
    Public Declare Function PCI9018_ReleaseDevice Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean

    ' 获取SDRAM的大小(byte)
    Public Declare Function PCI9018_GetSDRAMSize Lib "PCI9018_64" (ByVal hDevice As IntPtr) As UInteger

    ' 设备校准，成功时返回。
    Public Declare Function PCI9018_ADCalibration Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean


    '---------------------------------------------------------------------
    ' 子功能函数
    ' Subs functions
    '---------------------------------------------------------------------
    ' 初始化AD, 将各个参数写入到设备，
    ' 开始采集数据。
    Public Declare Function PCI9018_InitDeviceAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean

    ' 开始AD, 开始采样数据
    Public Declare Function PCI9018_StartDeviceAD Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean

    '设置AD触发指令
    Public Declare Function PCI9018_SetDeviceTrigAD Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean
    '获取AD设备状态,
    Public Declare Function PCI9018_GetDevStatusAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI9018_STATUS_AD) As Boolean
    '读取缓冲区AD数据 AD数据存取缓冲区, nReadSizeWords 要读取的点数, nRetSizeWords 返回读取到的点数
    Public Declare Function PCI9018_ReadDeviceAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UShort, ByVal nReadSizeWords As UInteger, ByVal ulStartAddr As UInteger, ByRef nRetSizeWords As Integer) As Boolean

    '停止AD,
    Public Declare Function PCI9018_StopDeviceAD Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean
    '释放AD.
    Public Declare Function PCI9018_ReleaseDeviceAD Lib "PCI9018_64" (ByVal hDevice As IntPtr) As Boolean

    ' 保存AD参数
    Public Declare Function PCI9018_SaveParaAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean

    ' 加载保存的AD参数
    Public Declare Function PCI9018_LoadParaAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean

    Public Declare Function PCI9018_ResetParaAD Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean

    ' 获取   PCI设备基址
    Public Declare Function PCI9018_GetDeviceBar Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As IntPtr) As Boolean

    '--------------------------------------------------------------------
    ' 获取设备版本信息
    Public Declare Function PCI9018_GetDevVersion Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean


    '---------------------------------------------------------------------
    ' + 寄存器操纵函数,  用户可以直接调用这些函数来操纵设备的寄存器
    ' Register operation functions, user can use these functions to
    ' access devices register directly.
    '---------------------------------------------------------------------
    ' 向设备写寄存器
    Public Declare Function PCI9018_WriteRegisterByte Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' The three widths differ only in the type of Value. pbLinearAddr is passed ByVal, so the
    ''' native side receives the base address value itself.
    ''' </summary>
    Public Declare Function PCI9018_WriteRegisterWord Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI9018_WriteRegisterULong Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    ' 从设备读取寄存器
    Public Declare Function PCI9018_ReadRegisterByte Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte
    ''' <summary>
    ''' Unlike the write functions, these return the value itself and no success flag.
    ''' </summary>
    Public Declare Function PCI9018_ReadRegisterWord Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UShort
    Public Declare Function PCI9018_ReadRegisterULong Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger

    ' 向设备写I/O
    Public Declare Function PCI9018_WritePortByte Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' Port writes follow the same pattern as the register writes, with pbPort passed ByVal.
    ''' </summary>
    Public Declare Function PCI9018_WritePortWord Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI9018_WritePortULong Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean

    ' 从设备读取I/O
    Public Declare Function PCI9018_ReadPortByte Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As Byte
    Public Declare Function PCI9018_ReadPortWord Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UShort
    Public Declare Function PCI9018_ReadPortULong Lib "PCI9018_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UInteger

    '---------------------------------------------------------------------
    ' + Event functions
    '---------------------------------------------------------------------
    ' 创建一个Windows事件对象, 成功时返回事件对象的句柄
    Public Declare Function PCI9018_CreateSystemEvent Lib "PCI9018_64" () As IntPtr
    ''' <summary>
    ''' Takes only a handle returned by PCI9018_CreateSystemEvent, and each such handle is released
    ''' once.
    ''' </summary>
    Public Declare Function PCI9018_ReleaseSystemEvent Lib "PCI9018_64" (ByVal hEvent As IntPtr) As Boolean
End Module
End Namespace
