' Exposes the native PCI2510_64 library to managed code through constant groups that encode mode
' choices, Integer-only structures that cross the native boundary by reference, and Declare
' bindings for device, FIFO, DMA, interrupt, counter and register access. Nothing is stored here.
' Every call after device creation carries the Integer handle returned by PCI2510_CreateDevice or
' PCI2510_CreateDeviceEx, and the native side holds the rest. The names suggest a path: fill a
' PCI2510_PARA_MODE_DIO from the constants, pass it to an Init call, move data through the
' Read/Write or DMA calls, then read progress back into the status structures. Each direction's
' calls are declared in Init, Start, Stop, Release order.
Namespace Sys
''' <summary>
''' As a Module, its members are shared and reachable anywhere in Sys without the module name, so
''' PCI2510_CreateDevice can be called directly.
''' </summary>
Module PCI2510

#Region "Constant"
    '//PCI2510 Config colde
    Public Const PCI2510_INPUTOROUTPUT_INVALIDATE = 0    'PCI2510 Input/Output mode setting
    Public Const PCI2510_INPUTOROUTPUT_GENERAL = 1       'PCI2510 Input/Output mode setting
    Public Const PCI2510_INPUTOROUTPUT_HANDSHAKE = 2     'PCI2510 Input/Output mode setting

    ''' <summary>
    ''' These are exclusive choices, not bit flags: 1 Or 2 gives 3, which is PCI2510_CLOCKSRC_10M,
    ''' so ClkSource should hold exactly one of them.
    ''' </summary>
    Public Const PCI2510_CLOCKSRC_INVALIDATE = 0      '//Invalidate Data flow control
    Public Const PCI2510_CLOCKSRC_20M = 1	            '//20MHz X'tal
    Public Const PCI2510_CLOCKSRC_15M = 2	            '//15MHz X'tal
    Public Const PCI2510_CLOCKSRC_10M = 3	            '//10MHz X'tal
    Public Const PCI2510_CLOCKSRC_IN = 4	              '//Input from CLK IN source
    Public Const PCI2510_CLOCKSRC_OUT = 5	            '//Clock Output as EXTCLK signal (Master mode)

    ''' <summary>
    ''' The start and stop groups share numbering (1 software, 2 trigger edge, 3 data presence), but
    ''' keep the STR names for StartMode and the STP names for StopMode.
    ''' </summary>
    Public Const PCI2510_STRMODE_INVALIDATE = 0   '//Invalidate Start mode
    Public Const PCI2510_STRMODE_SOFT = 1	        '//Start by call the driver function
    Public Const PCI2510_STRMODE_DIOSTR = 2	      '//Start by Trig_IN signal (rising or falling edge)
    Public Const PCI2510_STRMODE_DI = 3	          '//Start when Data IN signal available

    Public Const PCI2510_STPMODE_INVALIDATE = 0   '//Invalidate Stop mode
    Public Const PCI2510_STPMODE_SOFT = 1	        '//Stop by call the driver function
    Public Const PCI2510_STPMODE_DIOSTR = 2	      '//Stop by Trig_IN signal (rising or falling edge)
    Public Const PCI2510_STPMODE_DI = 3	          '//Stop when Data IN signal unavailable

    ''' <summary>
    ''' In every pair below the first member is 0 and the second is 1, so a zero-filled structure
    ''' has each of these fields at its POSITIVE member.
    ''' </summary>
    Public Const PCI2510_STRTRIGDIR_POSITIVE = 0  '//setting the rising edge trigger
    Public Const PCI2510_STRTRIGDIR_NEGATIVE = 1  '//setting the falling edge trigger
    Public Const PCI2510_STPTRIGDIR_POSITIVE = 0  '//setting the rising edge trigger
    Public Const PCI2510_STPTRIGDIR_NEGATIVE = 1  '//setting the falling edge trigger
    Public Const PCI2510_REQTRIGDIR_POSITIVE = 0  '//setting the rising edge trigger
    Public Const PCI2510_REQTRIGDIR_NEGATIVE = 1  '//setting the falling edge trigger
    Public Const PCI2510_ACKTRIGDIR_POSITIVE = 0  '//setting the rising edge trigger
    Public Const PCI2510_ACKTRIGDIR_NEGATIVE = 1  '//setting the falling edge trigger
    ''' <summary>
    ''' The word choice clocks once per 2 bytes and the byte choice once per byte, so moving 1024
    ''' bytes takes 512 clocks against 1024.
    ''' </summary>
    Public Const PCI2510_CLKWORDMODEDIR_POSITIVE = 0  '//send the clock every word (2 bytes)
    Public Const PCI2510_CLKWORDMODEDIR_NEGATIVE = 1  '//send the clock every byte

    ''' <summary>
    ''' Burst is 0, so a zero-filled structure selects burst handshake unless HandShakeMode is set
    ''' to the 8255 value.
    ''' </summary>
    Public Const PCI2510_HANDSHAKEMODE_BURST = 0  '//only send clock and transfer data
    Public Const PCI2510_HANDSHAKEMODE_8255 = 1   '//using the REQ, ACK handshake signals to Transfer data

    ''' <summary>
    ''' PCI2510_STATUS_DMA has exactly 128 per-segment fields, numbered 0 to 127, so an
    ''' nSegmentCount above this value has no status field to report into.
    ''' </summary>
    Public Const MAX_SEGMENT_COUNT = 128   '//Maximum extendible segment numbers


    'PCI2510 Drive Function Control Card
    Public Const PCI2510_GATEMODE_POSITIVE_0 = 0
    ''' <summary>
    ''' These are consecutive codes from 0 to 5. Only 1 and 5 carry the RISING name, and the rest
    ''' carry POSITIVE.
    ''' </summary>
    Public Const PCI2510_GATEMODE_RISING_1 = 1
    Public Const PCI2510_GATEMODE_POSITIVE_2 = 2
    Public Const PCI2510_GATEMODE_POSITIVE_3 = 3
    Public Const PCI2510_GATEMODE_POSITIVE_4 = 4
    Public Const PCI2510_GATEMODE_RISING_5 = 5

    ''' <summary>
    ''' Read is 0, while Create (&amp;H1000 = 4096) and typeText (&amp;H4000 = 16384) each sit on
    ''' their own bit, so either can be Or-ed onto an access value. For example, PCI2510_modeCreate
    ''' Or PCI2510_modeWrite = &amp;H1001 = 4097, and Or-ing in modeRead changes nothing.
    ''' </summary>
    Public Const PCI2510_modeRead = &H0
    Public Const PCI2510_modeWrite = &H1
    Public Const PCI2510_modeReadWrite = &H2
    Public Const PCI2510_modeCreate = &H1000
    Public Const PCI2510_typeText = &H4000

    'Different hardware buffer size
    Public Const FIFO_IDT7202_LENGTH = &H400  '1K 
    ''' <summary>
    ''' With the 1K value above, each size doubles the last: 1024, 2048, 4096, 8192, 16384 and
    ''' 32768. With no As clause the literals are Integer, so &amp;H8000 is the positive 32768.
    ''' </summary>
    Public Const FIFO_IDT7203_LENGTH = &H800  '2K
    Public Const FIFO_IDT7204_LENGTH = &H1000  '4K
    Public Const FIFO_IDT7205_LENGTH = &H2000  '8K
    Public Const FIFO_IDT7206_LENGTH = &H4000   '16K 
    Public Const FIFO_IDT7207_LENGTH = &H8000  '32K

#End Region


#Region "Structure"
    ''PCI2510 Digital mode setting structure 
    Public Structure PCI2510_PARA_MODE_DIO

        ''' <summary>
        ''' Every field is a 32-bit Integer laid out in declaration order, because a Structure
        ''' defaults to sequential layout. The whole block goes ByRef to the Init, Save, Load and
        ''' Reset calls, so reordering, adding or retyping a field shifts every later field as the
        ''' native side reads it. A New instance has all eleven fields at 0. That picks the
        ''' INVALIDATE entries for InOutMode, ClkSource, StartMode and StopMode, the 0 member of
        ''' each direction pair, and burst handshake.
        ''' </summary>
        Public InOutMode As Integer	              '//Set IO mode
        Public ClkSource As Integer	              '//Set Clock source
        ''' <summary>
        ''' No constant group exists for ClkFrequency; it holds a plain number set beside ClkSource.
        ''' </summary>
        Public ClkFrequency As Integer	          '//Set Clock frequency of specific Clock source
        Public StartMode As Integer                '//Set start trigger source
        Public StopMode As Integer	                '//Set stop trigger source	
        Public StartTrigMode As Integer	          '//Set start trigger signal direction
        Public StopTrigMode As Integer	            '//Set stop trigger signal direction	
        Public ReqTrigMode As Integer	            '//Set REQ signal direction of Handshake mode
        Public AckTrigMode As Integer	            '//Set ACK signal direction of Handshake mode
        Public ClkWorkMode As Integer	            '//Set Clock mode for Transfer word or byte	
        Public HandShakeMode As Integer	          '//Set Handshake mode
    End Structure

    'PCI2510 Digital Input/Output status structure
    Public Structure PCI2510_STATUS_DIO

        ''' <summary>
        ''' Four Integer flags are filled ByRef by PCI2510_GetDevStatusDI or PCI2510_GetDevStatusDO.
        ''' Both calls use this one shape, so the field order must stay as declared for either
        ''' direction.
        ''' </summary>
        Public bNotEmpty As Integer	              '//Set when DIO buffer is Not Empty
        Public bHalf As Integer	                  '//Set when DIO buffer is Half Full	
        Public bFull As Integer 	                  '//Set when DIO buffer is Full	
        Public bflow As Integer	                  '//Set when DIO buffer is Underflow/Overflow	
    End Structure

    'PCI2510 Digital Input/Output Interrupt settings
    Public Structure PCI2510_PARA_INT

        ''' <summary>
        ''' Sixteen Integer fields go ByRef to PCI2510_InitDeviceInt and PCI2510_ModifyDeviceInt,
        ''' and the same shape is filled by PCI2510_GetDeviceIntSrc. One layout therefore carries
        ''' both the settings and the reported sources, and its field order must not change.
        ''' </summary>
        Public DI0Int As Integer        'DI0 state change Int
        Public DI1Int As Integer        'DI1 state change Int
        Public DI2Int As Integer        'DI2 state change Int
        Public DI3Int As Integer        'DI3 state change Int
        Public DI0TrigInt As Integer    'DI0 Trigger signal Int
        Public DI1TrigInt As Integer    'DI1 Trigger signal Int
        Public DI2TrigInt As Integer    'DI2 Trigger signal Int
        Public DI3TrigInt As Integer    'DI3 Trigger signal Int
        Public DIChannelChInt As Integer    'DI0 or DI1 or DI2 or DI3
        Public DIStsChangeInt As Integer  'DI0~3 state change Int
        Public PMInt As Integer           'DI/DO Parity Matched
        Public TimerInt As Integer        'Internal Hardware Timer Int
        Public DIOverInt As Integer       'DI 2048 buffer Overflow
        Public DOUnderInt As Integer      'DO 2048 buffer Underflow
        Public DIStpInt As Integer        'DI 2048 buffer empty(stop)
        Public DOStpInt As Integer        'DO 2048 buffer empty(stop)
    End Structure

    ''' <summary>
    ''' Holds the current segment ID, then one Integer per segment from 0 to 127, then the overflow
    ''' flag: 130 Integers, or 520 bytes, filled ByRef by the GetDevStatusDma calls. The segment
    ''' entries are separate inline fields, so code must pick a segment's flag by field name. With
    ''' zero-based numbering, segment ID 5 matches bSegmentSts5.
    ''' </summary>
    Public Structure PCI2510_STATUS_DMA
        Public iCurSegmentID As Integer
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
        Public bSegmentSts127 As Integer
        ''' <summary>
        ''' This field follows 129 Integers of 4 bytes, so it sits at byte offset 516. Any change to
        ''' the number of segment fields moves it.
        ''' </summary>
        Public bBufferOverflow As Integer     'for Di is DI buffer overflow 
    End Structure

