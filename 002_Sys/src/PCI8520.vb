Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' Constants and structures for the PCI8532_64 driver calls below. The structures are passed ByRef,
''' so their field order and sizes are the bytes the driver reads and writes. The DMA members exist
''' only while INCLUDE_DMA_DEMO is nonzero, and the driver calls only while ENABLE_DATAQDRV_EXAMPLE
''' is nonzero; turning a flag off makes every caller of those members fail to compile.
''' </summary>
Module PCI8520
    '****************************************************************************************
    '* 文件描述：盘古PCI-8530数据采集卡支持的函数、参数及宏定义
    '*
    '*	<OS Supported>
    '*	Win2000、WinXP、Win2003，Win7
    '*
    '*	<Project>
    '*	PCI-8530 device
    '****************************************************************************************/

#Const ENABLE_DATAQDRV_EXAMPLE = 1 '开启PCI8530数据范例

#Const INCLUDE_DMA_DEMO = 1            '开启DMA函数


#If INCLUDE_DMA_DEMO Then
    '定义PCI8530 采集数据缓冲块的大小
    '****************************************************************************************
    '* 功能描述：定义存储AD数据缓冲区的大小，只有开启DMA支持才有效
    '****************************************************************************************/
    Public Const MAX_SEGMENT_COUNT As Integer = 128
