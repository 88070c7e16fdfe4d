' Gives managed code access to the native driver library "PXI9606_64". It holds integer code
' constants, structures whose four-byte fields are copied to and from native memory, and Declare
' entries for device handling, programmed and DMA analog input, analog output, digital and counter
' I/O, PFI pin setup, and raw register and port access. Most calls take a device handle as their
' first argument and report success through a Boolean. The module keeps no state of its own; any
' state between calls lives in the native library. Nothing here enforces an order of calls, so the
' caller must pair each Init/Start with its Stop/Release.
Option Explicit On
Namespace Sys
Module PXI9606

    ''' <summary>
    ''' Each group below is a set of small codes rather than physical quantities. Nothing in this
    ''' module ties a group to a structure field or parameter; the pairing rests on names only. With
    ''' no explicit type, each constant is Integer, matching the Integer fields and Int32 parameters
    ''' they are meant to fill.
    ''' </summary>
    Public Const PXI9606_ADMODE_SE = 0
    Public Const PXI9606_ADMODE_DI = 1
    ''' <summary>
    ''' These are selector codes, not multipliers: the 8x entry is 3, so writing the factor 8 into a
    ''' gain field would not select 8x.
    ''' </summary>
    Public Const PXI9606_GAINS_1MULT = 0
    Public Const PXI9606_GAINS_2MULT = 1
    Public Const PXI9606_GAINS_4MULT = 2
    Public Const PXI9606_GAINS_8MULT = 3
    ''' <summary>
    ''' There are four range codes from 0 to 3. The first two have a zero lower bound and the last
    ''' two are symmetric about zero, with the same 5000 and 10000 mV spans.
    ''' </summary>
    Public Const PXI9606_INPUT_0_P5000mV = 0
    Public Const PXI9606_INPUT_0_P10000mV = 1
    Public Const PXI9606_INPUT_N5000_P5000mV = 2
    Public Const PXI9606_INPUT_N10000_P10000mV = 3
    ''' <summary>
    ''' The trigger mode, type and direction codes each start at 0. Only the direction set has a
    ''' third value (2), which covers both edges.
    ''' </summary>
    Public Const PXI9606_TRIGMODE_SOFT = 0
    Public Const PXI9606_TRIGMODE_POST = 1
    Public Const PXI9606_TRIGTYPE_EDGE = 0
    Public Const PXI9606_TRIGTYPE_PULSE = 1
    Public Const PXI9606_TRIGDIR_NEGATIVE = 0
    Public Const PXI9606_TRIGDIR_POSITIVE = 1
    Public Const PXI9606_TRIGDIR_POSIT_NEGAT = 2
    ''' <summary>
    ''' The two sync-direction codes (in and out) and the two clock-source codes share the values 0
    ''' and 1. A field therefore accepts either set without complaint, so the field must be matched
    ''' to its group by name.
    ''' </summary>
    Public Const PXI9606_SYNC_TRIG_IN = 0
    Public Const PXI9606_SYNC_TRIG_OUT = 1
    Public Const PXI9606_CLOCKSRC_IN = 0
    Public Const PXI9606_CLOCKSRC_OUT = 1
    ''' <summary>
    ''' There are nine sync selectors: 0 to 7 pick a numbered trigger line and 8 picks an external
    ''' clock source. Any range check on a sync channel therefore has to allow 8.
    ''' </summary>
    Public Const PXI9606_SYNC_TRIGGER0 = 0
    Public Const PXI9606_SYNC_TRIGGER1 = 1
    Public Const PXI9606_SYNC_TRIGGER2 = 2
    Public Const PXI9606_SYNC_TRIGGER3 = 3
    Public Const PXI9606_SYNC_TRIGGER4 = 4
    Public Const PXI9606_SYNC_TRIGGER5 = 5
    Public Const PXI9606_SYNC_TRIGGER6 = 6
    Public Const PXI9606_SYNC_TRIGGER7 = 7
    Public Const PXI9606_SYNC_ExCLOCKSRC = 8
    ''' <summary>
    ''' This value equals the number of bSegmentSts fields in PXI9606_STATUS_DMA (0 through 127).
    ''' Raising it without adding status fields would leave the extra segments with no place to
    ''' report.
    ''' </summary>
    Public Const MAX_SEGMENT_COUNT = 128

    ''' <summary>
    ''' The output range codes offer only symmetric spans, unlike the four input ranges above.
    ''' </summary>
    Public Const PXI9606_OUTPUT_N5000_P5000mV = 0
    Public Const PXI9606_OUTPUT_N10000_P10000mV = 1
    ''' <summary>
    ''' By parameter name, the output-mode and transfer-mode codes are the OutputMode and
    ''' TransferMode arguments of PXI9606_ConfigDeviceChanDA.
    ''' </summary>
    Public Const PXI9606_OUTMODE_SINGLE = 0
    Public Const PXI9606_OUTMODE_CONTINUOUS = 1
    Public Const PXI9606_TRANSMODE_PRO = 0
    Public Const PXI9606_TRANSMODE_DMA = 1

    ''' <summary>
    ''' Every PFI pin uses 0, 1 and 2 for reset, digital input and digital output; only code 3
    ''' differs from pin to pin. The bare value 3 therefore means a clock, gate, counter output, or
    ''' other function depending on which lPFInMode field it is written to.
    ''' </summary>
    Public Const PXI9606_PFI_Reset0 = 0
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

    ''' <summary>
    ''' From pin 4 on, code 3 moves from clock functions to GATE0–GATE3. Pins 8–11 then map to
    ''' OUT0–OUT3, and pins 12–15 each have their own named function.
    ''' </summary>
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

    ''' <summary>
    ''' The six gate-mode codes run from 0 to 5. Names alternate between level and edge forms, so
    ''' each value must be chosen by its own name and not by a pattern in the numbers.
    ''' </summary>
    Public Const PXI9606_GATEMODE_POSITIVE_0 = 0
    Public Const PXI9606_GATEMODE_RISING_1 = 1
    Public Const PXI9606_GATEMODE_POSITIVE_2 = 2
    Public Const PXI9606_GATEMODE_POSITIVE_3 = 3
    Public Const PXI9606_GATEMODE_POSITIVE_4 = 4
    Public Const PXI9606_GATEMODE_RISING_5 = 5

    ''' <summary>
    ''' The lengths double from 1024 to 32768 (2^10 to 2^15), one per listed FIFO part. Half of any
    ''' of them is also a power of two, for example 4096 / 2 = 2048.
    ''' </summary>
    Public Const FIFO_IDT7202_LENGTH = 1024
    Public Const FIFO_IDT7203_LENGTH = 2048
    Public Const FIFO_IDT7204_LENGTH = 4096
    Public Const FIFO_IDT7205_LENGTH = 8192
    Public Const FIFO_IDT7206_LENGTH = 16384
    Public Const FIFO_IDT7207_LENGTH = 32768

    ''' <summary>
    ''' The four register-space selectors, 0 to 3, combine two chips with memory or I/O access. By
    ''' name, they fit the RegisterID argument of PXI9606_GetDeviceAddr.
    ''' </summary>
    Public Const PXI9606_REG_MEM_PLXCHIP = 0
    Public Const PXI9606_REG_IO_PLXCHIP = 1
    Public Const PXI9606_REG_MEM_CPLD = 2
    Public Const PXI9606_REG_IO_CPLD = 3


    ''' <summary>
    ''' This structure is passed ByRef to the AD init, save, load and reset calls. A VB Structure is
    ''' laid out sequentially by default, so field order and count must stay exactly as declared:
    ''' twelve 32-bit Integers, 48 bytes.
    ''' </summary>
    Public Structure PXI9606_PARA_AD
        Public FirstChannel As Integer                            ' The First AD Channel
        Public LastChannel As Integer                             ' The Last AD Channel
        Public InputMode As Integer                               ' Input Mode,Sing-End or Diff
        Public Gains As Integer                               ' The Gain multiplier
        Public InputRange As Integer                          ' one of four input range
        ''' <summary>
        ''' Frequency is a plain Integer with no unit conversion in this module; the native side
        ''' receives whatever number is stored here.
        ''' </summary>
        Public Frequency As Integer                           ' The AD scan frequency
        Public TriggerMode As Integer                             ' The trigger mode, Softwar or Post
        Public TriggerType As Integer                             ' The trigger type, Edge or Pulse
        Public TriggerDir As Integer                              ' The trigger direction, Neg or Pos or Both
        Public SyncTriggerDir As Integer                          ' The trigger direction, In or Out
        Public SyncTriggerCh As Integer                       ' The trigger Chanel
        Public ClockSource As Integer                             ' The clock source, Internal or external
    End Structure

    ''' <summary>
    ''' This structure is passed ByRef to PXI9606_InitDeviceDA as nine sequential 32-bit fields.
    ''' Adding, removing or reordering fields changes the block the native side reads.
    ''' </summary>
    Public Structure PXI9606_PARA_DA
        Public OutputRange0 As Integer                             ' one of two output range for Ch0
        Public OutputRange1 As Integer                             ' one of two output range for Ch1
        Public Frequency As Integer                            ' The DA scan frequency
        Public TriggerMode As Integer                              ' The trigger mode, Softwar or Post
        Public TriggerType As Integer                              ' The trigger type, Edge or Pulse
        Public TriggerDir As Integer                               ' The trigger direction, Neg or Pos or Both
        Public ClockSource As Integer                              ' The clock source, Internal or external
        ''' <summary>
        ''' The flag fields are Integer, not Boolean, so they occupy four bytes like their
        ''' neighbours. The caller writes 0 or 1 rather than True, which in VB converts to -1.
        ''' </summary>
        Public bClockOutput As Integer                             ' Enable the Clock Output or not
        Public bCheckSync As Integer                                 ' The sync state, normaly 1: OK  0: Failed
    End Structure

    ''' <summary>
    ''' This structure is passed ByRef to both PXI9606_SetDevicePFI and PXI9606_RetDevicePFI, so the
    ''' same sixteen-field layout is written out and read back. Each field takes one of the per-pin
    ''' code groups above.
    ''' </summary>
    Public Structure PXI9606_PARA_PFI
        Public lPFI0Mode As Integer                                   ' the pfi0,if PXI9606_OUTPUT then its value is the polarity control
        ' if PXI9606_INPUT its value is the PXI9606_GATE0 sum ,the reference 
        Public lPFI1Mode As Integer                                   ' pfi1 mode parameters 
        Public lPFI2Mode As Integer
        Public lPFI3Mode As Integer
        Public lPFI4Mode As Integer
        Public lPFI5Mode As Integer
        Public lPFI6Mode As Integer
        Public lPFI7Mode As Integer
        Public lPFI8Mode As Integer
        Public lPFI9Mode As Integer
        Public lPFI10Mode As Integer
        Public lPFI11Mode As Integer
        Public lPFI12Mode As Integer
        Public lPFI13Mode As Integer
        Public lPFI14Mode As Integer
        Public lPFI15Mode As Integer
    End Structure

    ''' <summary>
    ''' This structure is filled through PXI9606_GetDevStatusProAD. The three flags are separate
    ''' Integers, so each is tested for a nonzero value rather than as a bit of one word.
    ''' </summary>
    Public Structure PXI9606_STATUS_AD
        Public bNotEmpty As Integer               ' When fifo no null,then set 1
        Public bHalf As Integer                   ' When fifo half full,set 1
        Public bOverflow As Integer               ' When fiFO has overflowed, then it reads 1 
    End Structure

    ''' <summary>
    ''' The per-segment statuses are 128 separate Integer fields instead of an array. This keeps the
    ''' structure one inline block of 130 Int32 values (520 bytes) for ByRef marshalling; an array
    ''' field would marshal as a reference unless given a fixed-size marshalling attribute. Reading
    ''' segment n in managed code means picking field bSegmentStsn by name.
    ''' </summary>
    Public Structure PXI9606_STATUS_DMA
        Public iCurSegmentID As Integer           ' CountValue of PLX9054 For AD,001=1,1111111=127
        ' For DA, it's normal 0, error 99 99 999=1,9999999=127
        Public bSegmentSts0 As Integer            ' the status of  1-Th Segment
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
        ''' bBufferOverflow comes after all 128 segment fields, so it sits at byte offset 4 × 129 =
        ''' 516.
        ''' </summary>
        Public bBufferOverflow As Integer         ' For AD, the status of device buffer overflow
    End Structure

#Region "Controls to board"

    ''' <summary>
    ''' Lib "PXI9606_64" is resolved on the first call to any entry, not when the module loads. A
    ''' missing library surfaces as an exception at that call. The two create functions return the
    ''' handle as Int32 and take a logical or a physical ID respectively.
    ''' </summary>
    Public Declare Function PXI9606_CreateDevice Lib "PXI9606_64" (ByVal DeviceLgcID As Int32) As Int32
    Public Declare Function PXI9606_CreateDeviceEx Lib "PXI9606_64" (ByVal DevicePhysID As Int32) As Int32
    ''' <summary>
    ''' This takes a handle and returns the count directly as Int32, with no separate success flag.
    ''' </summary>
    Public Declare Function PXI9606_GetDeviceCount Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Int32
    ''' <summary>
    ''' Both IDs come back through ByRef Int32 arguments and are only meaningful when the Boolean
    ''' result is True. A Declare Boolean return is marshalled as a four-byte value where nonzero
    ''' means True.
    ''' </summary>
    Public Declare Function PXI9606_GetDeviceCurrentID Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Int32, ByRef DevicePhysID As Int32) As Boolean
    Public Declare Function PXI9606_ListDeviceDlg Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PXI9606_ReleaseDevice Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PXI9606_ADCalibration Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PXI9606_InitDeviceProAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    Public Declare Function PXI9606_StartDeviceProAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The buffer array is marshalled as a pointer to its first element; its length is not passed.
    ''' nReadSizeWords is the only size the native side sees, so the array must hold at least that
    ''' many Int32 elements. The count actually delivered comes back through nRetSizeWords, which
    ''' can be smaller than requested.
    ''' </summary>
    Public Declare Function PXI9606_ReadDeviceProAD_Npt Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As Int32, ByVal nReadSizeWords As Int32, ByRef nRetSizeWords As Int32) As Boolean
    Public Declare Function PXI9606_GetDevStatusProAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PXI9606_STATUS_AD) As Boolean
    ''' <summary>
    ''' This has the same buffer rules as the Npt read. By name, it pairs with the bHalf flag from
    ''' PXI9606_GetDevStatusProAD for reading half-FIFO blocks.
    ''' </summary>
    Public Declare Function PXI9606_ReadDeviceProAD_Half Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As Int32, ByVal nReadSizeWords As Int32, ByRef nRetSizeWords As Int32) As Boolean
    Public Declare Function PXI9606_StopDeviceProAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PXI9606_ReleaseDeviceProAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The two-dimensional buffer is one contiguous row-major block in .NET, so the native side
    ''' sees consecutive segments. By parameter names, its shape should be nSegmentCount rows of
    ''' nSegmentSizeWords, with nSegmentCount at most MAX_SEGMENT_COUNT. The event handle is passed
    ''' as Int32, the type PXI9606_CreateSystemEvent returns.
    ''' </summary>
    Public Declare Function PXI9606_InitDeviceDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal hDmaEvent As Int32, ByVal ADBuffer(,) As Int32, ByVal nReadSizeWords As Int32, ByVal nSegmentCount As Int32, ByVal nSegmentSizeWords As Int32, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    Public Declare Function PXI9606_StartDeviceDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PXI9606_GetDevStatusDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PXI9606_STATUS_DMA) As Boolean
    ''' <summary>
    ''' This takes a buffer ID as a plain Int32 and returns only success. By name, it clears one
    ''' segment's status after the caller has consumed that segment.
    ''' </summary>
    Public Declare Function PXI9606_SetDevStatusDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Int32) As Boolean
    Public Declare Function PXI9606_StopDeviceDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PXI9606_ReleaseDeviceDmaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Save and load share the ByRef PXI9606_PARA_AD layout. Load and reset write into the caller's
    ''' structure, so its previous contents are replaced when they succeed.
    ''' </summary>
    Public Declare Function PXI9606_SaveParaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    Public Declare Function PXI9606_LoadParaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean
    Public Declare Function PXI9606_ResetParaAD Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pADPara As PXI9606_PARA_AD) As Boolean


    Public Declare Function PXI9606_SetSyncTriggerDA Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Channel-level DA calls take nChannel after the device-wide PXI9606_InitDeviceDA. Two
    ''' output-range fields in PXI9606_PARA_DA suggest channels 0 and 1.
    ''' </summary>
    Public Declare Function PXI9606_InitDeviceDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pDAPara As PXI9606_PARA_DA) As Boolean
    ''' <summary>
    ''' OutputMode and TransferMode take the OUTMODE and TRANSMODE codes defined above. MemorySpace
    ''' has no matching constant group in this module.
    ''' </summary>
    Public Declare Function PXI9606_ConfigDeviceChanDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal OutputMode As Int32, ByVal TransferMode As Int32, ByVal MemorySpace As Int32, ByVal nChannel As Int32) As Boolean
    Public Declare Function PXI9606_SetDeviceDynFreqDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal Frequency As Int32) As Boolean
    Public Declare Function PXI9606_StartDeviceDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal nChannel As Int32) As Boolean
    Public Declare Function PXI9606_StopDeviceDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal nChannel As Int32) As Boolean
    ''' <summary>
    ''' As with the AD reads, only a pointer and nWriteSizeWords reach the native side, so the array
    ''' must hold at least that many elements. nTimeOutMS bounds how long the call may wait, and the
    ''' result reports only success.
    ''' </summary>
    Public Declare Function PXI9606_WriteDeviceDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal pDABuffer() As Int32, ByVal nWriteSizeWords As Int32, ByVal nTimeOutMS As Int32, ByVal nChannel As Int32) As Boolean
    Public Declare Function PXI9606_ClearFIFODA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal nChannel As Int32) As Boolean
    ''' <summary>
    ''' The event is passed as IntPtr, unlike the Int32 event handle taken by
    ''' PXI9606_InitDeviceDmaAD and returned by PXI9606_CreateSystemEvent.
    ''' </summary>
    Public Declare Function PXI9606_RegisterEventDoneDA Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal hEventDone As IntPtr, ByVal nChannel As Int32) As Boolean
    Public Declare Function PXI9606_StartCalibration Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The calibration value comes back through a ByRef Int32, while the Set counterpart below
    ''' takes it ByVal. Values read here can therefore be handed straight back to
    ''' PXI9606_SetDACalibration with the same range, mode and channel.
    ''' </summary>
    Public Declare Function PXI9606_GetDACalibration Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal OutputRange As Int32, ByVal CalMode As Int32, ByRef pCalData As Int32, ByVal nDAChannel As Int32) As Boolean
    Public Declare Function PXI9606_SetDACalibration Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal OutputRange As Int32, ByVal CalMode As Int32, ByVal CalData As Int32, ByVal nDAChannel As Int32) As Boolean
    Public Declare Function PXI9606_StopCalibration Lib "PXI9606_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The DO, PFI DO and PFI DI states are Byte arrays passed as pointers. Their length is never
    ''' sent, so the array size must match what the native side reads or writes. For
    ''' PXI9606_GetPFIDI the native side fills the caller's array in place.
    ''' </summary>
    Public Declare Function PXI9606_SetDeviceDO Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
    Public Declare Function PXI9606_SetDeviceCNT Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal ContrlMode As Int32, ByVal CNTVal As Int32, ByVal Channel As Int32) As Boolean
    ''' <summary>
    ''' The counter value returns through a ByRef Int32 for one channel at a time.
    ''' PXI9606_SetDeviceCNT above takes a control mode, a value and a channel ByVal.
    ''' </summary>
    Public Declare Function PXI9606_GetDeviceCNT Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pCNTVal As Int32, ByVal Channel As Int32) As Boolean
    Public Declare Function PXI9606_SetDevicePFI Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pPFIPara As PXI9606_PARA_PFI) As Boolean
    Public Declare Function PXI9606_RetDevicePFI Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pPFIPara As PXI9606_PARA_PFI) As Boolean
    Public Declare Function PXI9606_SetPFIDO Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal bPFIDOSts() As Byte) As Boolean
    Public Declare Function PXI9606_GetPFIDI Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal bPFIDISts() As Byte) As Boolean

#End Region

#Region "Board Setting"

    ''' <summary>
    ''' Both addresses return through ByRef IntPtr, so they keep full pointer width. RegisterID
    ''' selects the space, by name one of the PXI9606_REG constants.
    ''' </summary>
    Public Declare Function PXI9606_GetDeviceAddr Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef LinearAddr As IntPtr, ByRef PhysAddr As IntPtr, ByVal RegisterID As Int32) As Boolean
    ''' <summary>
    ''' The BAR values are written into a caller-supplied Int32 array whose length is not passed.
    ''' </summary>
    Public Declare Function PXI9606_GetDeviceBar Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Int32) As Boolean
    ''' <summary>
    ''' The register writers take the base address as a ByRef Int32 and add OffsetBytes, except
    ''' PXI9606_WriteRegisterULong, which takes an Int32 array. Each returns only success.
    ''' </summary>
    Public Declare Function PXI9606_WriteRegisterByte Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Int32, ByVal OffsetBytes As Int32, ByVal Value As Byte) As Boolean
    Public Declare Function PXI9606_WriteRegisterWord Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Int32, ByVal OffsetBytes As Int32, ByVal Value As Short) As Boolean
    Public Declare Function PXI9606_WriteRegisterULong Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr() As Int32, ByVal OffsetBytes As Int32, ByVal Value As Int32) As Boolean
    ''' <summary>
    ''' The register and port readers return the value itself. Byte, Short and Int32 results carry
    ''' no success flag, so a failed read cannot be told apart from a register that holds 0.
    ''' </summary>
    Public Declare Function PXI9606_ReadRegisterByte Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Int32, ByVal OffsetBytes As Int32) As Byte
    Public Declare Function PXI9606_ReadRegisterWord Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Int32, ByVal OffsetBytes As Int32) As Short
    Public Declare Function PXI9606_ReadRegisterULong Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Int32, ByVal OffsetBytes As Int32) As Int32
    ''' <summary>
    ''' The port functions take the port as a ByRef Int32 with no offset argument. The full port
    ''' value has to be formed before the call.
    ''' </summary>
    Public Declare Function PXI9606_WritePortByte Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32, ByVal Value As Byte) As Boolean
    Public Declare Function PXI9606_WritePortWord Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32, ByVal Value As Short) As Boolean
    Public Declare Function PXI9606_WritePortULong Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32, ByVal Value As Int32) As Boolean
    Public Declare Function PXI9606_ReadPortByte Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32) As Byte
    Public Declare Function PXI9606_ReadPortWord Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32) As Short
    Public Declare Function PXI9606_ReadPortULong Lib "PXI9606_64" (ByVal hDevice As IntPtr, ByRef pbPort As Int32) As Int32


    ''' <summary>
    ''' This takes no arguments and returns an event handle as Int32, the type the DMA init call
    ''' accepts. Its release counterpart takes the handle as IntPtr.
    ''' </summary>
    Public Declare Function PXI9606_CreateSystemEvent Lib "PXI9606_64" () As Int32
    Public Declare Function PXI9606_ReleaseSystemEvent Lib "PXI9606_64" (ByVal hEvent As IntPtr) As Boolean

#End Region

End Module
End Namespace