#End Region


#Region "PCI2510 driver function for VB 32 bit"
    '//Set Library 64bit if you use Kernel.dll 64bit to replace 32bit header file
    'for API under PCI2510 device control
    Declare Function PCI2510_CreateDevice Lib "PCI2510_64" (Optional ByVal DeviceLgcID As Integer = Nothing) As Integer
    ''' <summary>
    ''' Both creators return the Integer handle that every later call takes as hDevice. An omitted
    ''' Optional argument is Nothing, which for Integer is 0, so PCI2510_CreateDevice() passes
    ''' logical ID 0 and PCI2510_CreateDeviceEx() passes physical ID 0.
    ''' </summary>
    Declare Function PCI2510_CreateDeviceEx Lib "PCI2510_64" (Optional ByVal DevicePhysID As Integer = Nothing) As Integer
    Declare Function PCI2510_GetDeviceCount Lib "PCI2510_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs come back through the ByRef arguments. Booleans in these Declares, whether returned
    ''' or passed like bEnable, marshal by default as a 4-byte Win32 BOOL.
    ''' </summary>
    Declare Function PCI2510_GetDeviceCurrentID Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI2510_ListDeviceDlg Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' This pairs with the two create calls above. The DMA and interrupt setups have their own
    ''' Release declarations further down.
    ''' </summary>
    Declare Function PCI2510_ReleaseDevice Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean

    'for pipo
    'DI in DO out
    Declare Function PCI2510_SelectDIOChannel Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal DIOChannelMode As Integer) As Boolean

    'DI function control
    Declare Function PCI2510_ClrDIFIFO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_EnableDITerminator Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean
    ''' <summary>
    ''' pDIPara goes ByRef, so the native side reads the caller's PCI2510_PARA_MODE_DIO in place.
    ''' Fill it from the constant groups before this call.
    ''' </summary>
    Declare Function PCI2510_InitDeviceDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDIPara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_StartDeviceDI Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' The compare value is a UInt32 passed by value, so the full unsigned 32-bit range, up to
    ''' &amp;HFFFFFFFFUI, can be given without sign conversion.
    ''' </summary>
    Declare Function PCI2510_SetDICompareValue Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal ulCmpValue As UInt32) As Boolean
    ''' <summary>
    ''' With no ByVal or ByRef keyword, nReadSizeWords is passed by value, while nRetSizeWords is
    ''' ByRef and carries the returned count back. DIBuffer should hold at least nReadSizeWords
    ''' elements; for a request of 1024, Dim buf(1023) As UInt32 gives exactly 1024.
    ''' </summary>
    Declare Function PCI2510_ReadDeviceProDI_Npt Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal DIBuffer() As UInt32, nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI2510_GetDevStatusDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDIStatus As PCI2510_STATUS_DIO) As Boolean
    ''' <summary>
    ''' Same argument shape as the _Npt read: the request size goes by value and the count comes
    ''' back through nRetSizeWords.
    ''' </summary>
    Declare Function PCI2510_ReadDeviceProDI_Half Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal DIBuffer() As UInt32, nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI2510_StopDeviceDI Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean

    'DIO DMA control
    Declare Function PCI2510_InitDeviceDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, _
                                         ByVal DIBuffer(,) As UInt32, _
                                         nReadSizeWords As Integer, _
                                         nSegmentCount As Integer, _
                                         nSegmentSizeWords As Integer, _
                                         ByRef pDIPara As PCI2510_PARA_MODE_DIO) As Boolean
    ''' <summary>
    ''' PCI2510_InitDeviceDmaDI above takes a two-dimensional DIBuffer(,) with nSegmentCount and
    ''' nSegmentSizeWords passed by value. A .NET array is row-major, so Dim buf(7, 511) As UInt32
    ''' gives 8 contiguous rows of 512, 4096 elements in total, matching 8 segments of 512 words.
    ''' Keep nSegmentCount at or below MAX_SEGMENT_COUNT.
    ''' </summary>
    Declare Function PCI2510_StartDeviceDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' The status lands in the caller's PCI2510_STATUS_DMA through ByRef, with per-segment flags at
    ''' fixed offsets.
    ''' </summary>
    Declare Function PCI2510_GetDevStatusDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI2510_STATUS_DMA) As Boolean
    ''' <summary>
    ''' iClrBufferID is an Integer segment ID, in the same zero-based numbering as the bSegmentSts
    ''' field names.
    ''' </summary>
    Declare Function PCI2510_SetDevStatusDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean
    Declare Function PCI2510_StopDeviceDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' This is declared separately from PCI2510_StopDeviceDmaDI and from PCI2510_ReleaseDevice, so
    ''' each is its own call.
    ''' </summary>
    Declare Function PCI2510_ReleaseDeviceDmaDI Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean

    'DO Function control
    Declare Function PCI2510_ClrDOFIFO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_EnableDOTerminator Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean
    ''' <summary>
    ''' It takes the same PCI2510_PARA_MODE_DIO shape as the DI side, so one structure type
    ''' configures either direction.
    ''' </summary>
    Declare Function PCI2510_InitDeviceDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDOPara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_StartDeviceDO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_GetDevStatusDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDOStatus As PCI2510_STATUS_DIO) As Boolean
    ''' <summary>
    ''' nWriteSizeWords goes by value and nRetSizeWords comes back ByRef. DOBuffer must hold at
    ''' least nWriteSizeWords elements, because only that count tells the native side how far to
    ''' read.
    ''' </summary>
    Declare Function PCI2510_WriteDeviceProDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal DOBuffer() As UInt32, _
                                                       nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    Declare Function PCI2510_StopDeviceDO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean

    'DO DMA control
    Declare Function PCI2510_InitDeviceDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, _
                                         ByVal DOBuffer(,) As UInt32, _
                                         nWriteSizeWords As Integer, _
                                         nSegmentCount As Integer, _
                                         nSegmentSizeWords As Integer, _
                                         ByRef pDOPara As PCI2510_PARA_MODE_DIO) As Boolean
    ''' <summary>
    ''' This group mirrors the DI DMA group. PCI2510_InitDeviceDmaDO above takes a DOBuffer(,) of
    ''' segments, and the status, segment and teardown calls follow in the same order, sharing
    ''' PCI2510_STATUS_DMA.
    ''' </summary>
    Declare Function PCI2510_StartDeviceDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_GetDevStatusDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI2510_STATUS_DMA) As Boolean
    Declare Function PCI2510_SetDevStatusDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean
    Declare Function PCI2510_StopDeviceDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_ReleaseDeviceDmaDO Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean

    'DI or DO
    Declare Function PCI2510_SetCurrentDO Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal byDOSts() As Byte) As Boolean
    ''' <summary>
    ''' byDOSts and byDISts are Byte arrays the caller sizes. The DI state lands in the array given,
    ''' not in the Boolean result.
    ''' </summary>
    Declare Function PCI2510_GetCurrentDI Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal byDISts() As Byte) As Boolean

    'PCI2510 Interrupt proc
    Declare Function PCI2510_InitDeviceInt Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal hEventInt As Integer, _
                                                             ByRef pIntPara As PCI2510_PARA_INT) As Boolean
    ''' <summary>
    ''' PCI2510_InitDeviceInt takes both an event handle and the PCI2510_PARA_INT. The modify and
    ''' source calls below take only the structure.
    ''' </summary>
    Declare Function PCI2510_ReleaseDeviceInt Lib "PCI2510_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI2510_ModifyDeviceInt Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pIntPara As PCI2510_PARA_INT) As Boolean
    Declare Function PCI2510_GetDeviceIntSrc Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pIntPara As PCI2510_PARA_INT) As Boolean
    ''' <summary>
    ''' The count arrives through the ByRef UInt32, not through the Boolean result.
    ''' </summary>
    Declare Function PCI2510_GetDeviceIntCount Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pIntSrc As UInt32) As Boolean

    'Counter 
    Declare Function PCI2510_SetDeviceCNT Lib "PCI2510_64" (ByVal hDevice As Integer, ByVal ContrlMode As UInt32, ByVal CNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean
    ''' <summary>
    ''' The read value lands in pCNTVal ByRef, and the channel is a UInt32 passed by value.
    ''' </summary>
    Declare Function PCI2510_GetDeviceCNT Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pCNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean

    'PCI2510 digital input/output mode setting function
    Declare Function PCI2510_SaveParaDIMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    ''' <summary>
    ''' Save, Load and Reset all take the mode structure ByRef, so the native side can both read and
    ''' overwrite the caller's copy. DI and DO each have their own three calls.
    ''' </summary>
    Declare Function PCI2510_LoadParaDIMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_ResetParaDIMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDIModePara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_SaveParaDOMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_LoadParaDOMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean
    Declare Function PCI2510_ResetParaDOMode Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pDOModePara As PCI2510_PARA_MODE_DIO) As Boolean

    'PCI BAR for editor
    Declare Function PCI2510_GetDeviceBar Lib "PCI2510_64" (ByVal hDevice As Integer, ByRef pulPCIBar As UInt32) As Boolean

    'memory mapping
    Declare Function PCI2510_WriteRegisterByte Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32, _
                                                                             ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' The write calls differ only in the Value type: Byte, UInt16 or UInt32. OffsetBytes counts
    ''' bytes, so a UInt32 three slots past LinearAddr is at offset 12.
    ''' </summary>
    Declare Function PCI2510_WriteRegisterWord Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32, _
                                                                             ByVal Value As UInt16) As Boolean
    Declare Function PCI2510_WriteRegisterULong Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32, _
                                                                             ByVal Value As UInt32) As Boolean
    ''' <summary>
    ''' The read calls return the value itself with no success flag, so the result alone cannot show
    ''' whether the read succeeded.
    ''' </summary>
    Declare Function PCI2510_ReadRegisterByte Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32) As Byte
    Declare Function PCI2510_ReadRegisterWord Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32) As UInt16
    Declare Function PCI2510_ReadRegisterULong Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                                             ByVal LinearAddr As UInt32, _
                                                                             ByVal OffsetBytes As UInt32) As UInt32

    'port mapping
    Declare Function PCI2510_WritePortByte Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32, _
                                                               ByVal Value As Byte) As Integer
    ''' <summary>
    ''' Port writes return Integer rather than Boolean, and nPort is a UInt32 port number passed by
    ''' value.
    ''' </summary>
    Declare Function PCI2510_WritePortWord Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32, _
                                                               ByVal Value As UInt16) As Integer
    Declare Function PCI2510_WritePortULong Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32, _
                                                               ByVal Value As UInt32) As Integer
    ''' <summary>
    ''' Like the register reads, port reads return the value directly in the width named by the
    ''' function.
    ''' </summary>
    Declare Function PCI2510_ReadPortByte Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32) As Byte
    Declare Function PCI2510_ReadPortWord Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32) As UInt16
    Declare Function PCI2510_ReadPortULong Lib "PCI2510_64" (ByVal hDevice As Integer, _
                                                               ByVal nPort As UInt32) As UInt32

    'for user mode create a system event and release it
    Declare Function PCI2510_CreateSystemEvent Lib "PCI2510_64" () As Integer
    ''' <summary>
    ''' It takes the Integer handle from PCI2510_CreateSystemEvent, the same type passed above as
    ''' hDmaEvent and hEventInt.
    ''' </summary>
    Declare Function PCI2510_ReleaseSystemEvent Lib "PCI2510_64" (ByVal hEvent As Integer) As Integer

#End Region

End Module
End Namespace