#End If

    '定义PCI8530 模拟量输入范围
    '************************************************/
    Public Const PCI8532_INPUT_N1000_P1000mV As Integer = 0    '-1V~+1V
    ''' <summary>
    ''' All of these constant groups are plain Integers that reuse 0, 1, 2 and so on, so nothing
    ''' stops a value from the wrong group being stored in a field. For example, PCI8532_COUPLING_DC
    ''' and this range constant are both 1.
    ''' </summary>
    Public Const PCI8532_INPUT_N5000_P5000mV As Integer = 1    '-5V~+5V

    '定义PCI8530 模拟量输入测量方式
    '************************************************/
    Public Const PCI8532_COUPLING_AC As Integer = 0       '交流测量
    ''' <summary>
    ''' Goes into CouplingType. A zeroed structure selects AC.
    ''' </summary>
    Public Const PCI8532_COUPLING_DC As Integer = 1       '直流测量

    '定义PCI8530 模拟量输入触发模式
    '************************************************/
    Public Const PCI8532_TRIGMODE_MIDL As Integer = 0       '中间触发
    ''' <summary>
    ''' TriggerMode takes one of these four values. MIDL is 0, so it is what a newly declared
    ''' structure selects.
    ''' </summary>
    Public Const PCI8532_TRIGMODE_POST As Integer = 1       '滞后触发
    Public Const PCI8532_TRIGMODE_PRE As Integer = 2        '提前触发
    Public Const PCI8532_TRIGMODE_DELAY As Integer = 3      '延迟触发函数

    ''' <summary>
    ''' ATRTriggerChannel takes 0 to 3, the same four channels as the bChannelArray and InputRange
    ''' fields.
    ''' </summary>
    Public Const PCI8532_ATRTRIG_CH0 As Integer = 0       'ATR 触发通道0
    Public Const PCI8532_ATRTRIG_CH1 As Integer = 1       'ATR 触发通道1
    Public Const PCI8532_ATRTRIG_CH2 As Integer = 2       'ATR 触发通道2
    Public Const PCI8532_ATRTRIG_CH3 As Integer = 3       'ATR 触发通道3
    '定义PCI8530 模拟量输入触发采用,PCI8530中不支持软件触发
    '************************************************/
    Public Const PCI8532_TRIGMODE_SOFT As Integer = 0        '软件触发
    ''' <summary>
    ''' The TRIGSRC values start at 1. A zero in TriggerSource is PCI8532_TRIGMODE_SOFT above, which
    ''' the comment there says this card does not accept, and a newly declared structure holds that
    ''' zero.
    ''' </summary>
    Public Const PCI8532_TRIGSRC_DTR As Integer = 1          'Pin-16 输入触发 DTR
    Public Const PCI8532_TRIGSRC_ATR As Integer = 2          'Pin-15 输入/输出 ATR
    Public Const PCI8532_TRIGSRC_TRIGGER As Integer = 3      'Pin-10 输入/输出 TRIGGER

    ''' <summary>
    ''' TriggerDir takes one of these three values. NEGATIVE is 0, so it is what an unset field
    ''' selects.
    ''' </summary>
    Public Const PCI8532_TRIGDIR_NEGATIVE As Integer = 0    '负电平触发
    Public Const PCI8532_TRIGDIR_POSITIVE As Integer = 1    '正电平触发
    Public Const PCI8532_TRIGDIR_NEGAT_POSIT As Integer = 2 '先负后正电平触发

    '定义PCI8530 模拟量输入/输出 时钟采样
    '************************************************/
    Public Const PCI8532_CLOCKSRC_IN As Integer = 0         '内部时钟，作为采样外部数字信号
    ''' <summary>
    ''' ClockSource takes these two values. IN is 0 and is what a zeroed structure selects.
    ''' </summary>
    Public Const PCI8532_CLOCKSRC_OUT As Integer = 1        '模拟量输出时钟，同步采样
    'PCI8530 输出时钟源
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER0 As Integer = 0   'TRIGGER 引脚为模拟量输出时钟
    ''' <summary>
    ''' OutClockSource takes 0 to 6. The trailing comments are all the same, so only the number
    ''' tells the sources apart.
    ''' </summary>
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER1 As Integer = 1   'TRIGGER 引脚为模拟量输出时钟
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER2 As Integer = 2   'TRIGGER 引脚为模拟量输出时钟
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER3 As Integer = 3   'TRIGGER 引脚为模拟量输出时钟
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER4 As Integer = 4   'TRIGGER 引脚为模拟量输出时钟
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER5 As Integer = 5   'TRIGGER 引脚为模拟量输出时钟
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER6 As Integer = 6   'TRIGGER 引脚为模拟量输出时钟

    '用户设置PCI8530 模拟量输入
    '************************************************/
    Structure PCI8532_PARA_AD
        ''' <summary>
        ''' Flat block of 19 Integers, 76 bytes, passed ByRef to the AD init, save, load and reset
        ''' calls. A VB Structure lays out fields in declared order, so reordering, inserting or
        ''' removing a field shifts every later offset the driver sees. Every zero maps to the first
        ''' constant of its group, so a field left unset silently picks that option rather than
        ''' failing.
        ''' </summary>
        Public bChannelArray0 As Integer        'Analog input "channel0" for 1st sample
        ''' <summary>
        ''' Separate fields instead of an array keep the four channel values inline in the
        ''' structure; an array field would not marshal as inline data without extra attributes.
        ''' Channels 0 to 3 sit at byte offsets 0 to 12.
        ''' </summary>
        Public bChannelArray1 As Integer        'Analog input "channel1" for 1st sample
        Public bChannelArray2 As Integer        'Analog input "channel2" for 1st sample
        Public bChannelArray3 As Integer        'Analog input "channel3" for 1st sample

        ''' <summary>
        ''' Takes PCI8532_INPUT_N1000_P1000mV (0, ±1 V) or PCI8532_INPUT_N5000_P5000mV (1, ±5 V).
        ''' The four range fields sit at offsets 16 to 28.
        ''' </summary>
        Public InputRange0 As Integer           'Input gains for CHANNEL-0. JP-1-xxx are defined above
        Public InputRange1 As Integer           'Input gains for CHANNEL-1. JP-1-xxx are defined above
        Public InputRange2 As Integer           'Input gains for CHANNEL-2. JP-1-xxx are defined above
        Public InputRange3 As Integer           'Input gains for CHANNEL-3. JP-1-xxx are defined above

        ''' <summary>
        ''' Offset 32. As an Integer it holds at most 2,147,483,647 Hz. Option Strict is off in this
        ''' file, so assigning a larger Long compiles and then overflows at run time.
        ''' </summary>
        Public Frequency As Integer             'Scan frequency in unit of Hz.
        ''' <summary>
        ''' Offset 36. Takes PCI8532_COUPLING_AC or PCI8532_COUPLING_DC.
        ''' </summary>
        Public CouplingType As Integer          'Reserved for current development, default connected to GND
        ''' <summary>
        ''' Offset 40.
        ''' </summary>
        Public PreTrigCNT As Integer            'Preset value for counter-0 which is doing the clock pacer generator
        ''' <summary>
        ''' Offset 44. Takes a PCI8532_TRIGMODE_MIDL, POST, PRE or DELAY value, not
        ''' PCI8532_TRIGMODE_SOFT, which belongs to the TriggerSource values.
        ''' </summary>
        Public TriggerMode As Integer           'Preset trigger mode for counter-1
        ''' <summary>
        ''' Offset 48. Takes a PCI8532_ATRTRIG_CH value.
        ''' </summary>
        Public ATRTriggerChannel As Integer     'Choose which a/d channel is selected for AutoTrigger Mode
        ''' <summary>
        ''' Offset 52. Takes a PCI8532_TRIGSRC value.
        ''' </summary>
        Public TriggerSource As Integer         'User preset triger source Trigger Pin or DTR
        ''' <summary>
        ''' Offset 56. Takes a PCI8532_TRIGDIR value.
        ''' </summary>
        Public TriggerDir As Integer            'User preset trigger direction
        ''' <summary>
        ''' Offset 60. Declared as an Integer, so only whole numbers reach the driver.
        ''' </summary>
        Public TrigLevelVolt As Integer         'User preset trig level voltage
        ''' <summary>
        ''' Offset 64. Takes a PCI8532_CLOCKSRC value.
        ''' </summary>
        Public ClockSource As Integer           'Prior to 0.3.0, not implemented, fixed connected to EXTCLK
        ''' <summary>
        ''' Offset 68. Takes a PCI8532_OUTCLOCKSRC value.
        ''' </summary>
        Public OutClockSource As Integer        'Reserved for internal clock pulse state machine
        ''' <summary>
        ''' Offset 72, the last field. The structure ends at 76 bytes.
        ''' </summary>
        Public bClockSourceDir As Integer       'Not implemented
    End Structure

    '设备状态结构，查询设备的状态
    '************************************************/
    Structure PCI8532_STATUS_AD
        ''' <summary>
        ''' Filled in by the AD status call as four Integers, 16 bytes, in this order. Test the
        ''' flags against zero rather than comparing them with a particular nonzero value.
        ''' </summary>
        Public bADEanble As Integer      'A/D process enable
        Public bTrigger As Integer       'If Settrig Successfully called and trigger occured
        Public bAheadTrig As Integer     'In Last Read FIFO has ahead trigger data
        ''' <summary>
        ''' Offset 12. As an Integer, a count above 2,147,483,647 cannot be represented here.
        ''' </summary>
        Public lADDataCount As Integer   'Data count in buffer queue
    End Structure

