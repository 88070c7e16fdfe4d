Imports System
Imports System.Runtime.InteropServices

Namespace Sys

''' <summary>
''' Every call binds to the 32-bit driver library by name. Structures below are laid out field by
''' field in declaration order, which is the layout the driver reads.
''' </summary>
Module PXI9606

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                      PXI9606 Constants 

    Public Const PXI9606_ADMODE_SE = 0             'single-ended input
    Public Const PXI9606_ADMODE_DI = 1             'differential input

    ''' <summary>
    ''' Gain is 2 raised to the code: code 2 gives 4, code 3 gives 8.
    ''' </summary>
    Public Const PXI9606_GAINS_1MULT = 0           'Gain equals to 1
    Public Const PXI9606_GAINS_2MULT = 1           'Gain equals to 2
    Public Const PXI9606_GAINS_4MULT = 2           'Gain equals to 4
    Public Const PXI9606_GAINS_8MULT = 3           'Gain_equals 8

    Public Const PXI9606_INPUT_0_P5000mV = 0        'The AD Input Range is (0V, +5V)
    Public Const PXI9606_INPUT_0_P10000mV = 1        'The AD Input Range is (0V, +10V)
    Public Const PXI9606_INPUT_N5000_P5000mV = 2     'The AD Input Range is (-5V, +5V)
    Public Const PXI9606_INPUT_N10000_P10000mV = 3     'The AD Input Range is (-10V, +10V)

    Public Const PXI9606_TRIGMODE_SOFT = 0              'soft trigger AD start
    Public Const PXI9606_TRIGMODE_POST = 1              'posttrigger mode

    Public Const PXI9606_TRIGTYPE_EDGE = 0              'edge trigger type
    Public Const PXI9606_TRIGTYPE_PULSE = 1             'pulse trigger type

    Public Const PXI9606_TRIGDIR_NEGATIVE = 0             'Negative direction trigger
    Public Const PXI9606_TRIGDIR_POSITIVE = 1             'Positive direction  trigger
    ''' <summary>
    ''' Value 2 reacts to both edges, where 0 and 1 react to one edge each.
    ''' </summary>
    Public Const PXI9606_TRIGDIR_POSIT_NEGAT = 2          'Positive and Negative direction trigger

    ''' <summary>
    ''' The In and Out values reuse 0 and 1 with the clock source constants below. They go into
    ''' different fields, SyncTriggerDir and ClockSource, and are not interchangeable.
    ''' </summary>
    Public Const PXI9606_SYNC_TRIG_IN = 0                'SyncTrigger In
    Public Const PXI9606_SYNC_TRIG_OUT = 1               'SyncTrigger Out
    Public Const PXI9606_CLOCKSRC_IN = 0                'ClockSrc In
    Public Const PXI9606_CLOCKSRC_OUT = 1               'ClockSrc Out

    Public Const PXI9606_SYNC_TRIGGER0 = 0              'SyncTrigger 0 Input
    Public Const PXI9606_SYNC_TRIGGER1 = 1              'SyncTrigger 1 Input
    Public Const PXI9606_SYNC_TRIGGER2 = 2              'SyncTrigger 2 Input
    Public Const PXI9606_SYNC_TRIGGER3 = 3              'SyncTrigger 3 Input
    Public Const PXI9606_SYNC_TRIGGER4 = 4              'SyncTrigger 4 Input
    Public Const PXI9606_SYNC_TRIGGER5 = 5              'SyncTrigger 5 Input
    Public Const PXI9606_SYNC_TRIGGER6 = 6              'SyncTrigger 6 Input
    Public Const PXI9606_SYNC_TRIGGER7 = 7              'SyncTrigger 7 Input
    Public Const PXI9606_SYNC_ExCLOCKSRC = 8

    ''' <summary>
    ''' Matches the 128 segment flags in PXI9606_STATUS_DMA, numbered 0 to 127.
    ''' </summary>
    Public Const MAX_SEGMENT_COUNT = 128

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                      PXI9606 Constants 

    Public Const PXI9606_OUTPUT_N5000_P5000mV = 0           'The DA Output Range is (-5V, +5V)
    ''' <summary>
    ''' Output range code 0 is ±5 V here, but input range code 0 is 0 to 5 V for AD. A code copied
    ''' from InputRange into OutputRange0 or OutputRange1 selects a different range.
    ''' </summary>
    Public Const PXI9606_OUTPUT_N10000_P10000mV = 1           'The DA Output Range is (-10V, +10V)

    Public Const PXI9606_OUTMODE_SINGLE = 0                 'Single output mode
    Public Const PXI9606_OUTMODE_CONTINUOUS = 1             'Continuous output mode

    Public Const PXI9606_TRANSMODE_PRO = 0                  'Program-Control mode
    Public Const PXI9606_TRANSMODE_DMA = 1                  'DMA mode

    
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''                      PXI9606 Constants 

    Public Const PXI9606_PFI_Reset0 = 0
    ''' <summary>
    ''' Mode numbers restart for every pin: 0 resets it, 1 makes it a digital input, 2 a digital
    ''' output, and 3 selects that pin's own function. PXI9606_PFI_CLK0 and PXI9606_PFI_GATE0 are
    ''' therefore both 3, and a value means only what the field holding it says.
    ''' </summary>
    Public Const PXI9606_PFI_DI0 = 1
    Public Const PXI9606_PFI_DO0 = 2
    Public Const PXI9606_PFI_CLK0 = 3
    Public Const PXI9606_PFI_Reset1 = 0
    Public Const PXI9606_PFI_DI1 = 1
    Public Const PXI9606_PFI_DO1 = 2
    Public Const PXI9606_PFI_CLK1 = 3
    Public Const PXI9606_PFI_Reset2 = 0
    Public Const PXI9606_PFI_DI2 = 1
    Public Const PXI9606_PFI_DO2 = 2
    Public Const PXI9606_PFI_CLK2 = 3
    Public Const PXI9606_PFI_Reset3 = 0
    Public Const PXI9606_PFI_DI3 = 1
    Public Const PXI9606_PFI_DO3 = 2
    Public Const PXI9606_PFI_CLK3 = 3
    Public Const PXI9606_PFI_Reset4 = 0
    Public Const PXI9606_PFI_DI4 = 1
    Public Const PXI9606_PFI_DO4 = 2
    Public Const PXI9606_PFI_GATE0 = 3
    Public Const PXI9606_PFI_Reset5 = 0
    Public Const PXI9606_PFI_DI5 = 1
    Public Const PXI9606_PFI_DO5 = 2
    Public Const PXI9606_PFI_GATE1 = 3
    Public Const PXI9606_PFI_Reset6 = 0
    Public Const PXI9606_PFI_DI6 = 1
    Public Const PXI9606_PFI_DO6 = 2
    Public Const PXI9606_PFI_GATE2 = 3
    Public Const PXI9606_PFI_Reset7 = 0
    Public Const PXI9606_PFI_DI7 = 1
    Public Const PXI9606_PFI_DO7 = 2
    Public Const PXI9606_PFI_GATE3 = 3
    Public Const PXI9606_PFI_Reset8 = 0
    Public Const PXI9606_PFI_DI8 = 1
    Public Const PXI9606_PFI_DO8 = 2
    Public Const PXI9606_PFI_OUT0 = 3
    Public Const PXI9606_PFI_Reset9 = 0
    Public Const PXI9606_PFI_DI9 = 1
    Public Const PXI9606_PFI_DO9 = 2
    Public Const PXI9606_PFI_OUT1 = 3
    Public Const PXI9606_PFI_Reset10 = 0
    Public Const PXI9606_PFI_DI10 = 1
    Public Const PXI9606_PFI_DO10 = 2
    Public Const PXI9606_PFI_OUT2 = 3
    Public Const PXI9606_PFI_Reset11 = 0
    Public Const PXI9606_PFI_DI11 = 1
    Public Const PXI9606_PFI_DO11 = 2
    Public Const PXI9606_PFI_OUT3 = 3
    Public Const PXI9606_PFI_Reset12 = 0
    Public Const PXI9606_PFI_DI12 = 1
    Public Const PXI9606_PFI_DO12 = 2
    Public Const PXI9606_PFI_DTR = 3
    Public Const PXI9606_PFI_Reset13 = 0
    Public Const PXI9606_PFI_DI13 = 1
    Public Const PXI9606_PFI_DO13 = 2
    Public Const PXI9606_PFI_OUTCLOCK = 3
    Public Const PXI9606_PFI_Reset14 = 0
    Public Const PXI9606_PFI_DI14 = 1
    Public Const PXI9606_PFI_DO14 = 2
    Public Const PXI9606_PFI_ADCLOCKOUTPUT = 3
    Public Const PXI9606_PFI_Reset15 = 0
    Public Const PXI9606_PFI_DI15 = 1
    Public Const PXI9606_PFI_DO15 = 2
    Public Const PXI9606_PFI_DACLOCKOUTPUT = 3

    Public Const PXI9606_GATEMODE_POSITIVE_0 = 0
    Public Const PXI9606_GATEMODE_RISING_1 = 1
    Public Const PXI9606_GATEMODE_POSITIVE_2 = 2
    Public Const PXI9606_GATEMODE_POSITIVE_3 = 3
    Public Const PXI9606_GATEMODE_POSITIVE_4 = 4
    Public Const PXI9606_GATEMODE_RISING_5 = 5

    ''' <summary>
    ''' Depths double at each step, 1024 × 2^k for k from 0 to 5, ending at 32768.
    ''' </summary>
    Public Const FIFO_IDT7202_LENGTH = 1024
    Public Const FIFO_IDT7203_LENGTH = 2048
    Public Const FIFO_IDT7204_LENGTH = 4096
    Public Const FIFO_IDT7205_LENGTH = 8192
    Public Const FIFO_IDT7206_LENGTH = 16384
    Public Const FIFO_IDT7207_LENGTH = 32768

    Public Const PXI9606_REG_MEM_PLXCHIP = 0
    Public Const PXI9606_REG_IO_PLXCHIP = 1
    Public Const PXI9606_REG_MEM_CPLD = 2
    Public Const PXI9606_REG_IO_CPLD = 3


    ''' <summary>
    ''' Twelve Integer fields, 12 × 4 = 48 bytes, are passed by reference to the AD init, save, load
    ''' and reset calls. The driver reads them in declaration order, so fields must not be reordered
    ''' or retyped.
    ''' </summary>
    Structure PXI9606_PARA_AD
        ''' <summary>
        ''' Channels run from FirstChannel through LastChannel: 0 and 3 give 4 channels per scan.
        ''' </summary>
        Public FirstChannel As Integer                   'the first analog input channel
        Public LastChannel As Integer                    'the last analog input channel
        Public InputMode As Integer                      'specifies the input mode 
        Public Gains As Integer                          'specifies the gain number of analog input channel
        Public InputRange As Integer                     'specifies the analog input range
        Public Frequency As Integer                      'specifies the AD clock frequency
        Public TriggerMode As Integer                    'specifies the trigger mode of the AD
        Public TriggerType As Integer                    'specifies the AD trigger type of the trigger mode
        Public TriggerDir As Integer                     'specifies the trigger direction of AD
        Public SyncTriggerDir As Integer                     'specifies the sync trigger direction
        Public SyncTriggerCh As Integer                     'specifies the sync trigger channel
        Public ClockSource As Integer                       'specifies the clock source 
    End Structure

    ''' <summary>
    ''' Nine Integer fields, 36 bytes, are passed by reference to PXI9606_InitDeviceDA, so the order
    ''' must stay as declared.
    ''' </summary>
    Structure PXI9606_PARA_DA
        Public OutputRange0 As Integer                     'specifies the analog output range of channel 0
        Public OutputRange1 As Integer                     'specifies the analog output range of channel 1
        Public Frequency As Integer                        'specifies the DA clock frequency
        Public TriggerMode As Integer                      'specifies the trigger mode of the DA
        Public TriggerType As Integer                      'specifies the DA trigger type of the trigger mode
        Public TriggerDir As Integer                       'specifies the trigger direction of the device
        Public ClockSource As Integer                      'specifies the clock source 
        Public bClockOutput As Integer                     '0: not output da clock;    1: output da clock
        Public bCheckSync As Integer                    '0: Don't check SyncTrigger;    1: Check SyncTrigger
    End Structure

    ''' <summary>
    ''' Each lPFInMode field takes the constants ending in n, with value 3 meaning the function
    ''' named for that pin. Sixteen Integer fields in pin order, 64 bytes, are passed by reference,
    ''' so the order must stay as declared.
    ''' </summary>
    Structure PXI9606_PARA_PFI
        Public lPFI0Mode As Integer                      'specifies the PFI0  working mode
        Public lPFI1Mode As Integer                      'specifies the PFI1  working mode
        Public lPFI2Mode As Integer                      'specifies the PFI2  working mode
        Public lPFI3Mode As Integer                      'specifies the PFI3  working mode
        Public lPFI4Mode As Integer                      'specifies the PFI4  working mode
        Public lPFI5Mode As Integer                      'specifies the PFI5  working mode
        Public lPFI6Mode As Integer                      'specifies the PFI6  working mode
        Public lPFI7Mode As Integer                      'specifies the PFI7  working mode
        Public lPFI8Mode As Integer                      'specifies the PFI8  working mode
        Public lPFI9Mode As Integer                      'specifies the PFI9  working mode
        Public lPFI10Mode As Integer                      'specifies the PFI10  working mode
        Public lPFI11Mode As Integer                      'specifies the PFI11  working mode
        Public lPFI12Mode As Integer                      'specifies the PFI12  working mode
        Public lPFI13Mode As Integer                      'specifies the PFI13  working mode
        Public lPFI14Mode As Integer                      'specifies the PFI14  working mode
        Public lPFI15Mode As Integer                      'specifies the PFI15  working mode
    End Structure

    ''' <summary>
    ''' Three Integer flags, 12 bytes, are filled by PXI9606_GetDevStatusProAD. Their order must
    ''' match the driver's.
    ''' </summary>
    Structure PXI9606_STATUS_AD
        Public bNotEmpty As Integer                       'FIFO is not empty
        Public bHalf As Integer                           'FIFO is half-empty
        Public bOverflow As Integer                       'FIFO is overflow
    End Structure

    ''' <summary>
    ''' Field order is the layout the driver reads: one Integer for iCurSegmentID, 128 segment
    ''' flags, then bBufferOverflow, 130 × 4 = 520 bytes in all. Adding, removing or reordering a
    ''' field shifts every later value, so bBufferOverflow would be read from the wrong offset.
    ''' </summary>
    Structure PXI9606_STATUS_DMA
        ''' <summary>
        ''' Runs from 0 to MAX_SEGMENT_COUNT - 1, and names the bSegmentStsN field of the same
        ''' number.
        ''' </summary>
        Public iCurSegmentID As Integer                   '0~127
        Public bSegmentSts0 As Integer                     'Segment0
        Public bSegmentSts1 As Integer                     'Segment1
        Public bSegmentSts2 As Integer                     'Segment2
        Public bSegmentSts3 As Integer                     'Segment3
        Public bSegmentSts4 As Integer                     'Segment4
        Public bSegmentSts5 As Integer                     'Segment5
        Public bSegmentSts6 As Integer                     'Segment6
        Public bSegmentSts7 As Integer                     'Segment7
        Public bSegmentSts8 As Integer                     'Segment8
        Public bSegmentSts9 As Integer                     'Segment9 
        Public bSegmentSts10 As Integer                     'Segment10
        Public bSegmentSts11 As Integer                     'Segment11
        Public bSegmentSts12 As Integer                     'Segment12
        Public bSegmentSts13 As Integer                     'Segment13
        Public bSegmentSts14 As Integer                     'Segment14
        Public bSegmentSts15 As Integer                     'Segment15
        Public bSegmentSts16 As Integer                     'Segment16
        Public bSegmentSts17 As Integer                     'Segment17
        Public bSegmentSts18 As Integer                     'Segment18
        Public bSegmentSts19 As Integer                     'Segment19
        Public bSegmentSts20 As Integer                     'Segment20
        Public bSegmentSts21 As Integer                     'Segment21
        Public bSegmentSts22 As Integer                     'Segment22
        Public bSegmentSts23 As Integer                     'Segment23
        Public bSegmentSts24 As Integer                     'Segment24
        Public bSegmentSts25 As Integer                     'Segment25
        Public bSegmentSts26 As Integer                     'Segment26
        Public bSegmentSts27 As Integer                     'Segment27
        Public bSegmentSts28 As Integer                     'Segment28
        Public bSegmentSts29 As Integer                     'Segment29
        Public bSegmentSts30 As Integer                     'Segment30
        Public bSegmentSts31 As Integer                     'Segment31
        Public bSegmentSts32 As Integer                     'Segment32
        Public bSegmentSts33 As Integer                     'Segment33
        Public bSegmentSts34 As Integer                     'Segment34
        Public bSegmentSts35 As Integer                     'Segment35
        Public bSegmentSts36 As Integer                     'Segment36
        Public bSegmentSts37 As Integer                     'Segment37
        Public bSegmentSts38 As Integer                     'Segment38
        Public bSegmentSts39 As Integer                     'Segment39
        Public bSegmentSts40 As Integer                     'Segment40
        Public bSegmentSts41 As Integer                     'Segment41
        Public bSegmentSts42 As Integer                     'Segment42
        Public bSegmentSts43 As Integer                     'Segment43
        Public bSegmentSts44 As Integer                     'Segment44
        Public bSegmentSts45 As Integer                     'Segment45
        Public bSegmentSts46 As Integer                     'Segment46
        Public bSegmentSts47 As Integer                     'Segment47
        Public bSegmentSts48 As Integer                     'Segment48
        Public bSegmentSts49 As Integer                     'Segment49 
        Public bSegmentSts50 As Integer                     'Segment50
        Public bSegmentSts51 As Integer                     'Segment51
        Public bSegmentSts52 As Integer                     'Segment52
        Public bSegmentSts53 As Integer                     'Segment53
        Public bSegmentSts54 As Integer                     'Segment54
        Public bSegmentSts55 As Integer                     'Segment55
        Public bSegmentSts56 As Integer                     'Segment56
        Public bSegmentSts57 As Integer                     'Segment57
        Public bSegmentSts58 As Integer                     'Segment58
        Public bSegmentSts59 As Integer                     'Segment59
        Public bSegmentSts60 As Integer                     'Segment60
        Public bSegmentSts61 As Integer                     'Segment61
        Public bSegmentSts62 As Integer                     'Segment62
        Public bSegmentSts63 As Integer                     'Segment63
        Public bSegmentSts64 As Integer                     'Segment64
        Public bSegmentSts65 As Integer                     'Segment65
        Public bSegmentSts66 As Integer                     'Segment66
        Public bSegmentSts67 As Integer                     'Segment67
        Public bSegmentSts68 As Integer                     'Segment68
        Public bSegmentSts69 As Integer                     'Segment69
        Public bSegmentSts70 As Integer                     'Segment70
        Public bSegmentSts71 As Integer                     'Segment71
        Public bSegmentSts72 As Integer                     'Segment72
        Public bSegmentSts73 As Integer                     'Segment73
        Public bSegmentSts74 As Integer                     'Segment74
        Public bSegmentSts75 As Integer                     'Segment75
        Public bSegmentSts76 As Integer                     'Segment76
        Public bSegmentSts77 As Integer                     'Segment77
        Public bSegmentSts78 As Integer                     'Segment78
        Public bSegmentSts79 As Integer                     'Segment79
        Public bSegmentSts80 As Integer                     'Segment80
        Public bSegmentSts81 As Integer                     'Segment81
        Public bSegmentSts82 As Integer                     'Segment82
        Public bSegmentSts83 As Integer                     'Segment83
        Public bSegmentSts84 As Integer                     'Segment84
        Public bSegmentSts85 As Integer                     'Segment85
        Public bSegmentSts86 As Integer                     'Segment86
        Public bSegmentSts87 As Integer                     'Segment87
        Public bSegmentSts88 As Integer                     'Segment88
        Public bSegmentSts89 As Integer                     'Segment89
        Public bSegmentSts90 As Integer                     'Segment90
        Public bSegmentSts91 As Integer                     'Segment91
        Public bSegmentSts92 As Integer                     'Segment92
        Public bSegmentSts93 As Integer                     'Segment93
        Public bSegmentSts94 As Integer                     'Segment94
        Public bSegmentSts95 As Integer                     'Segment95
        Public bSegmentSts96 As Integer                     'Segment96
        Public bSegmentSts97 As Integer                     'Segment97
        Public bSegmentSts98 As Integer                     'Segment98
        Public bSegmentSts99 As Integer                     'Segment99 
        Public bSegmentSts100 As Integer                     'Segment100
        Public bSegmentSts101 As Integer                     'Segment101
        Public bSegmentSts102 As Integer                     'Segment102
        Public bSegmentSts103 As Integer                     'Segment103
        Public bSegmentSts104 As Integer                     'Segment104
        Public bSegmentSts105 As Integer                     'Segment105
        Public bSegmentSts106 As Integer                     'Segment106
        Public bSegmentSts107 As Integer                     'Segment107
        Public bSegmentSts108 As Integer                     'Segment108
        Public bSegmentSts109 As Integer                     'Segment109
        Public bSegmentSts110 As Integer                     'Segment110
        Public bSegmentSts111 As Integer                     'Segment111
        Public bSegmentSts112 As Integer                     'Segment112
        Public bSegmentSts113 As Integer                     'Segment113
        Public bSegmentSts114 As Integer                     'Segment114
        Public bSegmentSts115 As Integer                     'Segment115
        Public bSegmentSts116 As Integer                     'Segment116
        Public bSegmentSts117 As Integer                     'Segment117
        Public bSegmentSts118 As Integer                     'Segment118
        Public bSegmentSts119 As Integer                     'Segment119
        Public bSegmentSts120 As Integer                     'Segment120
        Public bSegmentSts121 As Integer                     'Segment121
        Public bSegmentSts122 As Integer                     'Segment122
        Public bSegmentSts123 As Integer                     'Segment123
        Public bSegmentSts124 As Integer                     'Segment124
        Public bSegmentSts125 As Integer                     'Segment125
        Public bSegmentSts126 As Integer                     'Segment126
        Public bSegmentSts127 As Integer                     'Segment127
        ''' <summary>
        ''' Sits after the 128 segment flags, at byte offset 4 + 128 × 4 = 516 of the structure.
        ''' </summary>
        Public bBufferOverflow As Integer                    'Buffer overflow
    End Structure

    ' Open device
    Declare Function PXI9606_CreateDevice Lib "PXI9606_32" (ByVal DeviceLgcID As Integer) As Integer
    ''' <summary>
    ''' Picks the board by physical ID, where the call above picks it by logical ID. Both return the
    ''' handle as an Integer, while the calls below take IntPtr, so the handle has to be wrapped in
    ''' an IntPtr before it is passed on.
    ''' </summary>
    Declare Function PXI9606_CreateDeviceEx Lib "PXI9606_32" (ByVal DevicePhysID As Integer) As Integer
    Declare Function PXI9606_GetDeviceCount Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through the ByRef arguments, so the caller needs two Integer variables to
    ''' receive them.
    ''' </summary>
    Declare Function PXI9606_GetDeviceCurrentID Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PXI9606_ListDeviceDlg Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Close device
    Declare Function PXI9606_ReleaseDevice Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Calibration of AD
    Declare Function PXI9606_ADCalibration Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Initialize the AD Device in Program_Control mode  
    Declare Function PXI9606_InitDeviceProAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean

    ' Start the AD Device in Program_Control mode 
    Declare Function PXI9606_StartDeviceProAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Read AD Data from the AD FIFO in Program Control Mode, nSize is the number of the Sizeof(USHORT)
    Declare Function PXI9606_ReadDeviceProAD_Npt Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal ADBuffer As Integer(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    ''' <summary>
    ''' Passed by reference so the driver fills the caller's copy. The flags are Integers, and any
    ''' nonzero value counts as set.
    ''' </summary>
    Declare Function PXI9606_GetDevStatusProAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PXI9606_STATUS_AD) As Boolean
    ''' <summary>
    ''' The buffer is passed ByVal, but Integer is blittable, so the array is pinned and the
    ''' driver's writes land in the caller's array. nRetSizeWords reports how much was actually
    ''' read, and it can be less than nReadSizeWords.
    ''' </summary>
    Declare Function PXI9606_ReadDeviceProAD_Half Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal ADBuffer As Integer(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    ' Stop the AD Device in Program_Control Mode
    Declare Function PXI9606_StopDeviceProAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Release the AD Device in Program_Control Mode 
    Declare Function PXI9606_ReleaseDeviceProAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Initialize the AD Device in DMA mode 
    Declare Function PXI9606_InitDeviceDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal hDmaEvent As Integer, ByVal ADBuffer As Integer(,), ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PXI9606_PARA_AD) As Boolean

    ' Start the AD Device in DMA mode
    Declare Function PXI9606_StartDeviceDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    'HANDLE DMAAD thread functions
    Declare Function PXI9606_GetDevStatusDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PXI9606_STATUS_DMA) As Boolean
    Declare Function PXI9606_SetDevStatusDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean

    ' Stop the AD Device in DMA mode
    Declare Function PXI9606_StopDeviceDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Release device
    Declare Function PXI9606_ReleaseDeviceDmaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    'Save/Load the parameter settings of the AD Subsystem
    Declare Function PXI9606_SaveParaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    ''' <summary>
    ''' Passed by reference, so Load and Reset can write their settings back into the caller's
    ''' structure.
    ''' </summary>
    Declare Function PXI9606_LoadParaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    Declare Function PXI9606_ResetParaAD Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean

    'Set Synchronous Trigger for DA Device
    Declare Function PXI9606_SetSyncTriggerDA Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Initialize the DA Device
    Declare Function PXI9606_InitDeviceDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pDAPara As PXI9606_PARA_DA) As Boolean

    ' Config da Device
    Declare Function PXI9606_ConfigDeviceChanDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal OutputMode As Integer, ByVal TransferMode As Integer, ByVal MemorySpace As Integer, ByVal nChannel As Integer) As Boolean

    'Set DA output frequency dynamically
    Declare Function PXI9606_SetDeviceDynFreqDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal Frequency As Integer) As Boolean

    ' Start the DA Device
    Declare Function PXI9606_StartDeviceDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal nChannel As Integer) As Boolean

    ' Stop the DA Device 
    Declare Function PXI9606_StopDeviceDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal nChannel As Integer) As Boolean

    ' Write DA Data to the DA FIFO in Program_Control mode,nSize is the number of the Sizeof(USHORT)
    Declare Function PXI9606_WriteDeviceDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal pDABuffer As Integer(), ByVal nWriteSizeWords As Integer, ByVal nTimeOutMS As Integer, ByVal nChannel As Integer) As Boolean
    Declare Function PXI9606_ClearFIFODA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal nChannel As Integer) As Boolean
    'Register DA Done Event
    Declare Function PXI9606_RegisterEventDoneDA Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal hEventDone As IntPtr, ByVal nChannel As Integer) As Boolean

    ' DA calibration functions
    Declare Function PXI9606_StartCalibration Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' pCalData is by reference and receives the stored value. SetDACalibration takes it by value,
    ''' so a value read here can be handed back with the same OutputRange, CalMode and channel.
    ''' </summary>
    Declare Function PXI9606_GetDACalibration Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal CalMode As Integer, ByRef pCalData As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PXI9606_SetDACalibration Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal CalMode As Integer, ByVal CalData As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PXI9606_StopCalibration Lib "PXI9606_32" (ByVal hDevice As IntPtr) As Boolean

    ' Set DO Device
    Declare Function PXI9606_SetDeviceDO Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean

    ' Set the CounterTimer Device
    Declare Function PXI9606_SetDeviceCNT Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal ContrlMode As Integer, ByVal CNTVal As Integer, ByVal Channel As Integer) As Boolean

    ' Get the conunter value
    Declare Function PXI9606_GetDeviceCNT Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pCNTVal As Integer, ByVal Channel As Integer) As Boolean

    ' Set PFI Device
    Declare Function PXI9606_SetDevicePFI Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pPFIPara As PXI9606_PARA_PFI) As Boolean

    ' Ret the PFI Device configuration
    Declare Function PXI9606_RetDevicePFI Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pPFIPara As PXI9606_PARA_PFI) As Boolean

    ' Output PFI Device 
    Declare Function PXI9606_SetPFIDO Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal bPFIDOSts() As Byte) As Boolean

    ' Input PFI Device 
    Declare Function PXI9606_GetPFIDI Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal bPFIDISts() As Byte) As Boolean

    ' Read/Write Hardware Registers in I/O or Memory space
    Declare Function PXI9606_GetDeviceAddr Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Integer) As Boolean
    ''' <summary>
    ''' The array is pinned in the same way, so the driver fills the caller's elements. It has to be
    ''' allocated before the call.
    ''' </summary>
    Declare Function PXI9606_GetDeviceBar Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Integer) As Boolean

    Declare Function PXI9606_WriteRegisterByte Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' Value is a signed Short, so word values above 32767 must be given as negatives: &amp;HFFFF
    ''' is passed as &amp;HFFFFS, which is -1.
    ''' </summary>
    Declare Function PXI9606_WriteRegisterWord Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Short) As Boolean
    ''' <summary>
    ''' Takes an Integer array where the byte and word writes take ByRef Integer. Both marshal as a
    ''' pointer to an Integer, so an array whose first element holds the address reaches the driver
    ''' the same way as a variable passed by reference.
    ''' </summary>
    Declare Function PXI9606_WriteRegisterULong Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer(), ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    ''' <summary>
    ''' The read calls return the register value itself rather than a Boolean, so they give no
    ''' success flag, and a returned 0 cannot be told apart from a failed read.
    ''' </summary>
    Declare Function PXI9606_ReadRegisterByte Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    Declare Function PXI9606_ReadRegisterWord Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Integer, ByVal OffsetBytes As Integer) As Short
    Declare Function PXI9606_ReadRegisterULong Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer

    ''' <summary>
    ''' Port calls take the port by reference and have no offset argument, unlike the register calls
    ''' above, so any offset has to be added to the port value before the call.
    ''' </summary>
    Declare Function PXI9606_WritePortByte Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer, ByVal Value As Byte) As Boolean
    Declare Function PXI9606_WritePortWord Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer, ByVal Value As Short) As Boolean
    ''' <summary>
    ''' Value is a signed Integer, so values above 2147483647 must be given as negatives:
    ''' &amp;HFFFFFFFF is passed as -1.
    ''' </summary>
    Declare Function PXI9606_WritePortULong Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer, ByVal Value As Integer) As Boolean
    Declare Function PXI9606_ReadPortByte Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer) As Byte
    Declare Function PXI9606_ReadPortWord Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer) As Short
    Declare Function PXI9606_ReadPortULong Lib "PXI9606_32" (ByVal hDevice As IntPtr, ByRef pbPort As Integer) As Integer

    ' Creates or releases a system event
    Declare Function PXI9606_CreateSystemEvent Lib "PXI9606_32" () As Integer
    ''' <summary>
    ''' The event from PXI9606_CreateSystemEvent comes back as an Integer, which fits hDmaEvent of
    ''' PXI9606_InitDeviceDmaAD as is. This call and PXI9606_RegisterEventDoneDA take an IntPtr, so
    ''' the same value must be wrapped first.
    ''' </summary>
    Declare Function PXI9606_ReleaseSystemEvent Lib "PXI9606_32" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
