Namespace Sys
''' <summary>
''' Every member is a Declare into the native library PCI2306_32 and is resolved on its first call.
''' A missing library or entry point therefore shows up as an exception at that call, not when the
''' module loads. Boolean results are marshalled from a 4-byte Windows BOOL, so any nonzero return
''' reads as True. Handles are IntPtr, whose width follows the process, so the process must have the
''' same bitness as the native library.
''' </summary>
Module PCI2306

#Region "Data related structures"
    '\if English
    ' **************************************************************************************
    ' \brief Data structure, for setting AD Device parameter
    '
    '************************************************************************************** 
    ' \brief 数据结构，用于设定AD设备的参数/状态
    ' 
    '************************************************************************************** 

    '\endif

    Public Structure PCI2306_PARA_AD
        '\if English
        ' Collect start channel, can be set to 0 to 15 
        ' Collect end channel, can be set to 0 to 15 
        '
        '\else
        ' 采集起始通道，可以设置为0到15
        ' 采集终止通道，可以设置为0到15
        '
        '\endif

        Public FirstChannel As Integer
        ''' <summary>
        ''' These structures have no layout attribute, so they take the default sequential layout.
        ''' Their field order and types are therefore the layout the native library reads through
        ''' ByRef. Reordering, inserting a field or changing a field's width shifts every later
        ''' field. This one is two 32-bit integers, 8 bytes in all.
        ''' </summary>
        Public LastChannel As Integer
    End Structure

    '\if English
    ' **************************************************************************************
    ' \brief Data structure, for counter control
    '
    '
    '************************************************************************************** 
    ' \brief 数据结构，用于设置计数器控制方式
    '
    '
    '************************************************************************************** 

    '\endif
    Public Structure PCI2306_PARA_COUNTER_CTRL
        '\if English
        ' operate mode
        '
        '\else
        ' 操作方式
        '\endif

        Public OperateType As Byte

        '\if English
        ' count mode
        '
        '\else
        ' 计数方式
        '
        '\endif

        Public CountMode As Byte

        '\if English
        ' BCD Mode
        '
        '\else
        ' BCD模式
        '\endif
        Public BCD As Byte

        '\if English
        ' count clock source
        '
        '\else
        ' 计数的时钟源
        '
        '\endif
        Public ClockSource As Byte

        '\if English
        ' Gate control type
        '
        '\else
        ' 门控信号的类型
        '\endif
        Public GateSource As Byte
    End Structure

    ' \brief 数据结构，用于设置开关量输出
    Public Structure PCI2306_PARA_DO
        '\if English
        ' DO channels 0
        '
        '\else
        ' 第0路开关量输出
        '
        '\endif
        Public DO0 As Byte
        ' DO channels 1
        Public DO1 As Byte
        ' DO channels 2
        Public DO2 As Byte
        ' DO channels 3
        Public DO3 As Byte
        ' DO channels 4
        Public DO4 As Byte
        ' DO channels 5
        Public DO5 As Byte
        ' DO channels 6
        Public DO6 As Byte
        ' DO channels 7
        Public DO7 As Byte
        ' DO channels 8
        Public DO8 As Byte
        ' DO channels 9
        Public DO9 As Byte
        ' DO channels 10
        Public DO10 As Byte
        ' DO channels 11
        Public DO11 As Byte
        ' DO channels 12
        Public DO12 As Byte
        ' DO channels 13
        Public DO13 As Byte
        ' DO channels 14
        Public DO14 As Byte
        ' DO channels 15
        Public DO15 As Byte
    End Structure

    ' \brief 数据结构，用于读开关量输入状态
    Public Structure PCI2306_PARA_DI
        ' 第0路开关量输入状态
        Public DI0 As Byte
        ' 第1路开关量输入状态
        Public DI1 As Byte
        ' 第2路开关量输入状态
        Public DI2 As Byte
        ' 第3路开关量输入状态
        Public DI3 As Byte
        ' 第4路开关量输入状态
        Public DI4 As Byte
        ' 第5路开关量输入状态
        Public DI5 As Byte
        ' 第6路开关量输入状态
        Public DI6 As Byte
        ' 第7路开关量输入状态
        Public DI7 As Byte
        ' 第8路开关量输入状态
        Public DI8 As Byte
        ' 第9路开关量输入状态
        Public DI9 As Byte
        ' 第10路开关量输入状态
        Public DI10 As Byte
        ' 第11路开关量输入状态
        Public DI11 As Byte
        ' 第12路开关量输入状态
        Public DI12 As Byte
        ' 第13路开关量输入状态
        Public DI13 As Byte
        ' 第14路开关量输入状态
        Public DI14 As Byte
        ' 第15路开关量输入状态
        Public DI15 As Byte
    End Structure

    '\if English
    ' ****************************************************************************************
    ' \brief Data structure, Device interrupt control
    ' 
    ' \note ::PCI2306_InitDeviceInt,initialized
    ' \note ::PCI2306_GetDeviceIntSrc, return to the source
    '
    '***************************************************************************************** 
    '
    ' \brief 数据结构，设备中断控制
    ' 
    ' \note ::PCI2306_InitDeviceInt,初始化设置使用
    ' \note ::PCI2306_GetDeviceIntSrc,返回中断源使用
    '
    '***************************************************************************************** 
    '
    '\endif

    Public Structure PCI2306_PARA_INT
        '\if English
        '    The value does not include clock, external digital input signal DI0, 
        '    the value after initialization PCI2306_InitDeviceInt to return bDI0 integer (0, 1) 
        '
        '
        '\else
        '   不包括时钟，外部开关量输入(DI0)信号影响走此中断，
        '   值在初始化::PCI2306_InitDeviceInt时设置,返回中断初始化后bDI0整数(非0为影响)
        '
        '
        '\endif
        Public bDI0 As Int32
        ' 开关量输出，输出影响走此中断
        '\if English
        '   DO channel clock source external digital output signal, 
        '   the value after initialization PCI2306_InitDeviceInt to return bin1 integer (0, 1) 
        '
        '
        '\else
        '   默认为CPU时钟，时钟再取决于counter0的输出，
        '   值在初始化::PCI2306_InitDeviceInt时设置,返回中断初始化后bOutTrigger整数(非0为影响)
        '
        '
        '\endif
        Public bOutTrigger As Int32
        '\if English
        ' AD Trigger
        '
        '\else
        ' AD采集是否触发
        '\endif
        Public bADTrigger As Int32
        '\if English
        ' Counter0 Output
        '\else
        ' 计数器0是否有输出
        '\endif
        Public bCounter0Out As Int32
        '\if English
        ' Counter1 Output
        '\else
        ' 计数器1是否有输出
        '\endif
        Public bCounter1Out As Int32
        '\if English
        ' Counter2 Output
        '\else
        ' 计数器2是否有输出
        '\endif
        Public bCounter2Out As Int32
    End Structure


#End Region

    ' ------------------------------------------------------
    '\if English
    '  1. Device creates, initializes, and get the device handle,
    '     the subsequent operations of the device driver functions
    '     requires this handle to locate the device
    '
    '\else
    '  1. 设备创建，初始化，获取设备句柄，该句柄用于后续
    '     操作设备驱动函数的时候用于定位设备
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_CreateDevice Lib "PCI2306_32" (ByVal DeviceID As Int32) As IntPtr
    ' ------------------------------------------------------
    '\if English
    '   Get the number of devices
    '
    '\else
    '   获取设备数量
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDeviceCount Lib "PCI2306_32" (ByVal hDevice As IntPtr) As Int32
    ' ------------------------------------------------------
    '\if English
    '   Listing device dialog box, mainly for debugging time to use
    '
    '\else
    '   列出设备对话框，主要用于调试时候使用
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_ListDeviceDlg Lib "PCI2306_32" (ByVal hDevice As IntPtr) As Boolean
    ' ------------------------------------------------------
    '\if English
    '   Life cycle of a device is over, disposes of
    '
    '\else
    '   设备的生命周期结束，需要销毁
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_ReleaseDevice Lib "PCI2306_32" (ByVal hDevice As IntPtr) As Boolean
    ' ------------------------------------------------------
    '\if English
    '   Read the device's AD data 
    '   2306T ADC is 12
    'Low 12 effective AD
    '
    '\else
    'AD模块读出设备的AD数据，其中，2306T的ADC是12位的，有效的数据在低12位
    '\endif
    ' -----------------------------------------------------
    Public Declare Function PCI2306_ReadDevOneAD Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal nADChannel As Int32) As UInt16
    ''' <summary>
    ''' ADBuffer is a UInt16 array passed by value, so only a reference to its elements crosses into
    ''' the native call and the samples land in the caller's own array. nReadSizeWords counts 16-bit
    ''' elements, not bytes, and nothing in this declaration checks it against ADBuffer.Length, so
    ''' the array must hold at least that many elements. Per the note above, only the low 12 bits of
    ''' each sample carry the reading: a raw &amp;H1ABC masked with &amp;HFFF gives &amp;HABC, which
    ''' is 2748.
    ''' </summary>
    Public Declare Function PCI2306_ReadDevBulkAD Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal ADBuffer As UInt16(), ByVal nReadSizeWords As UInt32, ByRef pADPara As PCI2306_PARA_AD) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' AD to save the state of the parameter settings
    '
    ' <note>--- According to the need to collect the first, the last channel, 
    ' can handle a channel or both channels, 2306T AD hardware support 16 
    ' channel non-parallel acquisition </note>
    '
    '\else
    ' AD保存配置的状态参数
    '
    ' <note> --- 根据需要采集的第一个、最后一个通道，可以只处理一个通道，也可以多个通道
    ' 2306T AD硬件本身支持16通道不同步采集</note>
    '
    '\endif
    ' -------------------------------------------------------
    Public Declare Function PCI2306_SaveParaAD Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI2306_PARA_AD) As Boolean
    ' -------------------------------------------------------
    '\if English
    ' AD get device status settings
    '
    '\else
    ' AD获取设备配置的状态
    '
    '\endif
    ' -------------------------------------------------------
    Public Declare Function PCI2306_LoadParaAD Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI2306_PARA_AD) As Boolean
    ' ------------------------------------------------------
    '\if English
    'DA module, the function to write a channel data, then write a channel into the module
    'nDAData is the data to be written to the device, it is a short type,
    'DA conversion if the high-order is 1, it is bipolar output, 
    'then the output written to the range of +4095 to -4095, 
    'if 0 for the unipolar output range is 0 to +4095
    'nDAChannel is DA path number, 2306 designed for two, can be 0 or 1
    '
    '\else
    'DA模块写出设备的第几路数据，即往模块下写数据
    'nDAData这个参数是要写设备的数据，它是一个16位的整数，具体意义是：
    'DA的转换位数是12位，如果最高位为1，表示使用双极性输出，
    '写出的数据范围是+4095到-4095，如果为0，则表示单极性输出，写出的数据范围是0到4095
    'nDAChannel 表示DA的路数，2306设计为两路，可以是0或1
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_WriteDeviceProDA Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal nDAData As Int16, ByVal nDAChannel As Int32) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Counter/Timer initialization
    ' Internal counter/timer input clock frequency is 10mhz, external clock
    ' input to a maximum frequency up to 3mhz
    '
    '\else
    ' 计数器/定时器的初始化，内部的计数器/定时器输入时钟频率是10MHz，
    ' 外部的时钟输入到模块的最高时钟频率可以到3MHz
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_InitDevCounter Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pCtrlPara As PCI2306_PARA_COUNTER_CTRL, ByVal InitCntrVal As Int32, ByVal nCntrChannel As Int32) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Reading Counter
    '
    '\else
    ' 读计数器
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDevCounter Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pCntrValue As UInt32, ByVal nCntrChannel As Int32) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Switch output
    ' PHOENIX-DI7032B requires V+ input terminal, the input voltage values:> 5V, current> 5mA (W3.95V, then 1mA)
    ' PHOENIX-DI0432B is required to enter the 5V power, in order to avoid repeated at low voltage port up and down to raise the bright LED, should control within a few seconds by the DO port 1 to avoid repeated down, the current 3mA> 5.8V,> 1.5mA the 3.95V
    '
    '\else
    ' 开关量输出
    ' PHOENIX-DI7032B需要另外输入5V电源，输入电压的数值：> 5V,> 5mA电流（W3.95V，则1mA）
    ' PHOENIX-DI0432B需要另外输入5V电源, 为了避免重复上电造成低电压端口反向提升亮LED，时间在几秒钟之内靠DO端口1控制避免重复上电，电流3mA（> 5.8V，> 1.5mA （W3.95V））
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_SetDeviceDO Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pDOPara As PCI2306_PARA_DO) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Collect the switch 
    ' PHOENIX-DI7032B requires V+ input terminal, the input voltage values:> 5V, current> 5mA (W3.95V, then 1mA)
    ' PHOENIX-DI0432B is required to enter the 5V power, in order to avoid repeated at low voltage port up and down to raise the bright LED, should control within a few seconds by the DO port 1 to avoid repeated down, the current 3mA> 5.8V,> 1.5mA the 3.95V
    '
    '\else
    ' 采集端口开关量
    ' PHOENIX-DI7032B需要另外输入5V电源，输入电压的数值：> 5V,> 5mA电流（W3.95V，则1mA）
    ' PHOENIX-DI0432B需要另外输入5V电源, 为了避免重复上电造成低电压端口反向提升亮LED，时间在几秒钟之内靠DO端口1控制避免重复上电，电流3mA（> 5.8V，> 1.5mA （W3.95V））
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDeviceDI Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pDIPara As PCI2306_PARA_DI) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Device interrupt initialization
    ' Input Parameter:pCtrlPara as the location of the interrupt output parameters structure to set 
    ' OutPara:pCtrlPara to save device interrupt 
    ' Be sure to obtain more than hDevice handle 
    '
    '\else
    ' 设备的中断初始化
    ' 输入参数：pCtrlPara是保存设置中断的位置，输出参数pCtrlPara中保存是设备的中断
    ' 必须是得到的hDevice句柄
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_InitDeviceInt Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal hEventInt As IntPtr, ByRef pCtrlPara As PCI2306_PARA_INT) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Device interrupt number
    '\else
    ' 设备的中断个数
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDeviceIntCount Lib "PCI2306_32" (ByVal hDevice As IntPtr) As Int32
    ' ------------------------------------------------------
    '\if English
    ' Device interrupt source
    ' Input Parameter:pCtrlPara is to set the interrupt location
    ' OutPara:pCtrlPara Save is: Device interrupt source 
    ' If the fault tolerance is arranged to bring caused by, pCtrlPara
    '  May be a mistake in setting the boot offset from the start is not 0, 
    ' not a complete interrupt has been set 
    '\else
    ' 设备的中断源
    ' 输入参数：pCtrlPara是设置的中断的位置
    ' 输出参数:pCtrlPara中保存的是：设备的中断源
    ' 如果由于容错安排带来的引起，pCtrlPara可能会因为设置引导偏移不是从0开始的一个
    ' 中断没有设置完整发生错误
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDeviceIntSrc Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef pSrcPara As PCI2306_PARA_INT) As Int32
    ' ------------------------------------------------------
    '\if English
    ' Release device interrupt
    '\else
    ' 释放设备的中断
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_ReleaseDeviceInt Lib "PCI2306_32" (ByVal hDevice As IntPtr) As Boolean

    ' ------------------------------------------------------
    '\if English
    ' PCI setting the device base address can be
    ' obtained by functions with parameters table and conditions
    ' NOTE: PCI2306_CreateDevice gets the handle, then call PCI2306_GetDeviceAddr
    '
    '\else
    ' PCI设备的基地址可以通过带参数表的函数获得
    ' 注意：PCI2306_CreateDevice获得句柄后，才可以调用PCI2306_GetDeviceAddr
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_GetDeviceAddr Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As Int64, ByRef PhysAddr As Int64, ByVal RegisterID As Int32) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Write port, as good as the direct driver port operation
    ' Conclusions reliable testing, a theoretical explanation can occur DOEVENTS when
    '  Rights problem, so for control with in 2-3 mini-second, no wait
    '
    '\else
    '写端口，相当于直接驱动端口操作
    '实际测试结果可靠，从理论上解释可能出现DOEVENTS
    '时候权限问题，所以为控制在2-3秒内，不等待
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_WritePortByte Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' The Byte, Word and ULong variants differ only in the width of Value: 8, 16 and 32 bits. Pick
    ''' the one that matches the width of the register at pbPort. The port address is always passed
    ''' as a 64-bit value.
    ''' </summary>
    Public Declare Function PCI2306_WritePortWord Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI2306_WritePortULong Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal Value As UInt32) As Boolean
    ' ------------------------------------------------------
    '\if English
    ' Read port, as good as the direct drive the port operation
    '\else
    ' 读端口，相当于直接驱动端口操作
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_ReadPortByte Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As Byte
    ''' <summary>
    ''' The read variants mirror the write variants. The return type, Byte, UInt16 or UInt32, sets
    ''' how many bits come back from pbPort.
    ''' </summary>
    Public Declare Function PCI2306_ReadPortWord Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As UInt16
    Public Declare Function PCI2306_ReadPortULong Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64) As UInt32
    ' ------------------------------------------------------
    '\if English
    ' Creates a system event
    '  Returns -1, that INVALID_HANDLE_VALUE for creating a system event fails, 
    ' more than 0 indicates that a return value for the event handle
    '\else
    ' 创建系统事件
    '  返回-1，即INVALID_HANDLE_VALUE则表示创建系统事件失败，
    ' 大于0表示返回值是事件句柄
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_CreateSystemEvent Lib "PCI2306_32" () As IntPtr
    ' ------------------------------------------------------
    '\if English
    ' Releases a system event, for ease of cross-platform development will not exposed 
    ' to the API user system structure, requiring the user to release the resources created is released 
    ' System Event.
    '  Returns False is obviously not a valid hEvent handle 
    '
    '\else
    ' 释放一个系统事件，为了便于跨平台开发,不会将系统的结构暴露给API的使用者，需要用户释放通过创建的资源
    ' 必须要释放的系统事件.
    '返回值False显然不是有效的hEvent句柄
    '
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_ReleaseSystemEvent Lib "PCI2306_32" (ByVal hEvent As IntPtr) As Boolean
    ' -----------------------------------------------------
    '\if English
    ' Terminate the specified thread
    '  Linux can not voluntarily exit the thread, only the thread using the function 
    ' to forcibly terminate the thread, so VB user's thread execution of the code must be based on 
    ' the voluntary exit-based, for reading cards for some slower operations, it can not be fast, 
    ' the effectiveness of, in addition to students themselves to exercise caution to use this function. 
    '  Function successfully returns a True, otherwise False is returned, if a failure occurred, 
    ' was most likely the wrong thread ID values, with normal circumstances, this function is 
    ' generally not used, the system knows when to implode, please use when appropriate
    '\else
    ' 终止指定的线程
    '  Linux上不能主动退出线程，只能通过线程函数使用pthread_exit()来强行终止线程，
    ' 所以VB用户的线程执行的代码必须是基于自主退出的，对于采集卡读写比较慢的操作，
    ' 不能在短时效内完成，需要使用其他方式来控制，另外还需要自己小心使用这个函数。
    '  函数执行成功返回True，否则返回FALSE，在失败发生的时候，最有可能的是错误的
    ' 线程ID值，在有正常情况下，该函数一般不会被使用，系统知道何时内爆，请适时使用
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_TerminateVBThread Lib "PCI2306_32" (ByVal hThreadHandle As IntPtr) As Boolean
    ' -----------------------------------------------------
    '\if English
    ' Microsecond delay function
    '\else
    ' 微秒级的延时函数
    '\endif
    ' ------------------------------------------------------
    Public Declare Function PCI2306_DelayTimeUs Lib "PCI2306_32" (ByVal hDevice As IntPtr, ByVal nTimeUs As Int64) As Boolean

