' Declares the bindings to the native library DAME3000_32.dll, which drives an Ethernet I/O device
' with analog, digital, counter, watchdog, display, calibration, raw text and Modbus calls. The
' module holds three kinds of member: Integer codes for input ranges and counter settings,
' sequential-layout structures that the library reads or fills through a reference, and Declare
' functions with no managed body, each going straight to the export of the same name.
' DAME3000_CreateDevice takes an IP string, a port and two timeouts and returns an Integer; the
' per-device calls take an Integer hDevice, and DAME3000_ReleaseDevice takes one to end the
' connection. SearchDevice, SaveIPAddress and LoadIPAddress take no hDevice. The import supplies
' the MarshalAs attribute used on the BSTR string parameters.
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' As a Module its members are shared and can be used unqualified by code that imports Sys. A
''' Declare with no Ansi, Unicode or Auto modifier marshals strings as ANSI text in the system code
''' page. A Boolean return is read as a 4-byte Win32 BOOL, where any nonzero value becomes True. A
''' ByRef Integer or Byte hands the native side one address. For a range from lFirstChannel to
''' lLastChannel, a caller passes the first element of an array with one slot per channel, so the
''' library has room to write past the first value.
''' </summary>
Module DAME3000

    '定义控制寄存器的元素号
    Public Const DAME3000_VOLT_N15_P15 As Integer = 1
    Public Const DAME3000_VOLT_N50_P50 As Integer = 2
    Public Const DAME3000_VOLT_N100_P100 As Integer = 3
    Public Const DAME3000_VOLT_N150_P150 As Integer = 4
    Public Const DAME3000_VOLT_N500_P500 As Integer = 5
    Public Const DAME3000_VOLT_N1_P1 As Integer = 6
    Public Const DAME3000_VOLT_N25_P25 As Integer = 7
    Public Const DAME3000_VOLT_N5_P5 As Integer = 8
    Public Const DAME3000_VOLT_N10_P10 As Integer = 9
    ''' <summary>
    ''' The voltage codes resume at 13 because 10 to 12 belong to the current codes below, so the
    ''' order by value does not follow the order of declaration.
    ''' </summary>
    Public Const DAME3000_VOLT_N0_P5 As Integer = 13
    Public Const DAME3000_VOLT_N0_P10 As Integer = 14
    Public Const DAME3000_VOLT_N0_P25 As Integer = 15
    ''' <summary>
    ''' This current code takes 0, the value an Integer holds before it is assigned, so a setting or
    ''' structure field left at its default selects this code rather than any voltage code.
    ''' </summary>
    Public Const DAME3000_CUR_N0_P10 As Integer = 0
    Public Const DAME3000_CUR_N20_P20 As Integer = 10
    Public Const DAME3000_CUR_N0_P20 As Integer = 11
    Public Const DAME3000_CUR_N4_P20 As Integer = 12
    ''' <summary>
    ''' The first two RTD codes, 64 and 65, lie above the other RTD codes 32 to 41 and 48. A single
    ''' range test such as 32 &lt;= value &lt;= 48 misses them, so RTD codes have to be checked by
    ''' value or by separate ranges.
    ''' </summary>
    Public Const DAME3000_RTD_CU50 As Integer = 64
    Public Const DAME3000_RTD_CU100 As Integer = 65
    Public Const DAME3000_RTD_PT100_385_N200_P850 As Integer = 32
    Public Const DAME3000_RTD_PT100_385_N100_P100 As Integer = 33
    Public Const DAME3000_RTD_PT100_385_N0_P100 As Integer = 34
    Public Const DAME3000_RTD_PT100_385_N0_P200 As Integer = 35
    Public Const DAME3000_RTD_PT100_385_N0_P600 As Integer = 36
    ''' <summary>
    ''' The two PT100 blocks, 32 to 36 and 37 to 41, repeat the same suffixes in the same order.
    ''' Each code in the second block is its counterpart in the first plus 5; for example, the
    ''' N100_P100 code is 33 in the first block and 33 + 5 = 38 in the second.
    ''' </summary>
    Public Const DAME3000_RTD_PT100_3916_N200_P850 As Integer = 37
    Public Const DAME3000_RTD_PT100_3916_N100_P100 As Integer = 38
    Public Const DAME3000_RTD_PT100_3916_N0_P100 As Integer = 39
    Public Const DAME3000_RTD_PT100_3916_N0_P200 As Integer = 40
    Public Const DAME3000_RTD_PT100_3916_N0_P600 As Integer = 41
    ''' <summary>
    ''' 48 stands alone between the PT100 blocks and the run that starts at 64.
    ''' </summary>
    Public Const DAME3000_RTD_PT1000 As Integer = 48

    ''' <summary>
    ''' 66 to 68 continue directly from 64 and 65.
    ''' </summary>
    Public Const DAME3000_RTD_BA1 As Integer = 66
    Public Const DAME3000_RTD_BA2 As Integer = 67
    Public Const DAME3000_RTD_G53 As Integer = 68

    ''' <summary>
    ''' 69 to 71 close the RTD numbering. With 64 to 68 they form one unbroken run of eight values,
    ''' 64 through 71.
    ''' </summary>
    Public Const DAME3000_RTD_Ni50 As Integer = 69
    Public Const DAME3000_RTD_Ni508 As Integer = 70
    Public Const DAME3000_RTD_Ni1000 As Integer = 71


    ''' <summary>
    ''' The thermocouple codes are one unbroken run, 16 through 24, so the test 16 &lt;= value &lt;=
    ''' 24 matches exactly these nine codes and no other input code.
    ''' </summary>
    Public Const DAME3000_THERMOCOUPLE_J As Integer = 16
    Public Const DAME3000_THERMOCOUPLE_K As Integer = 17
    Public Const DAME3000_THERMOCOUPLE_T As Integer = 18
    Public Const DAME3000_THERMOCOUPLE_E As Integer = 19
    Public Const DAME3000_THERMOCOUPLE_R As Integer = 20
    Public Const DAME3000_THERMOCOUPLE_S As Integer = 21
    Public Const DAME3000_THERMOCOUPLE_B As Integer = 22
    Public Const DAME3000_THERMOCOUPLE_N As Integer = 23
    Public Const DAME3000_THERMOCOUPLE_C As Integer = 24
    '输出类型定义
    Public Const DAME3000_OUTPUT_TYPE_DIGIT As Integer = 0
    Public Const DAME3000_OUTPUT_TYPE_PULSE As Integer = 1
    '计数模式定义
    Public Const DAME3000_DI_MODE_CNT_RISING As Integer = 1
    Public Const DAME3000_DI_MODE_CNT_FALLING As Integer = 0
    '工作模式宏定义
    Public Const DAME3000_WORKMODE_CNT As Integer = 0
    Public Const DAME3000_WORKMODE_FREQ As Integer = 1
    '信号隔离定义
    Public Const DAME3000_UNISOLATED As Integer = 0
    Public Const DAME3000_ISOLATED As Integer = 1
    '门信号逻辑定义
    Public Const DAME3000_GATE_LOW As Integer = 0
    Public Const DAME3000_GATE_HIGH As Integer = 1
    Public Const DAME3000_GATE_NULL As Integer = 2
    '定义计数器报警模式
    Public Const CNT_ALARM_MODE0 As Integer = 0
    Public Const CNT_ALARM_MODE1 As Integer = 1
    '定义模式0报警的状态
    Public Const CNT_ALAMODE0_DISABLE As Integer = 0
    Public Const CNT_ALAMODE0_ENABLE As Integer = 1
    '定义模式1报警的状态
    Public Const CNT_ALAMODE1_DISEN As Integer = 0
    Public Const CNT_ALAMODE1_MOMENT As Integer = 1
    Public Const CNT_ALAMODE1_LATCH As Integer = 2
    ''' <summary>
    ''' These codes suit the Integer field bEnableFilter in DAME3000_PARA_FILTER.
    ''' DAME3000_EnableFilter instead takes a ByVal Boolean, which the Declare passes as a 4-byte
    ''' BOOL, so the two routes carry the same 0 or 1 in different types.
    ''' </summary>
    Public Const DAME3000_FILTER_DISABLE As Integer = 0
    Public Const DAME3000_FILTER_ENABLE As Integer = 1

    ''' <summary>
    ''' Counter setup passed by reference, with a channel number, to DAME3000_SetCounterMode. A
    ''' Structure with no layout attribute is laid out sequentially: six 4-byte Integers at offsets
    ''' 0 to 20, 24 bytes in all. The native side reads them by position, so fields must not be
    ''' reordered, added or retyped.
    ''' </summary>
    Structure DAME3000_PARA_CNT
        Dim WorkMode As Integer  '工作模式
        Dim FreqBuildTime As Integer  '测量频率的时间段（Unit：ms)
        Dim InputMode As Integer
        ''' <summary>
        ''' InitVal and MaxVal are signed 32-bit Integers, so no value above 2147483647 can be
        ''' written through these fields.
        ''' </summary>
        Dim InitVal As Integer
        Dim MaxVal As Integer
        Dim GateSts As Integer
    End Structure
    ''' <summary>
    ''' Filter parameters passed by reference to DAME3000_InitCounterFilter with a channel: five
    ''' Integers, 20 bytes, read by position.
    ''' </summary>
    Structure DAME3000_PARA_FILTER
        ''' <summary>
        ''' Here the trigger levels come before the minimum widths, while DAME3000_CNT_STATUS lists
        ''' the widths first. Copying between the two must therefore go field by field by name,
        ''' never by position.
        ''' </summary>
        Dim TrigLevelHigh As Integer
        Dim TrigLevelLow As Integer
        Dim MinWidthHigh As Integer
        Dim MinWidthLow As Integer
        ''' <summary>
        ''' Read as an Integer, so it can be set with DAME3000_FILTER_DISABLE or
        ''' DAME3000_FILTER_ENABLE.
        ''' </summary>
        Dim bEnableFilter As Integer
    End Structure

    ''' <summary>
    ''' Network settings exchanged by reference with DAME3000_GetNetworkConfig and
    ''' DAME3000_SetNetworkConfig. Each text block is spelled out as separate Byte fields so that
    ''' the bytes lie inline in the structure. The layout is sequential: IP 0-15, subnet mask 16-31,
    ''' gateway 32-47, MAC 48-67, four Integers 68-83 and the device name 84-115. That makes 116
    ''' bytes, a multiple of the 4-byte alignment, so no tail padding is added.
    ''' </summary>
    Structure DEVICE_NET_INFO
        Dim szIP0 As Byte
        Dim szIP1 As Byte
        Dim szIP2 As Byte
        Dim szIP3 As Byte
        Dim szIP4 As Byte
        Dim szIP5 As Byte
        Dim szIP6 As Byte
        Dim szIP7 As Byte
        Dim szIP8 As Byte
        Dim szIP9 As Byte
        Dim szIP10 As Byte
        Dim szIP11 As Byte
        Dim szIP12 As Byte
        Dim szIP13 As Byte
        Dim szIP14 As Byte
        Dim szIP15 As Byte

        ''' <summary>
        ''' The subnet mask block has the same 16-byte size and starts at offset 16, right after
        ''' szIP15.
        ''' </summary>
        Dim SubnetMask0 As Byte
        Dim SubnetMask1 As Byte
        Dim SubnetMask2 As Byte
        Dim SubnetMask3 As Byte
        Dim SubnetMask4 As Byte
        Dim SubnetMask5 As Byte
        Dim SubnetMask6 As Byte
        Dim SubnetMask7 As Byte
        Dim SubnetMask8 As Byte
        Dim SubnetMask9 As Byte
        Dim SubnetMask10 As Byte
        Dim SubnetMask11 As Byte
        Dim SubnetMask12 As Byte
        Dim SubnetMask13 As Byte
        Dim SubnetMask14 As Byte
        Dim SubnetMask15 As Byte

        ''' <summary>
        ''' The gateway block starts at offset 32 and has the same 16-byte size as the two blocks
        ''' before it.
        ''' </summary>
        Dim Gateway0 As Byte
        Dim Gateway1 As Byte
        Dim Gateway2 As Byte
        Dim Gateway3 As Byte
        Dim Gateway4 As Byte
        Dim Gateway5 As Byte
        Dim Gateway6 As Byte
        Dim Gateway7 As Byte
        Dim Gateway8 As Byte
        Dim Gateway9 As Byte
        Dim Gateway10 As Byte
        Dim Gateway11 As Byte
        Dim Gateway12 As Byte
        Dim Gateway13 As Byte
        Dim Gateway14 As Byte
        Dim Gateway15 As Byte

        ''' <summary>
        ''' The MAC block is 20 bytes, offsets 48 to 67. Its length keeps the next field on a 4-byte
        ''' boundary; changing it to a size that is not a multiple of 4 would insert padding and
        ''' shift every later field against what the library expects.
        ''' </summary>
        Dim MAC0 As Byte
        Dim MAC1 As Byte
        Dim MAC2 As Byte
        Dim MAC3 As Byte
        Dim MAC4 As Byte
        Dim MAC5 As Byte
        Dim MAC6 As Byte
        Dim MAC7 As Byte
        Dim MAC8 As Byte
        Dim MAC9 As Byte
        Dim MAC10 As Byte
        Dim MAC11 As Byte
        Dim MAC12 As Byte
        Dim MAC13 As Byte
        Dim MAC14 As Byte
        Dim MAC15 As Byte
        Dim MAC16 As Byte
        Dim MAC17 As Byte
        Dim MAC18 As Byte
        Dim MAC19 As Byte

        ''' <summary>
        ''' The first Integer starts at offset 68 = 16 + 16 + 16 + 20, which divides by 4, so the
        ''' ports follow the bytes directly with no gap.
        ''' </summary>
        Dim lTCPPort As Integer
        Dim lHTTPPort As Integer
        Dim lUDPPort As Integer
        ''' <summary>
        ''' lMode ends the Integer group at offset 84 (68 + 4 × 4), where the name bytes begin.
        ''' </summary>
        Dim lMode As Integer

        ''' <summary>
        ''' The device name takes 32 bytes, offsets 84 to 115, the last block of the structure.
        ''' Non-ASCII text in it depends on the code page used to encode it.
        ''' </summary>
        Dim chDevName0 As Byte
        Dim chDevName1 As Byte
        Dim chDevName2 As Byte
        Dim chDevName3 As Byte
        Dim chDevName4 As Byte
        Dim chDevName5 As Byte
        Dim chDevName6 As Byte
        Dim chDevName7 As Byte
        Dim chDevName8 As Byte
        Dim chDevName9 As Byte
        Dim chDevName10 As Byte
        Dim chDevName11 As Byte
        Dim chDevName12 As Byte
        Dim chDevName13 As Byte
        Dim chDevName14 As Byte
        Dim chDevName15 As Byte
        Dim chDevName16 As Byte
        Dim chDevName17 As Byte
        Dim chDevName18 As Byte
        Dim chDevName19 As Byte
        Dim chDevName20 As Byte
        Dim chDevName21 As Byte
        Dim chDevName22 As Byte
        Dim chDevName23 As Byte
        Dim chDevName24 As Byte
        Dim chDevName25 As Byte
        Dim chDevName26 As Byte
        Dim chDevName27 As Byte
        Dim chDevName28 As Byte
        Dim chDevName29 As Byte
        Dim chDevName30 As Byte
        Dim chDevName31 As Byte
    End Structure

    ''' <summary>
    ''' Counter snapshot filled by reference by DAME3000_GetCounterSts for one channel. It holds 21
    ''' Integers in sequential order, 84 bytes, written by position, so the field order must stay
    ''' exactly as declared.
    ''' </summary>
    Structure DAME3000_CNT_STATUS
        Dim WorkMode As Integer      '工作模式
        Dim FreqBuildTime As Integer  '测量频率的时间段（Unit：ms)
        Dim InputMode As Integer     '输入模式
        ''' <summary>
        ''' bCNTSts and the other b-prefixed fields are 4-byte Integers rather than Boolean, so test
        ''' them as zero or nonzero.
        ''' </summary>
        Dim bCNTSts As Integer      '计数器启动停止状态
        Dim bFilterSts As Integer   '滤波器启动停止状态
        Dim MinWidthHigh As Integer
        Dim MinWidthLow As Integer
        Dim TrigLevelHigh As Integer
        Dim TrigLevelLow As Integer
        ''' <summary>
        ''' Unlike the b-prefixed fields, GateSts is not a two-state flag if it carries a gate code,
        ''' since DAME3000_GATE_NULL is 2.
        ''' </summary>
        Dim GateSts As Integer   　'门信号状态
        Dim MaxVal As Integer       '计数器最大值
        Dim InitVal As Integer      '计数器初值
        ''' <summary>
        ''' bOverflowSts sits at offset 48, after InitVal, and is reported separately from the
        ''' counter value.
        ''' </summary>
        Dim bOverflowSts As Integer  '计数器溢出状态
        ''' <summary>
        ''' The six fields from AlarmMode to Alarm0HiHiVal repeat, in the same order, all fields of
        ''' DAME3000_CNT_ALARM, at offsets 52 to 72 here. Read as a 24-byte block, they match that
        ''' structure's layout.
        ''' </summary>
        Dim AlarmMode As Integer    '计数器报警模式
        Dim EnableAlarm0 As Integer   '报警启动状态
        Dim EnableAlarm1 As Integer
        Dim Alarm0Val As Integer    '报警第0值
        Dim Alarm1Val As Integer
        Dim Alarm0HiHiVal As Integer  '报警第0值基准值
        ''' <summary>
        ''' bDO0 and bDO1 occupy offsets 76 and 80, the last two slots. They are Integers, the same
        ''' type that DAME3000_SetAlarmDO takes as bDO together with a channel.
        ''' </summary>
        Dim bDO0 As Integer          '第0个报警的DO状态
        Dim bDO1 As Integer
    End Structure

    ''' <summary>
    ''' Alarm setup passed by reference to DAME3000_InitCounterAlarm. That call takes no channel,
    ''' unlike DAME3000_SetCounterMode and DAME3000_InitCounterFilter. The structure holds six
    ''' Integers, 24 bytes, in the same order as the alarm part of DAME3000_CNT_STATUS.
    ''' </summary>
    Structure DAME3000_CNT_ALARM
        Dim AlarmMode As Integer
        Dim EnableAlarm0 As Integer    '0:禁止报警 1:允许报警
        Dim EnableAlarm1 As Integer     '0:禁止报警 1:瞬时报警 2: 锁存报警
        Dim Alarm0Val As Integer      '第0值报警
        Dim Alarm1Val As Integer      '第1值报警
        ''' <summary>
        ''' Alarm0HiHiVal is the last field, at offset 20, and is read by position like the others.
        ''' </summary>
        Dim Alarm0HiHiVal As Integer
    End Structure
      '----------------------------------------以太网-系统操作函数--------------------------------------------
    '功能：搜索网络上的设备
    '参数：szIP――IP地址 lPort――端口 plCount――搜索到的设备总数 lSendTimeout――发送数据超时 lRcvTimeout――接收数据超时
    '返回：错误编码
    Declare Function DAME3000_SearchDevice Lib "DAME3000_32.dll" (ByRef szIP As Byte, ByVal lPort As Integer, ByRef plCount As Integer, ByVal lSendTimeout As Integer, ByVal lRcvTimeout As Integer) As Integer
    '建立一个SOCKET连接
    '功能：创建设备
    '参数：szIP――IP地址 lPort――端口 lSendTimeout――发送数据超时 lRcvTimeout――接收数据超时
    '返回：错误编码
    Declare Function DAME3000_CreateDevice Lib "DAME3000_32.dll" (ByVal szIP As String, ByVal lPort As Integer, ByVal lSendTimeout As Integer, ByVal lRcvTimeout As Integer) As Integer

    '功能：释放设备
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    '断开一个SOCKET连接
    Declare Function DAME3000_ReleaseDevice Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean

    '功能：获取设备版本号
    '参数：hDevice――设备句柄，szVersion――版本号
    '返回：如果成功返回TRUE否则返回FALSE
    '获得版本号
    Declare Function DAME3000_GetDeviceVersion Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal szVersion As String) As Boolean

    '功能：获取设备网络参数配置
    '参数：hDevice――设备句柄，pNetInfo――网络参数结构
    '返回：如果成功返回TRUE否则返回FALSE
    '获取网络参数
    Declare Function DAME3000_GetNetworkConfig Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pNetInfo As DEVICE_NET_INFO) As Boolean
    ''' <summary>
    ''' Gives the same settings as DAME3000_GetNetworkConfig, but as four ANSI string parameters and
    ''' four ByRef Integers instead of one structure. The Integers receive the TCP, HTTP and UDP
    ''' ports and the mode, in the same order as the structure's Integer fields, and each needs its
    ''' own variable.
    ''' </summary>
    Declare Function DAME3000_GetNetworkConfigEx Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal szIP As String, ByVal SubnetMask As String, ByVal Gateway As String, ByVal MAC As String, ByRef lpTCPPort As Integer, ByRef lpHTTPPort As Integer, ByRef lpUDPPort As Integer, ByRef lpMode As Integer) As Boolean

    '功能：设置设备网络参数配置
    '参数：hDevice――设备句柄，NetInfo――网络参数结构
    '返回：如果成功返回TRUE否则返回FALSE
    '设置网络参数
    Declare Function DAME3000_SetNetworkConfig Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef NetInfo As DEVICE_NET_INFO) As Boolean
    ''' <summary>
    ''' The setter matching the call above. The four strings go out as ANSI text and the ports and
    ''' mode by value, so the caller passes plain numbers rather than the variables that the getter
    ''' fills.
    ''' </summary>
    Declare Function DAME3000_SetNetworkConfigEx Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal szIP As String, ByVal SubnetMask As String, ByVal Gateway As String, ByVal MAC As String, ByVal lTCPPort As Integer, ByVal lHTTPPort As Integer, ByVal lUDPPort As Integer, ByVal lMode As Integer) As Boolean

    '功能：保存IP地址
    '参数：szIP――IP地址
    '返回：如果成功返回TRUE否则返回FALSE
    '保存IP地址
    Declare Function DAME3000_SaveIPAddress Lib "DAME3000_32.dll" (ByVal szIP As String) As Boolean

    '功能：下载IP地址
    '参数：szIP――IP地址
    '返回：如果成功返回TRUE否则返回FALSE
    '下载IP地址
    Declare Function DAME3000_LoadIPAddress Lib "DAME3000_32.dll" (ByVal szIP As String) As Boolean

    '----------------------------------------AD函数--------------------------------------------
    '功能：读取AD值
    '参数：hDevice――设备句柄，lADValue――AD值，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_ReadDeviceAD Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lADValue As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '功能：获取AD工作模式(单端或差动)
    '参数：hDevice――设备句柄，lADMode――AD工作模式，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetModeAD Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lADMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '设置AD工作模式(单端或差动)
    '功能：设置AD工作模式
    '参数：hDevice――设备句柄，lADMode――AD工作模式，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetModeAD Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lADMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取AD接地属性(接地或隔离)
    '功能：获取AD接地属性
    '参数：hDevice――设备句柄，lADGndMode――AD接地属性，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetGroundModeAD Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lADGndMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '设置AD接地属性(接地或隔离)
    '功能：设置AD接地属性
    '参数：hDevice――设备句柄，lADGndMode――AD接地属性，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetGroundModeAD Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lADGndMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '设置AD通道的模拟量端口低限
    '功能：设置AD低限
    '参数：hDevice――设备句柄，lLowVal――低限,lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetLowLimitVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lLowVal As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '读取AD通道的模拟量端口低限
    '功能：获取AD低限
    '参数：hDevice――设备句柄，lLowLimit――低限,lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetLowLimitVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lLowLimit As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '设置AD通道的模拟量端口高限
    '功能：设置AD高限
    '参数：hDevice――设备句柄，lHighVal――高限,lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetHighLimitVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lHighVal As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '读取AD通道的模拟量端口高限
    '功能：获取AD高限
    '参数：hDevice――设备句柄，lHighLimit――高限,lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetHighLimitVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lHighLimit As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取AD通道的超限备用报警脉冲宽度（单位ms）
    '参数：hDevice――设备句柄，lpAlarmValue――AD通道的超限备用报警脉冲宽度
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetAlarmPulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpAlarmValue As Integer) As Boolean

    '设置AD通道的超限备用报警脉冲宽度(单位ms）
    '参数：hDevice――设备句柄，lAlarmValue――AD通道的超限备用报警脉冲宽度
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetAlarmPulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lAlarmValue As Integer) As Boolean

    '获取AD通道超限状态
    '功能：获取AD通道超限状态
    '参数：hDevice――设备句柄，lStatus――通道超限状态，lFirstChannel――起始通道，lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetAlarmSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lStatus As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获得一个模拟量的数字值
    '功能：获取DA通道的值
    '参数：hDevice――设备句柄，lpDAValue――DA值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDeviceDAVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpDAValue As Integer, ByVal lChannel As Integer) As Boolean

    '设定一个模拟量的数字量
    '功能：设置DA通道的值
    '参数：hDevice――设备句柄，lDAData――DA值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_WriteDeviceDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lDAData As Integer, ByVal lChannel As Integer) As Boolean

    '获得DA输出电压或电流的范围
    '功能：获取DA通道的范围
    '参数：hDevice――设备句柄，lpRange――输出通道的范围,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetOutPutRangeDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpRange As Integer, ByVal lChannel As Integer) As Boolean

    '设定DA输出电压或电流的范围
    '功能：设置DA通道的范围
    '参数：hDevice――设备句柄，lpRange――输出通道的范围,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetOutPutRangeDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lpRange As Integer, ByVal lChannel As Integer) As Boolean

    '获取模拟量输出端口的上电值
    '功能：获取DA通道的上电值
    '参数：hDevice――设备句柄，lpPowerOnVal――上电值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetPowerOnValueDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpPowerOnVal As Integer, ByVal lChannel As Integer) As Boolean

    '设定模拟量输出端口的上电值
    '功能：设置DA通道的上电值
    '参数：hDevice――设备句柄，lPowerOnVal――上电值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetPowerOnValueDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lPowerOnVal As Integer, ByVal lChannel As Integer) As Boolean

    '获取模拟量输出端口的安全值
    '功能：获取DA通道的安全值
    '参数：hDevice――设备句柄，lpSafeVal――DA通道的安全值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetSafeValueDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpSafeVal As Integer, ByVal lChannel As Integer) As Boolean
    '设置模拟量输出端口的安全值
    '功能：设置DA通道的安全值
    '参数：hDevice――设备句柄，lSafeVal――DA通道的安全值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetSafeValueDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lSafeVal As Integer, ByVal lChannel As Integer) As Boolean

    '获取模拟量输出端口的压摆率
    '功能：获取DA通道的压摆率
    '参数：hDevice――设备句柄，lpSlopeType――DA通道的压摆率,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetSlopeDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpSlopeType As Integer, ByVal lChannel As Integer) As Boolean
    '设置模拟量输出端口的压摆率
    '功能：设置DA通道的压摆率
    '参数：hDevice――设备句柄，lSlopeType――DA通道的压摆率,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetSlopeDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lSlopeType As Integer, ByVal lChannel As Integer) As Boolean

    '-----------------------------------------DI函数----------------------------------------------
    '获取数字量输入端口通道的状态
    '功能：获取DI通道的状态
    '参数：hDevice――设备句柄，byDIStatus――DI状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDeviceDI Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byDIStatus As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取计数器的当前值
    '功能：获取计数器的当前值
    '参数：hDevice――设备句柄，lCurrentVal――计数值,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDeviceCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lCurrentVal As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '设置计数器的初值
    '功能：设置DI通道的初值
    '参数：hDevice――设备句柄，lInitVal――计数初值,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDeviceCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lInitVal As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取计数器的工作状态
    '功能：获取DI通道的工作状态
    '参数：hDevice――设备句柄，lpCNTMode――DI通道的工作状态,lChannel――DI通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetModeCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpCNTMode As Integer, ByVal lChannel As Integer) As Boolean

    '设置计数器的工作状态
    '功能：设置DI通道的工作状态
    '参数：hDevice――设备句柄，lCNTMode――DI通道的工作状态,lChannel――DI通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetModeCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lCNTMode As Integer, ByVal lChannel As Integer) As Boolean

    '启动计数器
    '功能：启动DI通道的工作状态
    '参数：hDevice――设备句柄，lChannel――DI通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StartDeviceCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '停止计数器
    '功能：停止DI通道的工作状态
    '参数：hDevice――设备句柄，lChannel――DI通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StopDeviceCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '获取所有计数通道是否是允许计数状态
    '功能：获取DI通道的状态
    '参数：hDevice――设备句柄，byCNTStatus――DI通道的状态,lChannelCount――通道数
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetEnableStsCNT Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byCNTStatus As Byte, ByVal lChannelCount As Integer) As Boolean

    '获取数字量输入端口所有通道是否是锁存使能状态（位值为1时表示使能，为0时表示不使能)
    '功能：数字量输入端口所有通道是否是锁存使能状态（位值为1时表示使能，为0时表示不使能)
    '参数：hDevice――设备句柄，byLatchStatus――DI通道的状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetLatchEnableSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byLatchStatus As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '设置数字量输入端口通道的锁存使能状态为使能
    '功能：设置数字量输入端口通道的锁存使能状态为使能
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StartLatch Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '设置数字量输入端口通道的锁存使能状态为禁止
    '功能：设置数字量输入端口通道的锁存使能状态为禁止
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StopLatch Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '获取数字量输入端口所有通道低电平锁存状态
    '功能：获取数字量输入端口所有通道低电平锁存状态
    '参数：hDevice――设备句柄，byLowLatchSts――DI通道的状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetLowLatchSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byLowLatchSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取数字量输入端口所有通道高电平锁存状态
    '功能：获取数字量输入端口所有通道高电平锁存状态
    '参数：hDevice――设备句柄，byHiLatchSts――DI通道的状态,lFirstChannel――起始通道,lCount――通道数
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetHiLatchSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byHiLatchSts As Byte, ByVal lFirstChannel As Integer, ByVal lCount As Integer) As Boolean

    '---------------------------------------DO函数-------------------------------------------------------
    '获取数字量输出端口通道的状态
    '功能：获取DO通道的状态
    '参数：hDevice――设备句柄，byDOSts――DO状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDeviceDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '置数字量输出端口通道的状态
    '功能：设置DO通道的状态
    '参数：hDevice――设备句柄，byDOSts――DO状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDeviceDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取数字量输出端口通道的脉冲宽度
    '功能：获取DO通道的脉冲宽度
    '参数：hDevice――设备句柄，lLowWidth――低电平脉冲宽度 lHighWidth――高电平脉冲宽度,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDevicePulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lLowWidth As Integer, ByRef lHighWidth As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '设置数字量输出端口通道的脉冲宽度
    '功能：设置DO通道的脉冲宽度
    '参数：hDevice――设备句柄，lLowWidth――低电平脉冲宽度 lHighWidth――高电平脉冲宽度,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDevicePulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lLowWidth As Integer, ByVal lHighWidth As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '获取数字量输出端口是否是使能状态
    '功能：获取DO通道的脉冲使能状态
    '参数：hDevice――设备句柄，byPulseStatus――DO状态,lFirstChannel――起始通道,lLastChannel――结束通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetPulseEnableSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byPulseStatus As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '启动脉冲输出模式
    '功能：启动DO通道的脉冲输出
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StartDevicePulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '停止脉冲输出模式
    '功能：停止DO通道的脉冲输出
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StopDevicePulse Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '设置数字量输出端口通道的安全值
    '功能：设置DO通道的安全值
    '参数：hDevice――设备句柄，bySafeVal――DO状态,llength――DO数量
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetSafeValueDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef bySafeVal As Byte, ByVal llength As Integer) As Boolean

    '获取数字量输出端口通道的安全值
    '功能：获取DO通道的安全值
    '参数：hDevice――设备句柄，bySafeVal――DO状态,llength――DO数量
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetSafeValueDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef bySafeVal As Byte, ByVal llength As Integer) As Boolean

    '设置数字量输出端口通道的上电值
    '功能：设置DO通道的上电值
    '参数：hDevice――设备句柄，byPowerOnVal――DO状态,llength――DO数量
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetPowerOnValueDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byPowerOnVal As Byte, ByVal llength As Integer) As Boolean

    '获取数字量输出端口通道的上电值
    '功能：获取DO通道的上电值
    '参数：hDevice――设备句柄，byPowerOnVal――DO状态,llength――DO数量
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetPowerOnValueDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef byPowerOnVal As Byte, ByVal llength As Integer) As Boolean

    '-----------------------------------------------计数器--------------------------------------------
    '设置计数器的工作模式
    '功能：设置计数器的工作模式
    '参数：hDevice――设备句柄，pCNTPara――参数结构体，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetCounterMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pCNTPara As DAME3000_PARA_CNT, ByVal lChannel As Integer) As Boolean

    '设置计数器的报警模式
    '功能：设置计数器的报警模式
    '参数：hDevice――设备句柄，pCNTAlarm――计数器结构体
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_InitCounterAlarm Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pCNTAlarm As DAME3000_CNT_ALARM) As Boolean

    '设置计数器的报警模式(0:不启动1:启动)
    '功能：设置计数器的报警模式
    '参数：hDevice――设备句柄，lAlarmMode――报警模式
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetCounterAlarmMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lAlarmMode As Integer) As Boolean

    '获取计数器的状态
    '功能：获取计数器的状态
    '参数：hDevice――设备句柄，pCntSta――计数器结构体,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetCounterSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pCntSta As DAME3000_CNT_STATUS, ByVal lChannel As Integer) As Boolean

    '启动计数器
    '功能：启动计数器
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StartCounter Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '停止计数器
    '功能：停止计数器
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_StopCounter Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '获取计数器的当前值
    '功能：获取计数器的当前值
    '参数：hDevice――设备句柄，pCNTVal――计数值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetCounterCurVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pCNTVal As Integer, ByVal lChannel As Integer) As Boolean

    '获取频率值
    '功能：获取频率值
    '参数：hDevice――设备句柄，pFreqValAs――频率值,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetFreqCurVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pFreqValAs As Integer, ByVal lChannel As Integer) As Boolean
    '复位计数器
    '功能：复位计数器
    '参数：hDevice――设备句柄，lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_ResetCounter Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '全部复位计数器
    '功能：全部复位计数器
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_ResetAll Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean
    '滤波器
    '使用滤波必须先调用EnableFilter来使能;本函数设置滤波的参数;
    '功能：设置滤波器
    '参数：hDevice――设备句柄，pFilter――滤波参数结构体,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_InitCounterFilter Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pFilter As DAME3000_PARA_FILTER, ByVal lChannel As Integer) As Boolean

    '启用计数器的滤波器
    '功能：启用或禁止滤波器
    '参数：hDevice――设备句柄，bEnable――是否启用,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_EnableFilter Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal bEnable As Boolean, ByVal lChannel As Integer) As Boolean

    '设置计数器备用报警输出
    '功能：设置计数器备用报警输出
    '参数：hDevice――设备句柄，bDO――DO状态,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetAlarmDO Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal bDO As Integer, ByVal lChannel As Integer) As Boolean

    '获取计数器的报警设置
    '功能：获取计数器的报警设置
    '参数：hDevice――设备句柄，plEnableAlarm――允许报警,pbDO――DO状态,lChannel――通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetCounterAlarmSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef plEnableAlarm As Integer, ByRef pbDO As Integer, ByVal lChannel As Integer) As Boolean

    '-----------------------------------------------看门狗--------------------------------------------
    '功能：检测主机状态
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_HostIsOK Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean

    '启用模件或子模件的看门狗功能
    '功能：启用模件或子模件的看门狗功能
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_EnableWatchdog Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean

    '关闭看门狗功能
    '功能：关闭看门狗功能
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_CloseWatchdog Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean

    '获取看门狗的状态
    '功能：获取看门狗的状态
    '参数：hDevice――设备句柄，lpDogStatus――看门狗的状态
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetWatchdogSts Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpDogStatus As Integer) As Boolean

    '复位看门狗
    '功能：复位看门狗
    '参数：hDevice――设备句柄
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_ResetWatchdog Lib "DAME3000_32.dll" (ByVal hDevice As Integer) As Boolean

    '设置看门狗的超时时间
    '功能：设置看门狗的超时时间
    '参数：hDevice――设备句柄，lTimeOutVal――超时时间
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetWatchdogTimeoutVal Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lTimeOutVal As Integer) As Boolean

    '-----------------------------------------------数码管--------------------------------------------
    '获取数码管的幅度选择
    '功能：获取数码管的幅度选择
    '参数：hDevice――设备句柄，lpDispMode――幅度选择
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDLedMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpDispMode As Integer) As Boolean

    '设置数码管的幅度选择
    '功能：设置数码管的幅度选择
    '参数：hDevice――设备句柄，lDispMode――幅度选择
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDLedMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lDispMode As Integer) As Boolean

    '获取数码管的指示通道
    '功能：获取数码管的指示通道
    '参数：hDevice――设备句柄，lpChannel――数码管的指示通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetDLedDispChannel Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef lpChannel As Integer) As Boolean

    '设置数码管的指示通道
    '功能：设置数码管的指示通道
    '参数：hDevice――设备句柄，lChannel――数码管的指示通道
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDLedDispChannel Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '设置数码管的显示值
    '功能：设置数码管的显示值
    '参数：hDevice――设备句柄，strWriteBuf――写入的值,llength――写入的数码管的个数
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetDLedValue Lib "DAME3000_32.dll" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef strWriteBuf As String, ByVal llength As Integer) As Boolean

    '--------------------------------------校正--------------------------------------------------
    '斜率校正
    '功能：斜率校正
    '参数：hDevice――设备句柄,fSetValue――校正值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SlopeProofread Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal fSetValue As Single) As Boolean
    ''' <summary>
    ''' Applies the same Single-valued slope calibration as DAME3000_SlopeProofread, with an added
    ''' lChannel that selects one output channel. The value crosses as a 4-byte float, so a Double
    ''' argument is narrowed to Single precision before the call.
    ''' </summary>
    Declare Function DAME3000_SlopeProofreadDA Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal fSetValue As Single, ByVal lChannel As Integer) As Boolean

    '零点校正
    '功能：零点校正
    '参数：hDevice――设备句柄,fSetValue――校正值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_ZeroProofread Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal fSetValue As Single) As Boolean

    '------------------------------------------------其他函数-----------------------------------------------
    '写设备
    '功能：往设备端写入命令
    '参数：hDevice――设备句柄,szwriteBuffer――要写入的命令,llength――写入设备的字节长度
    '返回：如果成功返回预期发送的字节数否则错误编码
    Declare Function DAME3000_WriteDeviceChar Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal szwriteBuffer As String, ByVal llength As Integer) As Integer
    ''' <summary>
    ''' Pairs with DAME3000_WriteDeviceChar: the write sends a ByVal ANSI string, while this read
    ''' passes its buffer ByRef as an ANSI BSTR, so the native side can hand back a new string in
    ''' place of the one given. llength states how many bytes to read, and the Integer result
    ''' follows the same convention as the write, a byte count or an error code.
    ''' </summary>
    Declare Function DAME3000_ReadDeviceChar Lib "DAME3000_32.dll" (ByVal hDevice As Integer, <MarshalAs(UnmanagedType.AnsiBStr)> ByRef szreadBuffer As String, ByVal llength As Integer) As Integer
    '-----------------------------------------MODBUS-TCP 函数--------------------------------------------------------------------------------------------------------------------------------------------------
    '如果要调用以下函数，将会和快捷函数邦定，在使用快捷函数的情况下不要同时调用这里定义的函数中的任何----------------------------------------------------------------------------------------
    '读线圈
    '功能：读线圈
    '参数：hDevice――设备句柄,addr――地址，len――长度,bCoilsFlag――线圈状态值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ReadCoils Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bCoilsFlag As Byte) As Boolean

    '读输入状态
    '功能：读输入状态
    '参数：hDevice――设备句柄,addr――地址，len――长度,bDIState――DI值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ReadDiscretes Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bDIState As Byte) As Boolean

    '读保持寄存器
    '功能：读保持寄存器
    '参数：hDevice――设备句柄,addr――地址，len――长度,bufAs――保持寄存器值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ReadMultiRegs Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bufAs As Byte) As Boolean

    '读输入寄存器
    '功能：读输入寄存器
    '参数：hDevice――设备句柄,addr――地址，len――长度,buf――输入寄存器值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ReadInputRegs Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean

    '写单个线圈
    '功能：写单个线圈
    '参数：hDevice――设备句柄,addr――地址，status――设置线圈状态
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function WriteCoil Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByRef status As Byte) As Boolean

    '写单个保持寄存器
    '功能：写单个保持寄存器
    '参数：hDevice――设备句柄,addr――地址，val――设置寄存器的值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function WriteSingleReg Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal val As Short) As Boolean

    '写多个线圈
    '功能：写多个线圈
    '参数：hDevice――设备句柄,addr――地址，len——长度，bDOState――设置线圈状态
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ForceMultiCoils Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bDOState As Byte) As Boolean

    '写多个保持寄存器
    '功能：写多个保持寄存器
    '参数：hDevice――设备句柄,addr――地址，len——长度，buf――设置寄存器的值
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function WriteMultiRegs Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean

    '读文件
    '功能：读文件
    '参数：hDevice――设备句柄,index――文件号，addr――地址，len――长度,buf――读回的内容
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function ReadRegFile Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal index As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean

    '写文件
    '功能：写文件
    '参数：hDevice――设备句柄,index――文件号，addr――地址，len――长度,buf――写入的内容
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function WriteRegFile Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal index As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean

    '获取文件工作模式
    '功能：获取文件工作模式
    '参数：hDevice――设备句柄,pFileMode――文件模式，nFileIndex――文件号，Address――起始地址
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_GetFileMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByRef pFileMode As Integer, ByVal nFileIndex As Integer, ByVal Address As Integer) As Boolean

    '设置文件工作模式
    '功能：设置文件工作模式
    '参数：hDevice――设备句柄,FileMode――文件模式，nFileIndex――文件号，Address――起始地址
    '返回：如果成功返回TRUE否则返回FALSE
    Declare Function DAME3000_SetFileMode Lib "DAME3000_32.dll" (ByVal hDevice As Integer, ByVal FileMode As Integer, ByVal nFileIndex As Integer, ByVal Address As Integer) As Boolean

End Module
End Namespace
