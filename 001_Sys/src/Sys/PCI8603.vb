' Declares the constant codes, fixed-layout structures and native entry points of the PCI8603_32
' library, covering analog input, segmented analog output, digital I/O, register and port access,
' and a few system helpers. None of the routines has a body here: every call goes straight into
' the native library, and any device state lives there rather than in this module. A handle
' returned by PCI8603_CreateDevice or PCI8603_CreateDeviceEx is the hDevice argument of the later
' device calls and is given back with PCI8603_ReleaseDevice. The structures travel ByRef, so the
' native side reads and can overwrite them in place.
Namespace Sys
''' <summary>
''' A VB Module makes every member shared and promotes it to the enclosing Sys namespace, so code
''' inside Sys can call these functions and read these constants without qualifying them.
''' </summary>
Module PCI8603

#Region "2. 宏定义"

    'AD触发模式
    Public Const PCI8603_ADMODE_SEQUENCE As Integer = &H0 '顺序采样模式
    ''' <summary>
    ''' Group mode is the mode the structure's GroupInterval and LoopsOfGroup fields are documented
    ''' for; sequence mode is code 0.
    ''' </summary>
    Public Const PCI8603_ADMODE_GROUP    As Integer = &H1 '组采样模式

    '输入信号范围
    Public Const PCI8603_INPUT_N10000_P10000mV As Integer = &H0 '正负10000mV
    Public Const PCI8603_INPUT_N5000_P5000mV  As Integer = &H1 '正负5000mV
    Public Const PCI8603_INPUT_N2500_P2500mV  As Integer = &H2 '正负2500mV
    ''' <summary>
    ''' Unlike codes 0 to 2, which are centred on zero, this range is unipolar, so its 10000 mV span
    ''' starts at 0 V.
    ''' </summary>
    Public Const PCI8603_INPUT_0_P10000mV     As Integer = &H3 '正0-10000mV

    '训号增益定义
    Public Const PCI8603_GAINS_1MULT    As Integer = &H0  '1倍增益,即1V AD输出1000
    ''' <summary>
    ''' Gain codes are indices, not multipliers: the multiplier doubles with each step, so code 2
    ''' selects 4x and code 3 selects 8x; store the code, not the factor, in PCI8603_PARA_AD.Gains.
    ''' </summary>
    Public Const PCI8603_GAINS_2MULT    As Integer = &H1  '2倍增益,即500mV AD输出1000
    Public Const PCI8603_GAINS_4MULT    As Integer = &H2  '4倍增益,即500mV AD输出1000
    Public Const PCI8603_GAINS_8MULT    As Integer = &H3  '8倍增益,即500mV AD输出1000

    'AD触发模式
    Public Const PCI8603_TRIGMODE_SOFT      As Integer = &H0  '软件触发模式
    ''' <summary>
    ''' These two AD trigger-mode codes are a separate set from the DA trigger-mode codes further
    ''' down, even though PCI8603_TRIGMODE_SOFT and PCI8603_TRIGMODE_SINGLE both equal 0.
    ''' </summary>
    Public Const PCI8603_TRIGMODE_POST      As Integer = &H1  '门控触发

    'AD触发源
    Public Const PCI8603_TRIGSRC_DTR_AD  As Integer = &H0  '开关量(DTR)触发AD
    ''' <summary>
    ''' AD and DA source codes differ: ATR is 1 on both sides, but the switch-level DTR source is 0
    ''' here and 2 for DA, where 0 means software trigger; passing a DA constant into the AD
    ''' structure picks a different source.
    ''' </summary>
    Public Const PCI8603_TRIGSRC_ATR_AD   As Integer = &H1  '模拟量(ATR)触发AD

    'AD触发类型
    Public Const PCI8603_TRIGTYPE_EDGE  As Integer = &H0   '上升沿或者下降沿触发
    Public Const PCI8603_TRIGTYPE_PULSE   As Integer = &H1  '正向或者反向脉冲触发

    'AD时钟输出
    Public Const PCI8603_CLOCKOUT_DISABLE As Integer = &H0  '时钟禁止
    Public Const PCI8603_CLOCKOUT_ENABLE   As Integer = &H1  '时钟输出

    '接地方式
    Public Const PCI8603_GNDMODE_SE As Integer = &H0 'SE单端接地
    Public Const PCI8603_GNDMODE_DI As Integer = &H1 'DI差分接地

    'DA_参数定义
    'DA输出段数
    Public Const PCI8603_MAX_SEGMENT_COUNT As Integer = 64

    'DA输出范围
    Public Const PCI8603_OUTPUT_0_P5000mV As Integer = &H0   '0-5000mV
    ''' <summary>
    ''' Output range codes follow a different order from the input range codes: code 0 means ±10000
    ''' mV on the input side but 0–5000 mV here, so use the PCI8603_OUTPUT_ names for
    ''' PCI8603_PARA_DA.OutputRange.
    ''' </summary>
    Public Const PCI8603_OUTPUT_0_P10000mV    As Integer = &H1    '0-10000mV
    Public Const PCI8603_OUTPUT_N10000_P10000mV   As Integer = &H2    '-10000--10000mV
    Public Const PCI8603_OUTPUT_N5000_P5000mV   As Integer = &H3   '-5000-5000mV

    'DA触发模式
    Public Const PCI8603_TRIGMODE_SINGLE   As Integer = &H0    ' 单词触发
    Public Const PCI8603_TRIGMODE_CONTINUOUS   As Integer = &H1   '连续触发
    Public Const PCI8603_TRIGMODE_STEPED   As Integer = &H2   '步进触发
    ''' <summary>
    ''' Burst is the highest DA trigger-mode code; the four codes 0 to 3 are the values
    ''' PCI8603_PARA_DA.TriggerMode accepts according to its comments.
    ''' </summary>
    Public Const PCI8603_TRIGMODE_BURST   As Integer = &H3    '猝发模式触发

    'DA触发源
    Public Const PCI8603_TRIGSRC_SOFT_DA   As Integer = &H0   '软件触发
    Public Const PCI8603_TRIGSRC_ATR_DA   As Integer = &H1  '模拟量触发DA
    ''' <summary>
    ''' With 0 taken by the software trigger, the DA side shifts DTR to 2; compare
    ''' PCI8603_TRIGSRC_DTR_AD, which is 0.
    ''' </summary>
    Public Const PCI8603_TRIGSRC_DTR_DA  As Integer = &H2    '开关量触发DA

    'DA触发方向
    Public Const PCI8603_TRIGDIR_NEGATIVE  As Integer = &H0   '反向脉冲/下降沿触发
    ''' <summary>
    ''' These three direction codes are the only direction constants in the module; the TriggerDir
    ''' field of PCI8603_PARA_AD documents the same 0/1/2 meanings, so they serve the AD structure
    ''' as well.
    ''' </summary>
    Public Const PCI8603_TRIGDIR_POSITIVE  As Integer = &H1    '正向脉冲/上升沿触发
    Public Const PCI8603_TRIGDIR_POSIT_NEGAT  As Integer = &H2 '正负向脉冲/上升沿和下降沿触发

    'DA时钟源
    Public Const PCI8603_CLOCKSRC_IN   As Integer = &H0   '内部时钟
    ''' <summary>
    ''' Code 0 here is the internal clock.
    ''' </summary>
    Public Const PCI8603_CLOCKSRC_OUT    As Integer = &H1    '外部时钟

    '段头长度
    Public Const PCI8603_SEGMENT_HEADER_SIZE As Integer = 12

    '文件访问模式定义
    Public Const PCI8603_modeRead  As Integer = &H0
    ''' <summary>
    ''' The read, write and read-write access codes are plain values 0 to 2 rather than separate
    ''' bits, so only one of them is chosen at a time.
    ''' </summary>
    Public Const PCI8603_modeWrite  As Integer = &H1
    Public Const PCI8603_modeReadWrite  As Integer = &H2
    ''' <summary>
    ''' Create and text are single high bits that do not overlap the access codes, so they are
    ''' combined with Or: PCI8603_modeWrite Or PCI8603_modeCreate gives &amp;H1001, and adding
    ''' PCI8603_typeText gives &amp;H5001.
    ''' </summary>
    Public Const PCI8603_modeCreate  As Integer = &H1000 'Create with truncation

    '文件访问类型定义
    Public Const PCI8603_typeText  As Integer = &H4000 'file mode is text (translated)

    'RAM区域定义
    Public Const PCI8603_REG_RAM_CPLD  As Integer = &H0
    Public Const PCI8603_REG_RAM_ADBUFFER  As Integer = &H1
    Public Const PCI8603_REG_RAM_DA0BUFFER  As Integer = &H2
    Public Const PCI8603_REG_RAM_DA1BUFFER  As Integer = &H3

#End Region

#Region "3. 结构体定义"
    ''' <summary>
    ''' Passed ByRef to InitDeviceAD and to the Save, Load and Reset parameter routines, so the
    ''' native side can both read and overwrite it. All 16 fields are 4-byte Integers laid out in
    ''' declaration order, which makes 64 bytes; reordering, adding or retyping a field changes what
    ''' the native routine sees.
    ''' </summary>
    Public Structure PCI8603_PARA_AD
        ''' <summary>
        ''' Holds a PCI8603_ADMODE_ code; the other fields take codes from the matching constant
        ''' groups above, not raw physical values.
        ''' </summary>
        Public ADMode  As Integer '0:顺序采样  1:组采样
        ' 0:  "CH0"/CH0-CH1/CH0-CH2/CH0-CH3/CH0-CH4/CH0-CH5/CH0-CH6/CH0-CH7
        ' 1:　"CH0-CH0"/CH0-CH1/CH0-CH2/CH0-CH3/CH1-CH0/CH1-CH1/CH1-CH2/CH1-CH3
        ' 2:　"CH0-CH3"/CH0-CH2/CH0-CH1/CH0-CH0/CH1-CH3/CH1-CH2/CH1-CH1/CH1-CH0
        Public FirstChannel As Integer '0-7
        Public LastChannel As Integer  '0-7

        '采样频率,单位Hz
        Public Frequency As Integer '1-1000K ,OtherModel:1-20000

        'CrossModel定义，采样切换通道时间间隔，单位us
        Public GroupInterval  As Integer

        '组采样模式定义，组内采样次数
        Public LoopsOfGroup As Integer '1-100 一般取2个点以上，取其均值
        '0: 1倍增益
        '1: 2倍增益
        '2: 4倍增益
        '3: 8倍增益
        Public Gains As Integer
        '输入信号范围
        '0: -10000mV<-->10000mV   '屏蔽，为了前移，直流耦合模式可测Max=20v
        '1: -5000mV<-->5000mV    '缺省
        '2: -2500mV<-->2500mV
        '3: 0V <--> 10V          '5V
        Public InputRange As Integer
        ''AD触发模式
        '0:SoftTrigMode 软件触发模式
        '1:PostTrigMode 门控触发
        Public TriggerMode  As Integer
        'AD触发源
        '0:DtrTrigger开关量(DTR)触发AD
        '1:AtrTrigger模拟量(ATR)触发AD
        Public TriggerSource  As Integer
        'AD触发类型
        '0.上升沿或者下降沿触发
        '1.正向或者反向脉冲触发
        Public TriggerType  As Integer
        'AD触发方向   //TriggerMode==AtrTrigger有效
        '0.反向脉冲/下降沿触发
        '1.正向脉冲/上升沿触发
        '2.正负向脉冲/上升沿和下降沿触发
        Public TriggerDir  As Integer
        '预留，与触发电平相关
        Public TrigLevelVolt  As Integer

        '模拟量触发窗口宽度
        'TriggerMode==AtrTrigger有效
        Public TrigWindow  As Integer

        'AD时钟源
        '0.外部时钟源
        '1.内部时钟源
        Public ClockSource  As Integer

        '接地方式:
        '0:SE单端接地方式
        '1:DI差分接地方式
        Public GroundingMode  As Integer
    End Structure

    ''' <summary>
    ''' Filled ByRef by PCI8603_GetDevStatusAD. The flags are Integers so that each field keeps a
    ''' fixed 4-byte width; test them against 0 rather than against True, because VB's True converts
    ''' to -1 and would not equal a flag stored as 1.
    ''' </summary>
    Public Structure PCI8603_STATUS_AD
        '有数据标志
        Public bNotEmpty  As Integer
        '半满标志
        Public bHalf  As Integer
        '动态溢出
        Public bDynamic_Overflow  As Integer
        '静态溢出
        Public bStatic_Overflow  As Integer
        '正在转换
        Public bConverting  As Integer
        '是否处于等待状态
        Public bTriggerFlag  As Integer
    End Structure

    '2)writeMem
    Public Structure  PCI8603_PARA_DA
        ''' <summary>
        ''' The structure is passed ByRef together with an nDAChannel argument to InitDeviceDA and
        ''' the DA parameter routines, so each DA channel is configured with its own copy.
        ''' </summary>
        Public OutputRange As Integer  'DA输出范围
        'DA输出频率,单位Hz
        Public Frequency As Integer  '1-1000K  ,其它型号:1-20000
        '输入每段LoopCount(单通道是int，可能超出short上限32767<int上限2的16次方)
        Public LoopCount As Integer   ' LoopTimes   '0--65535  0表示连续输出
        'DA触发模式
        '0:PCI8603_TRIGMODE_SINGLE 单次触发模式
        '1:PCI8603_TRIGMODE_CONTINUOUS  连续加载
        '2:PCI8603_TRIGMODE_STEP  步进加载 预留不支持
        '3:PCI8603_TRIGMODE_BURST     猝发模式（开关量）
        Public TriggerMode  As Integer
        'DA触发源
        '0.SoftTrigger 软件触发
        '1.AtrTrigger模拟量触发DA
        '2.DtrTrigger开关量触发DA
        Public TriggerSource As Integer
        'DA触发方向
        '0.反向脉冲/下降沿触发
        '1.正向脉冲/上升沿触发
        '2.正负向脉冲/上升沿和下降沿触发
        Public TriggerDir As Integer
        '单值输出模式
        '0:关闭
        '1:打开
        Public bSingleOut As Integer
        'DA时钟源
        '0.外部时钟源
        '1.内部时钟源
        Public ClockSource As Integer
    End Structure

    '3)segInfo
    '3.1)
    '读需输入DA段数和DA通道，
    Public Structure PCI8603_SEGMENT_INFO
        '每段的LoopCount不同可能超过int上限 vs short上限32767<int上限2的16次方
        Public SegLoopCount As Integer ' 每段LoopCount值
        ''' <summary>
        ''' One record is two 4-byte Integers, 8 bytes in all; InitDeviceDA and ReadSegmentInfo take
        ''' the first record ByRef alongside a SegmentCount that tells the native side how many
        ''' records to use.
        ''' </summary>
        Public SegmentSize As Integer  '每段数据长度：单通道数据点数
        '参考使用DA缓冲区的map图:头部类型、版本号和存储的段数信息-实际存储的段信息:1段数据信息(BufferHeaderAddr+12Byte).........
    End Structure

    'DA硬件状态信息
    Public Structure PCI8603_STATUS_DA
        '使能状态
        Public bEnable As Integer
        '触发标志
        Public bTrigFlag As Integer
        '正在转换
        Public bConverting As Integer
        '当前段号
        Public nCurSegNum As Integer
        '当前段地址
        Public nCurSegAddr As Integer
        '当前段剩余循环次数
        Public nCurLoopCount As Integer
        '当前段剩余段循环次数
        Public nCurSegLoopCount As Integer
    End Structure

    ''' <summary>
    ''' Made of 66 Integers, 264 bytes in all: iCurSegmentID at offset 0, 64 segment-status fields
    ''' at offsets 4 to 256, and bBufferOverflow at 260. To split iCurSegmentID by channel, take (v
    ''' &gt;&gt; 8) And &amp;HFF for DA1 and v And &amp;HFF for DA0; for example &amp;H0305 gives
    ''' segment 3 on DA1 and segment 5 on DA0.
    ''' </summary>
    Public Structure PCI8603_STATUS_DMA
        '当前段号  high 8-bit:DA1; low 8-bit DA0
        Public iCurSegmentID As Integer
        '段状态
        Public bSegmentSts0 As Integer
        ''' <summary>
        ''' The 64 status fields are declared one by one, which keeps the layout fixed without any
        ''' marshalling attribute; their count equals PCI8603_MAX_SEGMENT_COUNT. Replacing them with
        ''' an array field would need MarshalAs ByValArray with SizeConst 64 to keep the same
        ''' layout.
        ''' </summary>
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
        ''' <summary>
        ''' Segment index 63 is PCI8603_MAX_SEGMENT_COUNT - 1; the overflow flag sits immediately
        ''' after it.
        ''' </summary>
        Public bSegmentSts63 As Integer
        '缓冲区数据溢出：0-非数据溢出，1-数据溢出
        Public bBufferOverflow As Integer
    End Structure

#End Region

#Region "3. 函数接口"
    '3.1 Device Function

    '1) device and file
    '1.1)设备的创建和释放
    Declare Function PCI8603_CreateDevice Lib "PCI8603_32" (ByVal DeviceLgcID As Integer) As Integer
    ''' <summary>
    ''' Opens a device by its physical ID instead of the logical ID that PCI8603_CreateDevice takes;
    ''' both return an Integer handle. Because Integer is 32 bits, such a handle can only be stored
    ''' as a pointer-sized value in a 32-bit process.
    ''' </summary>
    Declare Function PCI8603_CreateDeviceEx Lib "PCI8603_32" (ByVal DevicePhysID As Integer) As Integer
    ''' <summary>
    ''' Even the device count takes a handle, so a device has to be created before the count can be
    ''' asked for.
    ''' </summary>
    Declare Function PCI8603_GetDeviceCount Lib "PCI8603_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Returns both the logical and the physical ID through ByRef arguments; the Boolean result
    ''' marks success, and the outputs should be read only when it is True.
    ''' </summary>
    Declare Function PCI8603_GetDeviceCurrentID Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8603_ListDeviceDlg Lib "PCI8603_32" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' Ends the use of a handle from CreateDevice or CreateDeviceEx; do not pass that handle to any
    ''' other call afterwards.
    ''' </summary>
    Declare Function PCI8603_ReleaseDevice Lib "PCI8603_32" (ByVal hDevice As Integer) As Boolean


    '2)区域
    '2.1)获取设备信息
    Declare Function PCI8603_GetDevTriggerPos Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef nTriggerPos As Integer) As Boolean

    '3) AD Function
    '3.1)初始化设备AD
    '初始化设备AD（模拟量触发模式）
    Declare Function PCI8603_InitDeviceAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8603_PARA_AD) As Boolean
    ''' <summary>
    ''' Takes only the handle, so the acquisition settings must already have reached the native side
    ''' through PCI8603_InitDeviceAD.
    ''' </summary>
    Declare Function PCI8603_StartDeviceAD Lib "PCI8603_32" (ByVal hDevice As Integer) As Boolean

    '3.2)程序控制中断方式采集--CPU非空等待式
    '1.获取设备AD状态
    '2.非空读数据（非空等待）
    Declare Function PCI8603_ReadDeviceProAD_Npt Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '3.3)程序控制中断方式采集－CPU非空等待式
    '1.获取设备AD状态
    '2.半满读数据（半满等待）
    Declare Function PCI8603_GetDevStatusAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pADStatus As PCI8603_STATUS_AD) As Boolean
    ''' <summary>
    ''' The AD read routines share one shape: the UInteger array is passed as a pointer to its first
    ''' element, so the native code writes straight into it. Allocate the array before the call with
    ''' room for nReadSizeWords elements, and use nRetSizeWords, not the requested size, as the
    ''' count of valid entries.
    ''' </summary>
    Declare Function PCI8603_ReadDeviceProAD_Half Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '3.5)DMA自由中断方式采集
    Declare Function PCI8603_ReadDeviceDmaAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '3.6)停止AD Device
    '停止AD Device
    Declare Function PCI8603_StopDeviceAD Lib "PCI8603_32" (ByVal hDevice As Integer) As Boolean

    '3.7)释放设备AD
    Declare Function PCI8603_ReleaseDeviceAD Lib "PCI8603_32" (ByVal hDevice As Integer) As Boolean

    '3.8)AD参数管理
    ' 将参数保存到文件
    Declare Function PCI8603_SaveParaAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8603_PARA_AD) As Boolean
    ' 从文件中读取参数
    Declare Function PCI8603_LoadParaAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8603_PARA_AD) As Boolean
    ' 复位参数为缺省值
    Declare Function PCI8603_ResetParaAD Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8603_PARA_AD) As Boolean

    '4) DA Function

    '4.2)设置DA触发电平
    Declare Function PCI8603_SetDevTrigLevelDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal fTrigLevelVolt As Double) As Boolean
    '4.3)动态设置DA频率
    Declare Function PCI8603_SetDevFrequencyDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nFrequency As Integer, ByVal nDAChannel As Integer) As Boolean

    '4.5)4.5 获取DA每段信息
    Declare Function PCI8603_ReadSegmentInfo Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByRef SegmentInfo As PCI8603_SEGMENT_INFO, ByVal nDAChannel As Integer) As Boolean

    '4.6)DA单通道设置
    '初始化设备DA
    Declare Function PCI8603_InitDeviceDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByRef SegmentInfo As PCI8603_SEGMENT_INFO, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    '写入DA缓冲数据
    Declare Function PCI8603_WriteDeviceBulkDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nWriteOffsetWords As Integer, ByVal nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
    '读取DA缓冲数据
    Declare Function PCI8603_ReadDeviceBulkDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nReadOffsetWords As Integer, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean

    ' 使能设备DA,生效DA段数(注：将PCI8603_InitDeviceDA/PCI8603_WriteDeviceBulkDA中设置的结构体PCI8603_SEGMENT_INFO结构中的相关参数写入到设备)
    Declare Function PCI8603_EnableDeviceDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
    '设置同步触发(注：DA软件触发模式下执行同步触发)
    Declare Function PCI8603_SetDeviceTrigDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal bSetSyncTrig As Boolean, ByVal nDAChannel As Integer) As Boolean

    '4.6)DA通道 状态 缓冲区
    Declare Function PCI8603_GetDevStatusDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pDAStatus As PCI8603_STATUS_DA, ByVal nDAChannel As Integer) As Boolean

    '4.7)停止DA设备单通道
    Declare Function PCI8603_DisableDeviceDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
    '释放设备DA单通道
    Declare Function PCI8603_ReleaseDeviceDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean

    '4.8) 及时输出单次写入某个通道一个数据code
    Declare Function PCI8603_WriteDeviceOneDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal ulDataCode As Integer, ByVal nDAChannel As Integer) As Boolean

    '4.9)DA参数管理
    ' 将参数保存到文件
    Declare Function PCI8603_SaveParaDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    ' 从文件中读取参数
    Declare Function PCI8603_LoadParaDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    ' 复位参数为缺省值
    Declare Function PCI8603_ResetParaDA Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean

    '5 DIO Control Function

    '5.1)DO control
    '数字量输出
    Declare Function PCI8603_SetDeviceDO Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean

    '5.2)DI state
    '获取数字量输入状态
    Declare Function PCI8603_GetDeviceDI Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean

    '5.3)DO state
    '获取数字量输出状态
    Declare Function PCI8603_RetDeviceDO Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean

    '8 Hardware Info

    '8.1) Device Resource

    '获取设备的寄存器基地址，端口基地址
    Declare Function PCI8603_GetDeviceAddr Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pbLinearAddr As Integer, ByRef pbPhysAddr As Integer, ByVal RegisterID As Integer) As Boolean

    '获取设备的PCI Bar
    Declare Function PCI8603_GetDeviceBar Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal pulPCIBar() As Integer) As Boolean

    '8.2)Device Version

    '获取设备的固件版本信息
    Declare Function PCI8603_GetDevVersion Lib "PCI8603_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    '9 Device Debug Function
    '寄存器操作
    '写寄存器字节
    Declare Function PCI8603_WriteRegisterByte Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean

    '写寄存器字
    Declare Function PCI8603_WriteRegisterWord Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    '写寄存器双字
    Declare Function PCI8603_WriteRegisterULong Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    '读寄存器字节
    Declare Function PCI8603_ReadRegisterByte Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte

    '读寄存器字
    Declare Function PCI8603_ReadRegisterWord Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    '读寄存器双字
    Declare Function PCI8603_ReadRegisterULong Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer

    '字节端口写操作
    Declare Function PCI8603_WritePortByte Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean

    '字端口写操作
    Declare Function PCI8603_WritePortWord Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
    '双字端口写操作
    Declare Function PCI8603_WritePortULong Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
    '字节端口读操作
    Declare Function PCI8603_ReadPortByte Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Byte

    '字端口读操作
    Declare Function PCI8603_ReadPortWord Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Integer
    '双字端口读操作
    Declare Function PCI8603_ReadPortULong Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Integer

    '9.1)System Event system event
    Declare Function PCI8603_CreateSystemEvent Lib "PCI8603_32" () As Integer
    ''' <summary>
    ''' Gives back an event handle obtained from PCI8603_CreateSystemEvent; a handle is released
    ''' once, after which it must not be used again.
    ''' </summary>
    Declare Function PCI8603_ReleaseSystemEvent Lib "PCI8603_32" (ByVal hEvent As Integer) As Boolean

    '9.2)Other system function
    Declare Function PCI8603_kbhit Lib "PCI8603_32" () As Boolean
    ''' <summary>
    ''' Returns an Integer from the native console helper, pairing with PCI8603_kbhit, which returns
    ''' a Boolean.
    ''' </summary>
    Declare Function PCI8603_getch Lib "PCI8603_32" () As Integer
    ''' <summary>
    ''' The delay is given in microseconds and takes a device handle, unlike the console helpers
    ''' above it.
    ''' </summary>
    Declare Function PCI8603_DelayTimeUs Lib "PCI8603_32" (ByVal hDevice As Integer, ByVal nTimeUs As Integer) As Boolean

#End Region

End Module
End Namespace