#If INCLUDE_DMA_DEMO Then
    ''' <summary>
    ''' Filled in by the DMA status call as 131 Integers, 524 bytes. There is no array, so code that
    ''' picks a segment by number must map that number to the matching named field itself.
    ''' </summary>
    Structure PCI8532_STATUS_DMA
        ''' <summary>
        ''' Offset 0. Only values from 0 to MAX_SEGMENT_COUNT - 1 have a matching bSegmentSts field
        ''' below.
        ''' </summary>
        Public iCurSegmentID As Integer

        ''' <summary>
        ''' One field per segment, 0 to 127, matching MAX_SEGMENT_COUNT. If either count changes,
        ''' the other must change too, or every later offset moves. Segment n sits at byte 4 + 4n,
        ''' so segment 10 is at 44.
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
        Public bSegmentSts64 As Integer
        Public bSegmentSts65 As Integer
        Public bSegmentSts66 As Integer
        Public bSegmentSts67 As Integer
        Public bSegmentSts68 As Integer
        Public bSegmentSts69 As Integer
        Public bSegmentSts70 As Integer
        Public bSegmentSts71 As Integer
        Public bSegmentSts72 As Integer
        Public bSegmentSts73 As Integer
        Public bSegmentSts74 As Integer
        Public bSegmentSts75 As Integer
        Public bSegmentSts76 As Integer
        Public bSegmentSts77 As Integer
        Public bSegmentSts78 As Integer
        Public bSegmentSts79 As Integer
        Public bSegmentSts80 As Integer
        Public bSegmentSts81 As Integer
        Public bSegmentSts82 As Integer
        Public bSegmentSts83 As Integer
        Public bSegmentSts84 As Integer
        Public bSegmentSts85 As Integer
        Public bSegmentSts86 As Integer
        Public bSegmentSts87 As Integer
        Public bSegmentSts88 As Integer
        Public bSegmentSts89 As Integer
        Public bSegmentSts90 As Integer
        Public bSegmentSts91 As Integer
        Public bSegmentSts92 As Integer
        Public bSegmentSts93 As Integer
        Public bSegmentSts94 As Integer
        Public bSegmentSts95 As Integer
        Public bSegmentSts96 As Integer
        Public bSegmentSts97 As Integer
        Public bSegmentSts98 As Integer
        Public bSegmentSts99 As Integer
        Public bSegmentSts100 As Integer
        Public bSegmentSts101 As Integer
        Public bSegmentSts102 As Integer
        Public bSegmentSts103 As Integer
        Public bSegmentSts104 As Integer
        Public bSegmentSts105 As Integer
        Public bSegmentSts106 As Integer
        Public bSegmentSts107 As Integer
        Public bSegmentSts108 As Integer
        Public bSegmentSts109 As Integer
        Public bSegmentSts110 As Integer
        Public bSegmentSts111 As Integer
        Public bSegmentSts112 As Integer
        Public bSegmentSts113 As Integer
        Public bSegmentSts114 As Integer
        Public bSegmentSts115 As Integer
        Public bSegmentSts116 As Integer
        Public bSegmentSts117 As Integer
        Public bSegmentSts118 As Integer
        Public bSegmentSts119 As Integer
        Public bSegmentSts120 As Integer
        Public bSegmentSts121 As Integer
        Public bSegmentSts122 As Integer
        Public bSegmentSts123 As Integer
        Public bSegmentSts124 As Integer
        Public bSegmentSts125 As Integer
        Public bSegmentSts126 As Integer
        ''' <summary>
        ''' Segment 127 sits at offset 512. Only with exactly 128 segment fields do the two flags
        ''' below land at 516 and 520.
        ''' </summary>
        Public bSegmentSts127 As Integer

        ''' <summary>
        ''' Test against zero, as the note below states.
        ''' </summary>
        Public bBufferOverflow As Integer         ' Buffer Overflow flag, when occured, recollect data
        '  when != 0, user must stop acquiry

        Public bComplete As Integer               ' When acquiry finished  bDMADone == True 
    End Structure
#End If

#If ENABLE_DATAQDRV_EXAMPLE Then

    '----------------------------------------------------------------------------
    '- Name: PCI8532_CreateDevice
    '- Notes: 分配一块硬件句柄
    '-          'DeviceID 设备标识号，缺省为0
    '-
    '-		
    '-
    '----------------------------------------------------------------------------

    Public Declare Function PCI8532_CreateDevice Lib "PCI8532_64" (Optional ByVal DeviceID As Integer = 0) As IntPtr

    '----------------------------------------------------------------------------
    '- Name: PCI8532_GetDeviceCount
    '- Notes: 得到当前设备的数量
    '-
    '-		
    '-
    '----------------------------------------------------------------------------
    'Check How many device integrated into system
    '************************************************/
    Public Declare Function PCI8532_GetDeviceCount Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Integer

    '----------------------------------------------------------------------------
    '- Name: GetDeviceCurrentID
    '- Notes: 在设备存在的情况下改变设备ID
    '-
    '-		
    '-
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_GetDeviceCurrentID Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ListDeviceDlg
    '- Notes: Control Dialog to manage devices
    '-
    '-
    '-
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ListDeviceDlg Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean


    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReleaseDevice
    '- Notes: 释放硬件句柄
    '-
    '-
    '-
    '----------------------------------------------------------------------------
    'should called, as application terminated
    '************************************************/
    Declare Function PCI8532_ReleaseDevice Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ADCalibration
    '- Notes: A/D校准，必须在内部信号调整A/D之前调用该函数
    '-
    '-
    '-
    '----------------------------------------------------------------------------
    'MUST be called before A/D and after CreateDevice
    '************************************************/
    Public Declare Function PCI8532_ADCalibration Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_InitDeviceAD
    '- Notes: 设置A/D工作模式，参数设置，必须在A/D开始之前
    '-
    '-
    '-
    '- 输入参数:        hDevice--硬件句柄；          pADPara--A/D参数设置
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    'Set Device Operation Mode and PreSet Some Parameters
    '************************************************/
    Public Declare Function PCI8532_InitDeviceAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_StartDeviceAD
    '- Notes: 开始AD过程
    '-
    '-
    '-
    '- 输入参数:        hDevice--硬件句柄
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '-
    'Start-Up important A/D
    '************************************************/
    Public Declare Function PCI8532_StartDeviceAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_SetDeviceTrigAD
    '- Notes: AD触发
    '-
    '-
    '-
    '- 输入参数:        hDevice--硬件句柄
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_SetDeviceTrigAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_GetDevStatusAD
    '- Notes: 查询AD状态
    '-
    '-
    '-
    '- 输入参数:         hDevice--硬件句柄       pADStatus--A/D状态结构
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    'Check Multiple Status Bits
    '************************************************/
    Public Declare Function PCI8532_GetDevStatusAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8532_STATUS_AD) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadDeviceProAD
    '- Notes: 程序采集模式读取A/D数据
    '-
    '-
    '-
    '- 输入参数:         hDevice--硬件句柄     pADBuffer--A/D缓冲区指针     nReadSizeWords--A/D缓冲区大小
    '-
    '-
    '- 输出参数:     nRetSizeWords--实际采集的数据数目  False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadDeviceProAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UShort, ByVal nReadSizeWords As UInteger, ByRef nRetSizeWords As Integer) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_StopDeviceAD
    '- Notes: 停止采集
    '-
    '-
    '-
    '- 输入参数:       hDevice--硬件句柄 
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_StopDeviceAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: ReleaseDeviceAD
    '- Notes: 结束AD，释放内存
    '-
    '-
    '-
    '- 输入参数:       hDevice--硬件句柄 
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '-
    Public Declare Function PCI8532_ReleaseDeviceAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_InitDeviceDmaAD
    '- Notes: 设置DMA工作模式，设置参数，在DMA开始之前调用
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄 hDMAEvent--DMA事件  ADBuffer--A/D存放位置 nReadSizeWords--A/D缓冲区大小 
    '-              nSegmentCount--分段数 nSegmentSizeWords--每段大小 pADPara--A/D参数设置
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    ' DMA modes
    '
    'Config Device and Set Some Parameters
    '************************************************/
    Public Declare Function PCI8532_InitDeviceDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByVal ADBuffer As IntPtr, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_StartDeviceDmaAD
    '- Notes: 开始DMA
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    'Start-Up important A/D
    '************************************************/
    Public Declare Function PCI8532_StartDeviceDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_GetDevStatusDmaAD
    '- Notes: 查询DMA状态信息
    '-
    '-
    '-
    '- 输入参数:hDevice--硬件句柄 pDMAStatus--DMA状态
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    'Need Loop Pool this Routine
    '************************************************/
    Public Declare Function PCI8532_GetDevStatusDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PCI8532_STATUS_DMA) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_SetDevStatusDmaAD
    '- Notes:当缓冲溢出，清除缓冲内容
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄  iClrBufferID--缓冲ID
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_SetDevStatusDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_StopDeviceDmaAD
    '- Notes: 结束DMA传输
    '-
    '-
    '-
    '- 输入参数:hDevice--硬件句柄 
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    'Stop or Reset Device Action
    '************************************************/
    Public Declare Function PCI8532_StopDeviceDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReleaseDeviceDmaAD
    '- Notes: 释放DMA内存
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄
    '-
    '- 输出参数：          False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '
    Public Declare Function PCI8532_ReleaseDeviceDmaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_SaveParaAD
    '- Notes: 保存A/D参数设置
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄  pADPara--A/D参数设置
    '-
    '- 输出参数：           False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '
    Public Declare Function PCI8532_SaveParaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8532_PARA_AD) As Boolean
    '----------------------------------------------------------------------------
    '- Name:  PCI8532_LoadParaAD
    '- Notes: 载入A/D参数设置，使用用户设置要在调用SaveParaAD之后
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄  pADPara--A/D参数设置
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '
    Public Declare Function PCI8532_LoadParaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8532_PARA_AD) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ResetParaAD
    '- Notes: 恢复A/D默认设置
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄; pADPara--A/D参数设置
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '-
    Public Declare Function PCI8532_ResetParaAD Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8532_PARA_AD) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_GetDeviceBar
    '- Notes:   Copy Bar Port Addresses to applicaiton layer
    '-
    '-
    '-
    '- 输入参数:  hDevice--硬件句柄    pbPCIBar--地址指针
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------

    Public Declare Function PCI8532_GetDeviceBar Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As IntPtr) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_GetDevVersion
    '- Notes: 得到版本
    '-
    '-
    '-
    '- 输入参数: hDevice--硬件句柄   pulFmwVersion--固件版本    pulDriverVersion--驱动版本
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    '-
    Public Declare Function PCI8532_GetDevVersion Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_WriteRegisterByte
    '- Notes: 向PCI寄存器写入半字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄     pbLinearAddr--写入地址    OffsetBytes--偏移   Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WriteRegisterByte Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_WriteRegisterWord
    '- Notes: 向PCI寄存器写入一个字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄  pbLinearAddr--写入地址  OffsetBytes--偏移   Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WriteRegisterWord Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_WriteRegisterULong
    '- Notes: 向PCI寄存器写入一个字
    '-          非必要勿动
    '-
    '-
    '    MM_TARGET
    '- 输入参数: hDevice--硬件句柄  pbLinearAddr--写入地址  OffsetBytes--偏移   Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WriteRegisterULong Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadRegisterByte
    '- Notes: 读取PCI寄存器一个半字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄   pbLinearAddr--地址  OffsetBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadRegisterByte Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadRegisterWord
    '- Notes: 读取PCI寄存器一个字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄   pbLinearAddr--地址  OffsetBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadRegisterWord Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UShort
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadRegisterULong
    '- Notes: 读取PCI寄存器一个字
    '-          非必要勿动
    '-
    '-
   '- 输入参数: hDevice--硬件句柄   pbLinearAddr--地址  OffsetBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadRegisterULong Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger
    '----------------------------------------------------------------------------
    '- Name: PCI8532_WritePortByte
    '- Notes: 向PCI端口写入一个半字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WritePortByte Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_WritePortWord
    '- Notes: 向PCI端口写入一个字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数: hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WritePortWord Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean

    '----------------------------------------------------------------------------
    '- Name: PCI8532_WritePortULong
    '- Notes: 向PCI端口写入字
    '-          非必要勿动
    '-
    '-
   '- 输入参数: hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 Value--值
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_WritePortULong Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadPortByte
    '- Notes: 读取PCI端口半字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数:       hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadPortByte Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As Byte
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadPortWord
    '- Notes: 读取PCI端口一个字节
    '-          非必要勿动
    '-
    '-
    '- 输入参数:       hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadPortWord Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UShort
    '----------------------------------------------------------------------------
    '- Name: PCI8532_ReadPortULong
    '- Notes: 读取PCI端口一个字
    '-          非必要勿动
    '-
    '-
     '- 输入参数:       hDevice--硬件句柄   pbPort--端口  offserBytes--偏移 
    '-
    '- 输出参数：             False---失败；         True--成功。
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_ReadPortULong Lib "PCI8532_64" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UInteger
    '----------------------------------------------------------------------------
    '- Name: PCI8532_CreateSystemEvent
    '- Notes: 创建事件
    '-
    '-
    '-
    '-
    '- 输出参数：             事件句柄
    '----------------------------------------------------------------------------
    Public Declare Function PCI8532_CreateSystemEvent Lib "PCI8532_64" () As IntPtr
    '----------------------------------------------------------------------------
    '- Name:  PCI8532_ReleaseSystemEvent
    '- Notes: 释放事件
    '-
    '-
   '- 输入参数:     hEvent--事件句柄
    '-
    '----------------------------------------------------------------------------
    '
    Declare Function PCI8532_ReleaseSystemEvent Lib "PCI8532_64" (ByVal hEvent As IntPtr) As Integer

#End If
End Module
End Namespace