#Region "Constant definition"
    '\if English
    ' PCI2306_PARA_COUNTER_CTRL::OperateType
    '  Operating mode:
    ' 0 - Read back the current value of the counter
    ' 1 - Write to the counter register to update the count value (whether it is
    ' latch, have no effect)
    ' 2 - Write to the counter's control register to change mode of operation
    ' 3 - Control
    '\else
    '   操作方式： 
    '   0 - 读取计数器回读当前值
    '   1 - 写到计数器的计数器寄存器，用来更新计数值(无论是不是锁存，都没有作用)
    '   2 - 写到计数器的控制寄存器，改变工作方式
    '   3 - 暂时没有用到，控制
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_OperateType_0 = 0
    ''' <summary>
    ''' These constants have no As clause, so they are Integer. They still go into the Byte fields
    ''' of PCI2306_PARA_COUNTER_CTRL without a cast, because a constant that fits its target narrows
    ''' implicitly. Any value outside 0 to 255 would need an explicit conversion, and that
    ''' conversion would overflow.
    ''' </summary>
    Public Const PCI2306_OperateType_1 = 1
    Public Const PCI2306_OperateType_2 = 2
    Public Const PCI2306_OperateType_3 = 3

    ' ------------------------------------------------------
    '\if English
    ' PCI2306_PARA_COUNTER_CTRL::CountMode
    '  Count mode (Count value can only be 0 to 5):
    ' 0 - Interrupt terminate count
    ' 1 - Hardware Monovibrator
    ' 2 - Rate generator
    ' 3 - Square wave generator
    ' 4 - Software triggered strobe
    ' 5 - Hardware triggered strobe
    '\else
    '	计数方式（计数值只能是0-5）：
    ' 0 中断计数结束
    ' 1 可编程单稳
    ' 2 频率发生器
    ' 3 方波发生器
    ' 4 软件激发选通
    ' 5 硬件激发选通
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_CountMode_0 = 0
    ''' <summary>
    ''' CountMode is a Byte field, and only 0 to 5 are accepted per the note above. Nothing in these
    ''' declarations stops another value from being stored in it.
    ''' </summary>
    Public Const PCI2306_CountMode_1 = 1
    Public Const PCI2306_CountMode_2 = 2
    Public Const PCI2306_CountMode_3 = 3
    Public Const PCI2306_CountMode_4 = 4
    Public Const PCI2306_CountMode_5 = 5

    ' ------------------------------------------------------
    '\if English
    ' PCI2306_PARA_COUNTER_CTRL::BCD
    '  BCD format:
    ' If it is 1, is the BCD code format, 0 representatives is pure binary
    '	format
    '\else
    ' BCD格式：
    '   如果是1，是BCD码格式，0代表是纯二进制格式
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_BCD_0 = 0
    ''' <summary>
    ''' In BCD format each 4-bit group holds one decimal digit. A count of 1234 is held as
    ''' &amp;H1234, which reads as 4660 when taken as plain binary.
    ''' </summary>
    Public Const PCI2306_BCD_1 = 1

    ' ------------------------------------------------------
    '\if English
    ' PCI2306_PARA_COUNTER_CTRL::ClockSource
    '  The clock source: The internal source is 0, external input 1
    '\else
    ' 时钟的来源：内部来源为0，外部输入的为1
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_IN_CLOCK = 0
    ''' <summary>
    ''' With the internal source, the counter runs at 10 MHz per the note on PCI2306_InitDevCounter.
    ''' One count is then 0.1 microseconds, so an initial count of 10000 spans 1 millisecond. An
    ''' external clock tops out at 3 MHz.
    ''' </summary>
    Public Const PCI2306_OUT_CLOCK = 1
    Public Const PCI2306_OTHER_CLOCK = 2

    ' ------------------------------------------------------
    '\if English
    ' PCI2306_PARA_COUNTER_CTRL::GateSource
    '  Counter 0 has 4 types of the gate:
    '  0- Manually set low voltage (0V)
    '  1- Manually set high voltage (5V)
    '  2- Whether the measured external gate signal is 0V to the gate
    '     measurement, the measurement low level within the input
    '  3- Whether the measured external gate signal is 0V to the gate
    '    measurement, the measurement high level within the input NOTE:
    '    Temporarily measured counter for the input signal is low for a
    ' few seconds, then determine whether for the gate control
    '\else
    ' Counter 0 有4种gate的类型：
    '	0- 手动设置为低电压（0V）
    '	1- 手动设置为高电压（5V）
    '	2- 是否测量外部的Gate信号为0v给门控制量测，测量低电平内输入
    '	3- 是否测量外部的Gate信号为0v给门控制量测，测量高电平内输入
    ' 注：暂时测Counter输入信号低电平为几秒来判断是否给门控制
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_LOW_VOLT_GATE = 0
    Public Const PCI2306_HIGH_VOLT_GATE = 1
    Public Const PCI2306_OUTSIDE_GATE = 2
    Public Const PCI2306_NOUTSIDE_GATE = 3

    ' ------------------------------------------------------
    '\if English
    ' PCI2306_InitDeviceInt::pCtrlPara
    '  Interrupt type (take value):
    ' 1 - The rising edge interrupt
    ' 2 - Falling edge interrupt
    ' 3 - Along all edge interrupt
    '\else
    ' 中断类型（取值）：1上升沿中断2下降沿中断3沿所有中断
    '\endif
    ' ------------------------------------------------------
    Public Const PCI2306_RISING_EDGE = 1
    Public Const PCI2306_FALLING_EDGE = 2
    ''' <summary>
    ''' PCI2306_ALL_EDGE, 3, has the same value as PCI2306_RISING_EDGE Or PCI2306_FALLING_EDGE.
    ''' </summary>
    Public Const PCI2306_ALL_EDGE = 3

#End Region

End Module
End Namespace
