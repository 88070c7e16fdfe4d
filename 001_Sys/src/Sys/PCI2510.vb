' Exposes the native PCI2510_32 library to managed code as a flat module of constants, record
' layouts and Declare entry points. A device handle comes back as an Integer from a create call,
' is passed as hDevice to the device calls, and is handed back to the release call. Mode numbers
' from the constant groups are stored in a PCI2510_PARA_MODE_DIO record, which goes ByRef into the
' DI and DO init, save, load and reset routines. Status and interrupt records come back from the
' library through the same ByRef path. Buffers are declared ByVal as UInt32 arrays, which the
' marshaler passes as a pointer to their data; the DMA variants take two-dimensional arrays. The
' module holds no fields, and Option Strict Off lets callers pass literals or other numeric types
' to the Integer and UInt32 parameters through implicit conversion.
Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' Module members are shared and visible without qualification anywhere in namespace Sys, so
''' callers write PCI2510_StartDeviceDI(h) directly. Every name carries the PCI2510_ prefix except
''' MAX_SEGMENT_COUNT and the FIFO_ lengths.
''' </summary>
Module PCI2510
	
    '32位 声明
    '***************************************************************************
    '
    '      -- Interface Library for PCI2510 32-bit DLL --
    '
    '***************************************************************************

    'DIO相关定义：
    '//进出方式;
    Public Const PCI2510_INPUTOROUTPUT_INVALIDATE As Integer = 0
    ''' <summary>
    ''' Zero is PCI2510_INPUTOROUTPUT_INVALIDATE. A New PCI2510_PARA_MODE_DIO has every Integer
    ''' field at 0, so InOutMode holds the INVALIDATE value until it is set to 1 or 2.
    ''' </summary>
    Public Const PCI2510_INPUTOROUTPUT_GENERAL As Integer = 1
    Public Const PCI2510_INPUTOROUTPUT_HANDSHAKE As Integer = 2

    '//时钟源;
    Public Const PCI2510_CLOCKSRC_INVALIDATE As Integer = 0
    ''' <summary>
    ''' Values 1 to 5 are the ClkSource choices. As in the group above, 0 is the INVALIDATE name,
    ''' and an unset ClkSource field holds that value.
    ''' </summary>
    Public Const PCI2510_CLOCKSRC_20M As Integer = 1
    Public Const PCI2510_CLOCKSRC_15M As Integer = 2
    Public Const PCI2510_CLOCKSRC_10M As Integer = 3
    Public Const PCI2510_CLOCKSRC_IN As Integer = 4
    Public Const PCI2510_CLOCKSRC_OUT As Integer = 5

    '//启动方式;
    Public Const PCI2510_STRMODE_INVALIDATE As Integer = 0
    ''' <summary>
    ''' StartMode and StopMode use the same numbering: 1 SOFT, 2 DIOSTR, 3 DI. The same number
    ''' therefore picks the same-named source in either field, and both fields hold their INVALIDATE
    ''' value 0 in a fresh record.
    ''' </summary>
    Public Const PCI2510_STRMODE_SOFT As Integer = 1
    Public Const PCI2510_STRMODE_DIOSTR As Integer = 2
    Public Const PCI2510_STRMODE_DI As Integer = 3

    '//停止方式;
    Public Const PCI2510_STPMODE_INVALIDATE As Integer = 0
    Public Const PCI2510_STPMODE_SOFT As Integer = 1
    Public Const PCI2510_STPMODE_DIOSTR As Integer = 2
    Public Const PCI2510_STPMODE_DI As Integer = 3

    '  //启动触发方向;
    Public Const PCI2510_STRTRIGDIR_POSITIVE As Integer = 0
    ''' <summary>
    ''' Unlike the mode groups, the four edge-direction groups (start, stop, request, acknowledge)
    ''' make 0 a real choice, POSITIVE. In an untouched record, StartTrigMode, StopTrigMode,
    ''' ReqTrigMode and AckTrigMode therefore already hold the POSITIVE value rather than an invalid
    ''' one.
    ''' </summary>
    Public Const PCI2510_STRTRIGDIR_NEGATIVE As Integer = 1

    ' //停止触发方向;
    Public Const PCI2510_STPTRIGDIR_POSITIVE As Integer = 0
    ''' <summary>
    ''' STPTRIGDIR matches STRTRIGDIR value for value. Using one group's name in the other's field
    ''' gives the same number, but the separate names keep each field tied to its own group.
    ''' </summary>
    Public Const PCI2510_STPTRIGDIR_NEGATIVE As Integer = 1

    '//请求触发方向;
    Public Const PCI2510_REQTRIGDIR_POSITIVE As Integer = 0
    Public Const PCI2510_REQTRIGDIR_NEGATIVE As Integer = 1

    '//应答触发方向
    Public Const PCI2510_ACKTRIGDIR_POSITIVE As Integer = 0
    Public Const PCI2510_ACKTRIGDIR_NEGATIVE As Integer = 1

    '//时钟方式
    Public Const PCI2510_CLKWORDMODEDIR_POSITIVE As Integer = 0
    ''' <summary>
    ''' ClkWorkMode follows the same 0 POSITIVE, 1 NEGATIVE pattern, so a zeroed record equals
    ''' PCI2510_CLKWORDMODEDIR_POSITIVE.
    ''' </summary>
    Public Const PCI2510_CLKWORDMODEDIR_NEGATIVE As Integer = 1

    '//握手方式
    Public Const PCI2510_HANDSHAKEMODE_BURST As Integer = 0
    ''' <summary>
    ''' HandShakeMode also treats 0 as a real value, BURST. A record that never sets this field
    ''' matches PCI2510_HANDSHAKEMODE_BURST, and 1 names the 8255 style.
    ''' </summary>
    Public Const PCI2510_HANDSHAKEMODE_8255 As Integer = 1

    ''' <summary>
    ''' Matches the 128 per-segment flags, bSegmentSts0 through bSegmentSts127, in
    ''' PCI2510_STATUS_DMA. Only segments 0 to 127 have a status field to report through, whatever
    ''' nSegmentCount is given to PCI2510_InitDeviceDmaDI or PCI2510_InitDeviceDmaDO.
    ''' </summary>
    Public Const MAX_SEGMENT_COUNT As Integer = (128)
    '  //PCI2510_InitDeviceDO函数中从DOPara.CountSet部分传入的 u16DOSegmentSizeSet
    '   //必须是一个大于1的正偶数, //PCI2510_InitDeviceDO函数中从DOPara.CountSet部分传入的 u16DOSegmentCountSet 
    '// 必须大于等于 ０小于等于MAX_SEGMENT_COUNT（128）
    Public Const PCI2510_GATEMODE_POSITIVE_0 As Integer = 0
    ''' <summary>
    ''' The six gate-mode values run 0 to 5, and the digit at the end of each name equals its value.
    ''' </summary>
    Public Const PCI2510_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI2510_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PCI2510_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI2510_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PCI2510_GATEMODE_RISING_5 As Integer = 5

    ' mode 'Read
    Public Const PCI2510_modeRead As Integer = &H0 ' open or create for reading only
    ''' <summary>
    ''' Read, write and read-write are the small values 0 to 2. PCI2510_modeCreate (&amp;H1000) and
    ''' PCI2510_typeText (&amp;H4000) each occupy a bit of their own, so they combine with Or:
    ''' PCI2510_modeWrite Or PCI2510_modeCreate gives &amp;H1001, and adding PCI2510_typeText gives
    ''' &amp;H5001. Or-ing Write with ReadWrite gives 3, which no constant names, and Or-ing Read
    ''' changes nothing because it is 0.
    ''' </summary>
    Public Const PCI2510_modeWrite As Integer = &H1 ' open or create for writing only
    Public Const PCI2510_modeReadWrite As Integer = &H2 'open or create for reading and writing
    Public Const PCI2510_modeCreate As Integer = &H1000 'create file if it doesn't exist

    ' type
    Public Const PCI2510_typeText As Integer = &H4000

    '加入IDT72021-72027 SYNCHRONOUS FIRST-IN-FIRST-OUT MEMORY 1Kx9-8Kx9芯片相关定义

    Public Const FIFO_IDT7202_LENGTH As Integer = 1024 ''1Kx9
    ''' <summary>
    ''' Each length doubles the previous one, 1024 × 2^n entries for n = 0 to 5, ending at 32768 =
    ''' 1024 × 32.
    ''' </summary>
    Public Const FIFO_IDT7203_LENGTH As Integer = 2048 ''2Kx9
    Public Const FIFO_IDT7204_LENGTH As Integer = 4096 ''4Kx9
    Public Const FIFO_IDT7205_LENGTH As Integer = 8192 ''8Kx9
    Public Const FIFO_IDT7206_LENGTH As Integer = 16384 ''16Kx9
    Public Const FIFO_IDT7207_LENGTH As Integer = 32768 ''32Kx9
    '***************************************************************************
    ' Declare Special types for PCI2510 card .
    '***************************************************************************

    '------------------------------------------------------------------------------
    ''新增结构体，用于设置PCI2510的DIO操作模式
    ''用于 PCI2510_InitDeviceDI ，PCI2510_InitDeviceDO
    Public Structure PCI2510_PARA_MODE_DIO
        ''' <summary>
        ''' This sequential layout of eleven 4-byte Integers, 44 bytes, is what the library receives
        ''' when the record is passed ByRef. The field order must not change, because reordering or
        ''' inserting a field shifts every later offset the native side reads.
        ''' </summary>
        Dim InOutMode As Integer     ''INPUT or OUTPUT MODE
        Dim ClkSource As Integer     ''CLK
        Dim ClkFrequency As Integer  ''CLKFrequency:[1,62767]KHz(仅仅在内时钟的时候才有效)
        Dim StartMode As Integer     ''启动方式
        Dim StopMode As Integer      ''停止方式
        ''' <summary>
        ''' StartTrigMode, StopTrigMode, ReqTrigMode and AckTrigMode take the matching STRTRIGDIR,
        ''' STPTRIGDIR, REQTRIGDIR and ACKTRIGDIR values, each 0 or 1.
        ''' </summary>
        Dim StartTrigMode As Integer ''启动触发方式，仅仅在外部开始触发的时候有效，
        Dim StopTrigMode As Integer  ''停止触发方式，仅仅在外部停止触发的时候有效，
        Dim ReqTrigMode As Integer   ''请求触发
        Dim AckTrigMode As Integer   ''应答触发
        ''' <summary>
        ''' ClkWorkMode takes the PCI2510_CLKWORDMODEDIR_ values, and HandShakeMode takes the
        ''' PCI2510_HANDSHAKEMODE_ values.
        ''' </summary>
        Dim ClkWorkMode As Integer   ''时钟有效方式
        Dim HandShakeMode As Integer ''握手的话有脉冲模式和8255模式(SO~S3下不需要设置)
    End Structure

    '新增结构体，用于读取PCI2510的DIO状态信息
    Public Structure PCI2510_STATUS_DIO
        ''' <summary>
        ''' Four Integer flags, 16 bytes, filled by the library through the ByRef argument of
        ''' PCI2510_GetDevStatusDI and PCI2510_GetDevStatusDO. One record type serves both
        ''' directions, so its field order must suit both calls.
        ''' </summary>
        Dim bNotEmpty As Integer ''数据未空
        Dim bHalf As Integer     ''半空
        Dim bFull As Integer     ''满
        Dim bflow As Integer     ''溢出
    End Structure

    ''' <summary>
    ''' Sixteen Integer fields, 64 bytes in declared order. The same layout goes to the library in
    ''' PCI2510_InitDeviceInt and PCI2510_ModifyDeviceInt and comes back ByRef from
    ''' PCI2510_GetDeviceIntSrc.
    ''' </summary>
    Public Structure PCI2510_PARA_INT
        ''' <summary>
        ''' Each field's byte offset is four times its position: DI0Int at 0, DI0TrigInt at 16,
        ''' DIChannelChInt at 32, PMInt at 40 and DOStpInt at 60. Inserting a field anywhere moves
        ''' every flag after it.
        ''' </summary>
        Dim DI0Int As Integer                ''DI0产生中断=1 (DI标量)
        Dim DI1Int As Integer                '' Di1产生中断=1 (DI标量)
        Dim DI2Int As Integer                '' Di2产生中断=1 (DI标量)
        Dim DI3Int As Integer                '' Di3产生中断=1 (DI标量)
        Dim DI0TrigInt As Integer            '' DI0	在设置的方向上发生了触发，产生中断=1 (DI标量)
        Dim DI1TrigInt As Integer            ''DI1	在设置的方向上发生了触发，产生中断=1 (DI标量)
        Dim DI2TrigInt As Integer            '' DI2	在设置的方向上发生了触发，产生中断=1 (DI标量)
        Dim DI3TrigInt As Integer            ''DI3	在设置的方向上发生了触发，产生中断=1 (DI标量)
        Dim DIChannelChInt As Integer        '' DI 通道值被改变，产生中断=1 (DI标量)
        Dim DIStsChangeInt As Integer        ''DI 状态被改变，产生中断=1 (DI标量)
        Dim PMInt As Integer                 ''匹配中断=1 (DI标量)(无DI标量)
        Dim TimerInt As Integer              ''定时器溢出产生中断（无DI标量）
        Dim DIOverInt As Integer             ''DI溢出产生中断（无DI标量）
        Dim DOUnderInt As Integer            ''DO下溢产生中断（无DO标量）
        Dim DIStpInt As Integer              ''手动、DIO、DI停止产生中断 (无DI标量)
        Dim DOStpInt As Integer              ''手动、DIO、DO停止产生中断 (无DO标量)
    End Structure

    ''新增结构体，用于读取PCI2510的DIO状态信息
    Public Structure PCI2510_STATUS_DMA
        ''' <summary>
        ''' Laid out as 130 consecutive Integers, 520 bytes. iCurSegmentID is at offset 0,
        ''' bSegmentSts k at offset 4 + 4k (so bSegmentSts127 sits at 512), and bBufferOverflow
        ''' comes last at 516. PCI2510_GetDevStatusDmaDI and PCI2510_GetDevStatusDmaDO fill the
        ''' whole record through ByRef, so all 128 segment fields must stay in order even when fewer
        ''' segments are configured.
        ''' </summary>
        Dim iCurSegmentID As Integer ' 系统可以访问的当前Segment，可以进行读/写
        ''' <summary>
        ''' The segment flags are separate fields, not an array. Code that walks segments by number
        ''' cannot index them and must map each number to its field by name, for example with a
        ''' Select Case over the number.
        ''' </summary>
        Dim bSegmentSts0 As Integer ' Segment0的状态位
        Dim bSegmentSts1 As Integer ' Segment1的状态位
        Dim bSegmentSts2 As Integer ' Segment2的状态位
        Dim bSegmentSts3 As Integer ' Segment3的状态位
        Dim bSegmentSts4 As Integer ' Segment4的状态位
        Dim bSegmentSts5 As Integer ' Segment5的状态位
        Dim bSegmentSts6 As Integer ' Segment6的状态位
        Dim bSegmentSts7 As Integer ' Segment7的状态位
        Dim bSegmentSts8 As Integer ' Segment8的状态位
        Dim bSegmentSts9 As Integer ' Segment9的状态位
        Dim bSegmentSts10 As Integer ' Segment10的状态位
        Dim bSegmentSts11 As Integer ' Segment11的状态位
        Dim bSegmentSts12 As Integer ' Segment12的状态位
        Dim bSegmentSts13 As Integer ' Segment13的状态位
        Dim bSegmentSts14 As Integer ' Segment14的状态位
        Dim bSegmentSts15 As Integer ' Segment15的状态位
        Dim bSegmentSts16 As Integer ' Segment16的状态位
        Dim bSegmentSts17 As Integer ' Segment17的状态位
        Dim bSegmentSts18 As Integer ' Segment18的状态位
        Dim bSegmentSts19 As Integer ' Segment19的状态位
        Dim bSegmentSts20 As Integer ' Segment20的状态位
        Dim bSegmentSts21 As Integer ' Segment21的状态位
        Dim bSegmentSts22 As Integer ' Segment22的状态位
        Dim bSegmentSts23 As Integer ' Segment23的状态位
        Dim bSegmentSts24 As Integer ' Segment24的状态位
        Dim bSegmentSts25 As Integer ' Segment25的状态位
        Dim bSegmentSts26 As Integer ' Segment26的状态位
        Dim bSegmentSts27 As Integer ' Segment27的状态位
        Dim bSegmentSts28 As Integer ' Segment28的状态位
        Dim bSegmentSts29 As Integer ' Segment29的状态位
        Dim bSegmentSts30 As Integer ' Segment30的状态位
        Dim bSegmentSts31 As Integer ' Segment31的状态位
        Dim bSegmentSts32 As Integer ' Segment32的状态位
        Dim bSegmentSts33 As Integer ' Segment33的状态位
        Dim bSegmentSts34 As Integer ' Segment34的状态位
        Dim bSegmentSts35 As Integer ' Segment35的状态位
        Dim bSegmentSts36 As Integer ' Segment36的状态位
        Dim bSegmentSts37 As Integer ' Segment37的状态位
        Dim bSegmentSts38 As Integer ' Segment38的状态位
        Dim bSegmentSts39 As Integer ' Segment39的状态位
        Dim bSegmentSts40 As Integer ' Segment40的状态位
        Dim bSegmentSts41 As Integer ' Segment41的状态位
        Dim bSegmentSts42 As Integer ' Segment42的状态位
        Dim bSegmentSts43 As Integer ' Segment43的状态位
        Dim bSegmentSts44 As Integer ' Segment44的状态位
        Dim bSegmentSts45 As Integer ' Segment45的状态位
        Dim bSegmentSts46 As Integer ' Segment46的状态位
        Dim bSegmentSts47 As Integer ' Segment47的状态位
        Dim bSegmentSts48 As Integer ' Segment48的状态位
        Dim bSegmentSts49 As Integer ' Segment49的状态位
        Dim bSegmentSts50 As Integer ' Segment50的状态位
        Dim bSegmentSts51 As Integer ' Segment51的状态位
        Dim bSegmentSts52 As Integer ' Segment52的状态位
        Dim bSegmentSts53 As Integer ' Segment53的状态位
        Dim bSegmentSts54 As Integer ' Segment54的状态位
        Dim bSegmentSts55 As Integer ' Segment55的状态位
        Dim bSegmentSts56 As Integer ' Segment56的状态位
        Dim bSegmentSts57 As Integer ' Segment57的状态位
        Dim bSegmentSts58 As Integer ' Segment58的状态位
        Dim bSegmentSts59 As Integer ' Segment59的状态位
        Dim bSegmentSts60 As Integer ' Segment60的状态位
        Dim bSegmentSts61 As Integer ' Segment61的状态位
        Dim bSegmentSts62 As Integer ' Segment62的状态位
        Dim bSegmentSts63 As Integer ' Segment63的状态位
        ''' <summary>
        ''' bSegmentSts64 starts at byte 4 + 4 × 64 = 260, the midpoint of the flag block, which
        ''' spans bytes 4 to 515.
        ''' </summary>
        Dim bSegmentSts64 As Integer ' Segment64的状态位
        Dim bSegmentSts65 As Integer ' Segment65的状态位
        Dim bSegmentSts66 As Integer ' Segment66的状态位
        Dim bSegmentSts67 As Integer ' Segment67的状态位
        Dim bSegmentSts68 As Integer ' Segment68的状态位
        Dim bSegmentSts69 As Integer ' Segment69的状态位
        Dim bSegmentSts70 As Integer ' Segment70的状态位
        Dim bSegmentSts71 As Integer ' Segment71的状态位
        Dim bSegmentSts72 As Integer ' Segment72的状态位
        Dim bSegmentSts73 As Integer ' Segment73的状态位
        Dim bSegmentSts74 As Integer ' Segment74的状态位
        Dim bSegmentSts75 As Integer ' Segment75的状态位
        Dim bSegmentSts76 As Integer ' Segment76的状态位
        Dim bSegmentSts77 As Integer ' Segment77的状态位
        Dim bSegmentSts78 As Integer ' Segment78的状态位
        Dim bSegmentSts79 As Integer ' Segment79的状态位
        Dim bSegmentSts80 As Integer ' Segment80的状态位
        Dim bSegmentSts81 As Integer ' Segment81的状态位
        Dim bSegmentSts82 As Integer ' Segment82的状态位
        Dim bSegmentSts83 As Integer ' Segment83的状态位
        Dim bSegmentSts84 As Integer ' Segment84的状态位
        Dim bSegmentSts85 As Integer ' Segment85的状态位
        Dim bSegmentSts86 As Integer ' Segment86的状态位
        Dim bSegmentSts87 As Integer ' Segment87的状态位
        Dim bSegmentSts88 As Integer ' Segment88的状态位
        Dim bSegmentSts89 As Integer ' Segment89的状态位
        Dim bSegmentSts90 As Integer ' Segment90的状态位
        Dim bSegmentSts91 As Integer ' Segment91的状态位
        Dim bSegmentSts92 As Integer ' Segment92的状态位
        Dim bSegmentSts93 As Integer ' Segment93的状态位
        Dim bSegmentSts94 As Integer ' Segment94的状态位
        Dim bSegmentSts95 As Integer ' Segment95的状态位
        Dim bSegmentSts96 As Integer ' Segment96的状态位
        Dim bSegmentSts97 As Integer ' Segment97的状态位
        Dim bSegmentSts98 As Integer ' Segment98的状态位
        Dim bSegmentSts99 As Integer ' Segment99的状态位
        Dim bSegmentSts100 As Integer ' Segment100的状态位
        Dim bSegmentSts101 As Integer ' Segment101的状态位
        Dim bSegmentSts102 As Integer ' Segment102的状态位
        Dim bSegmentSts103 As Integer ' Segment103的状态位
        Dim bSegmentSts104 As Integer ' Segment104的状态位
        Dim bSegmentSts105 As Integer ' Segment105的状态位
        Dim bSegmentSts106 As Integer ' Segment106的状态位
        Dim bSegmentSts107 As Integer ' Segment107的状态位
        Dim bSegmentSts108 As Integer ' Segment108的状态位
        Dim bSegmentSts109 As Integer ' Segment109的状态位
        Dim bSegmentSts110 As Integer ' Segment110的状态位
        Dim bSegmentSts111 As Integer ' Segment111的状态位
        Dim bSegmentSts112 As Integer ' Segment112的状态位
        Dim bSegmentSts113 As Integer ' Segment113的状态位
        Dim bSegmentSts114 As Integer ' Segment114的状态位
        Dim bSegmentSts115 As Integer ' Segment115的状态位
        Dim bSegmentSts116 As Integer ' Segment116的状态位
        Dim bSegmentSts117 As Integer ' Segment117的状态位
        Dim bSegmentSts118 As Integer ' Segment118的状态位
        Dim bSegmentSts119 As Integer ' Segment119的状态位
        Dim bSegmentSts120 As Integer ' Segment120的状态位
        Dim bSegmentSts121 As Integer ' Segment121的状态位
        Dim bSegmentSts122 As Integer ' Segment122的状态位
        Dim bSegmentSts123 As Integer ' Segment123的状态位
        Dim bSegmentSts124 As Integer ' Segment124的状态位
        Dim bSegmentSts125 As Integer ' Segment125的状态位
        Dim bSegmentSts126 As Integer ' Segment126的状态位
        Dim bSegmentSts127 As Integer ' Segment127的状态位
        ''' <summary>
        ''' bBufferOverflow follows all 128 segment flags at offset 516. Adding or dropping a
        ''' segment field would move it, and the library would write the overflow flag into a
        ''' different member.
        ''' </summary>
        Dim bBufferOverflow As Integer ' 整个Buffer的状态,  0 - 无溢出; 1 - 发生了溢出
    End Structure

    '---------------------------------------------------------------------------
    '
    ' Declare Windows Function API for PCI2510.
    '
    '---------------------------------------------------------------------------

    Public Declare Function PCI2510_CreateDevice Lib "PCI2510_32" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    ''' <summary>
    ''' Both create calls return the Integer handle that the other device calls take as hDevice.
    ''' PCI2510_CreateDevice takes a logical ID and this call takes a physical ID. Through the
    ''' Optional default, either call made with no argument asks for ID 0.
    ''' </summary>
    Public Declare Function PCI2510_CreateDeviceEx Lib "PCI2510_32" (Optional ByVal DevicePhysID As Integer = 0) As Integer
    ''' <summary>
    ''' The count is queried through hDevice, so a handle from a create call must already exist.
    ''' </summary>
    Public Declare Function PCI2510_GetDeviceCount Lib "PCI2510_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' A Declare Boolean return is marshaled as a 4-byte Win32 BOOL, so any nonzero result reads as
    ''' True, and this holds for every Boolean function in the module. The two IDs come back through
    ''' the ByRef Integers, so a handle from either create call can report both its logical and its
    ''' physical ID.
    ''' </summary>
    Public Declare Function PCI2510_GetDeviceCurrentID Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI2510_ListDeviceDlg Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' Takes back the handle from PCI2510_CreateDevice or PCI2510_CreateDeviceEx. DMA and interrupt
    ''' setups have their own release calls further on, PCI2510_ReleaseDeviceDmaDI,
    ''' PCI2510_ReleaseDeviceDmaDO and PCI2510_ReleaseDeviceInt, which take the same hDevice. An
    ''' event from PCI2510_CreateSystemEvent goes back through PCI2510_ReleaseSystemEvent as hEvent.
    ''' </summary>
    Public Declare Function PCI2510_ReleaseDevice Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    '新加入函数 通过这个函数设置CARD为DI或者DO，用DI，DO函数之前必须先用这个函数设置
    Public Declare Function PCI2510_SelectDIOChannel Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal DIOChannelMode As Integer) As Boolean
    '清空设备的DI FIFO 
    Public Declare Function PCI2510_ClrDIFIFO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' 设置终端匹配 
    Public Declare Function PCI2510_EnableDITerminator Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean

    '-------------------------------------------------------------------------------
    ' Function InitDeviceDI() declare:
    Public Declare Function PCI2510_InitDeviceDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDIPara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function StartDeviceDI() declare:
    Public Declare Function PCI2510_StartDeviceDI Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function SetDICompareValue() declare:
    Public Declare Function PCI2510_SetDICompareValue Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal ulCmpValue As UInt32) As Boolean
    ' Function ReadDeviceProDI_Npt() declare:
    Public Declare Function PCI2510_ReadDeviceProDI_Npt Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal DIBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    ' Function GetDevStatusDI() declare:
    Public Declare Function PCI2510_GetDevStatusDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDIStatus As PCI2510_STATUS_DIO) As Boolean
    ' Function ReadDeviceProDI_Half() declare:
    Public Declare Function PCI2510_ReadDeviceProDI_Half Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal DIBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    ' Function StopDeviceDI() declare:
    Public Declare Function PCI2510_StopDeviceDI Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    ' Function InitDeviceDmaDI() declare:
    Public Declare Function PCI2510_InitDeviceDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal DIBuffer(,) As UInt32, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pDIPara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function StartDeviceDmaDI() declare:
    Public Declare Function PCI2510_StartDeviceDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function GetDevStatusDmaDI() declare:
    Public Declare Function PCI2510_GetDevStatusDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI2510_STATUS_DMA) As Boolean
    ' Function SetDevStatusDmaDI() declare:
    Public Declare Function PCI2510_SetDevStatusDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean
    ' Function StopDeviceDmaDI() declare:
    Public Declare Function PCI2510_StopDeviceDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function ReleaseDeviceDmaDI() declare:
    Public Declare Function PCI2510_ReleaseDeviceDmaDI Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean

    '-----------------------------------------------------------------------
    '清空设备的DO FIFO
    Public Declare Function PCI2510_ClrDOFIFO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' 设置终端匹配 
    Public Declare Function PCI2510_EnableDOTerminator Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean
    '-------------------------------------------------------------------------------'-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------'-------------------------------------------------------------------------------
    ' Function InitDeviceDO() declare:
    Public Declare Function PCI2510_InitDeviceDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDOPara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function StartDeviceDO() declare:
    Public Declare Function PCI2510_StartDeviceDO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function GetDevStatusDO() declare:
    Public Declare Function PCI2510_GetDevStatusDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDOStatus As PCI2510_STATUS_DIO) As Boolean
    ' Function WriteDeviceProDO() declare:
    Public Declare Function PCI2510_WriteDeviceProDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal DOBuffer() As UInt32, ByVal nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    ' Function StopDeviceDO() declare:
    Public Declare Function PCI2510_StopDeviceDO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean

    '-------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    ' PCI2510 DO DMA Operation Function.
    ' Function InitDeviceDmaDO() declare:
    Public Declare Function PCI2510_InitDeviceDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal DOBuffer(,) As UInt32, ByVal nWriteSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pDOPara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function StartDeviceDmaDO() declare:
    Public Declare Function PCI2510_StartDeviceDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function GetDevStatusDmaDO() declare:
    Public Declare Function PCI2510_GetDevStatusDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI2510_STATUS_DMA) As Boolean
    ' Function SetDevStatusDmaDO() declare:
    Public Declare Function PCI2510_SetDevStatusDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean
    ' Function StopDeviceDmaDO() declare:
    Public Declare Function PCI2510_StopDeviceDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function ReleaseDeviceDmaDO() declare:
    Public Declare Function PCI2510_ReleaseDeviceDmaDO Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    '-------------------------------------------------------------------------------
    ' Function SetCurrentDO() declare:
    Public Declare Function PCI2510_SetCurrentDO Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal byDOSts() As Byte) As Boolean
    ' Function GetCurrentDI() declare:
    Public Declare Function PCI2510_GetCurrentDI Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal byDISts() As Byte) As Boolean
    '-------------------------------------------------------------------------------
    ' Function InitDeviceInt() declare:

    Public Declare Function PCI2510_InitDeviceInt Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal hEventInt As Integer, ByRef pIntPara As PCI2510_PARA_INT) As Boolean
    ' Function ReleaseDeviceInt() declare:
    Public Declare Function PCI2510_ReleaseDeviceInt Lib "PCI2510_32" (ByVal hDevice As Integer) As Boolean
    ' Function ModifyDeviceInt() declare:
    Public Declare Function PCI2510_ModifyDeviceInt Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pIntPara As PCI2510_PARA_INT) As Boolean

    '-------------------------------------------------------------------------------
    ' Function GetDeviceIntSrc() declare:
    Public Declare Function PCI2510_GetDeviceIntSrc Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pIntPara As PCI2510_PARA_INT) As Boolean
    ' Function GetDeviceIntCount() declare:
    Public Declare Function PCI2510_GetDeviceIntCount Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pIntSrc As UInt32) As Boolean

    '-------------------------------------------------------------------------------
    ' Function SetDeviceCNT() declare:
    Public Declare Function PCI2510_SetDeviceCNT Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal ContrlMode As UInt32, ByVal CNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean
    ' Function GetDeviceCNT() declare:
    Public Declare Function PCI2510_GetDeviceCNT Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pCNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean

    '-------------------------------------------------------------------------------
    ' Function SaveParaDIMode() declare:
    Public Declare Function PCI2510_SaveParaDIMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function LoadParaDIMode() declare:
    Public Declare Function PCI2510_LoadParaDIMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function ResetParaDIMode() declare:
    Public Declare Function PCI2510_ResetParaDIMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function SaveParaDOMode() declare:
    Public Declare Function PCI2510_SaveParaDOMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function LoadParaDOMode() declare:
    Public Declare Function PCI2510_LoadParaDOMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ' Function ResetParaDOMode() declare:
    Public Declare Function PCI2510_ResetParaDOMode Lib "PCI2510_32" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean

    '-------------------------------------------------------------------------------
    ' Function GetDeviceBar() declare:
    Public Declare Function PCI2510_GetDeviceBar Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal pulPCIBar As UInt32) As Boolean

    '-------------------------------------------------------------------------------
    ' Function WriteRegisterByte() declare:
    Public Declare Function PCI2510_WriteRegisterByte Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    ' Function WriteRegisterWord() declare:
    Public Declare Function PCI2510_WriteRegisterWord Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    ' Function WriteRegisterULong() declare:
    Public Declare Function PCI2510_WriteRegisterULong Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    ' Function ReadRegisterByte() declare:
    Public Declare Function PCI2510_ReadRegisterByte Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte
    ' Function ReadRegisterWord() declare:
    Public Declare Function PCI2510_ReadRegisterWord Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    ' Function ReadRegisterULong() declare:
    Public Declare Function PCI2510_ReadRegisterULong Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32

    '-------------------------------------------------------------------------------
    ' Function WritePortByte() declare:
    Public Declare Function PCI2510_WritePortByte Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As Byte) As Integer
    ' Function WritePortWord() declare:
    Public Declare Function PCI2510_WritePortWord Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt16) As Integer
    ' Function WritePortULong() declare:
    Public Declare Function PCI2510_WritePortULong Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt32) As Integer
    ' Function ReadPortByte() declare:
    Public Declare Function PCI2510_ReadPortByte Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As Byte
    ' Function ReadPortWord() declare:
    Public Declare Function PCI2510_ReadPortWord Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt16
    ' Function ReadPortULong() declare:
    Public Declare Function PCI2510_ReadPortULong Lib "PCI2510_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt32

    '-------------------------------------------------------------------------------
    ' Function CreateSystemEvent() declare:
    Public Declare Function PCI2510_CreateSystemEvent Lib "PCI2510_32" () As Integer
    ' Function ReleaseSystemEvent() declare:
    Public Declare Function PCI2510_ReleaseSystemEvent Lib "PCI2510_32" (ByVal hEvent As Integer) As Integer


End Module
End Namespace
