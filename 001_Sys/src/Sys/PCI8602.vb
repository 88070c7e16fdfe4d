' Gathers the PCI8602_32 library's entry points into one module, with the structures and integer
' codes those calls take, so callers use them as plain functions. Every call except
' PCI8602_CreateSystemEvent takes the device handle as its first argument. Each acquisition path
' has its own init, start, read or status, stop and release group, all sharing that handle.
' PCI8602_PARA_AD is filled with the constant codes and handed by reference to the AD init, save,
' load and reset calls. The structures cross to native code in declaration order, so their field
' order and 32-bit widths are part of the contract.
Namespace Sys
''' <summary>
''' Declare statements without an access modifier are Public, so every entry point here is visible
''' to any code that imports Sys.
''' </summary>
Module PCI8602   ' 集成所有API函数和结构体，不用建立类实例可以直接引用

    ' 驱动设备创建、删除、基本函数
    Declare Function PCI8602_CreateDevice Lib "PCI8602_32" Alias "PCI8602_CreateDevice" (ByVal DeviceID As IntPtr) As Integer
    ''' <summary>
    ''' Takes a device handle, so it can only be called once PCI8602_CreateDevice has produced one.
    ''' </summary>
    Declare Function PCI8602_GetDeviceCount Lib "PCI8602_32" Alias "PCI8602_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are written through ByRef parameters, which VB passes as the addresses of the
    ''' caller's Integer variables.
    ''' </summary>
    Declare Function PCI8602_GetDeviceCurrentID Lib "PCI8602_32" Alias "PCI8602_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Declare Function PCI8602_ListDeviceDlg Lib "PCI8602_32" Alias "PCI8602_ListDeviceDlg" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' The AD, interrupt, DMA and counter groups each have their own release call that still takes
    ''' this handle, so run those before this one.
    ''' </summary>
    Declare Function PCI8602_ReleaseDevice Lib "PCI8602_32" Alias "PCI8602_ReleaseDevice" (ByVal hDevice As IntPtr) As Integer

    ' 模拟量输入函数声明     init -> start -> read -> get status -> stop -> release
    Public Structure PCI8602_PARA_AD
        ''' <summary>
        ''' Every AD init, save, load and reset call takes this structure ByRef, so native code
        ''' reads it and may write it in place. Sixteen Integer fields in sequential order make 64
        ''' bytes, and inserting, removing or reordering a field shifts every field after it.
        ''' </summary>
        Public ADMode As Integer                          ' Arguments of AD mode, sequence or grouping
        Public FirstChannel As Integer
        Public LastChannel As Integer
        Public Frequency As Integer                       ' Sequence sample frequency 
        ''' <summary>
        ''' Used together with LoopsOfGroup when ADMode is PCI8602_ADMODE_GROUP (1).
        ''' </summary>
        Public GroupInterval As Integer                   ' Interval in microseconds between groups, for group sampling mode
        Public LoopsOfGroup As Integer
        ''' <summary>
        ''' Takes a PCI8602_GAINS_* code rather than the gain factor itself, e.g. five times gain is
        ''' stored as 2.
        ''' </summary>
        Public Gains As Integer
        ''' <summary>
        ''' Takes a PCI8602_INPUT_* code, e.g. 0 to 10000 mV is stored as 3.
        ''' </summary>
        Public InputRange As Integer
        ''' <summary>
        ''' Takes PCI8602_TRIGMODE_SOFT or PCI8602_TRIGMODE_POST. TriggerSource, TriggerType and
        ''' TriggerDir below take the TRIGSRC, TRIGTYPE and TRIGDIR codes in the same way.
        ''' </summary>
        Public TriggerMode As Integer
        Public TriggerSource As Integer
        Public TriggerType As Integer
        Public TriggerDir As Integer
        Public TrigWindow As Integer
        ''' <summary>
        ''' Takes the AD codes PCI8602_CLOCKSRC_IN or PCI8602_CLOCKSRC_OUT.
        ''' PCI8602_CLOCKSRC_LOCAL_CLK and PCI8602_CLOCKSRC_CLOCK_IN have the same values 0 and 1
        ''' but describe the counter's clock.
        ''' </summary>
        Public ClockSource As Integer
        Public bClockOutput As Integer
        ''' <summary>
        ''' Takes PCI8602_GNDMODE_SE (0) or PCI8602_GNDMODE_DI (1).
        ''' </summary>
        Public GroundingMode As Integer
    End Structure

    ''' <summary>
    ''' Filled by PCI8602_GetDevStatusProAD. Each flag takes a full Integer slot, so the five fields
    ''' make 20 bytes, one 32-bit value per flag.
    ''' </summary>
    Public Structure PCI8602_STATUS_AD
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bDynamic_Overflow As Integer
        Public bStatic_Overflow As Integer
        Public bTriggerFlag As Integer
    End Structure

    ' Constants of AD mode 
    Public Const PCI8602_ADMODE_SEQUENCE As Integer = 0
    ''' <summary>
    ''' Selects the ADMode field, where 0 is sequence sampling and 1 is group sampling.
    ''' </summary>
    Public Const PCI8602_ADMODE_GROUP As Integer = 1

    ' Constants of AD Gains 
    Public Const PCI8602_GAINS_1MULT As Integer = 0
    Public Const PCI8602_GAINS_2MULT As Integer = 1
    Public Const PCI8602_GAINS_5MULT As Integer = 2
    Public Const PCI8602_GAINS_10MULT As Integer = 3

    ' Constants of measurement-ranges 
    Public Const PCI8602_INPUT_N10000_P10000mV As Integer = 0
    ''' <summary>
    ''' These values are selector codes, not millivolt figures; the range appears only in the name,
    ''' e.g. PCI8602_INPUT_N5000_P5000mV is 1.
    ''' </summary>
    Public Const PCI8602_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8602_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8602_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8602_INPUT_0_P5000mV As Integer = 4

    ' Constants of AD trigger mode (if trigger is used)
    Public Const PCI8602_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8602_TRIGMODE_POST As Integer = 1

    ' Constants of trigger source (ext. trigger)
    Public Const PCI8602_TRIGSRC_ATR As Integer = 0
    Public Const PCI8602_TRIGSRC_DTR As Integer = 1

    ' Constants of trigger type (on which conditions the trigger occurred), 0: edge trigger, 1: pulse trigger
    Public Const PCI8602_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8602_TRIGTYPE_PULSE As Integer = 1

    ' Constants of trigger direction, 0: negative, 1: positive, 2: both negative and positive
    Public Const PCI8602_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8602_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8602_TRIGDIR_POSIT_NEGAT As Integer = 2

    ' Constants of pacer clock source fpr AD, 0: internal crystal, 1: external clock in
    Public Const PCI8602_CLOCKSRC_IN As Integer = 0
    Public Const PCI8602_CLOCKSRC_OUT As Integer = 1

    ' Constants of channel grounding modes
    Public Const PCI8602_GNDMODE_SE As Integer = 0
    Public Const PCI8602_GNDMODE_DI As Integer = 1

    ' Const of AD Sampling Max Segment
    Public Const PCI8602_MAX_SEGMENT_COUNT As Integer = 64
    ''' <summary>
    ''' The parameter block goes by address, so it must be fully filled with the codes above before
    ''' this call.
    ''' </summary>
    Declare Function PCI8602_InitDeviceProAD Lib "PCI8602_32" Alias "PCI8602_InitDeviceProAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer
    Declare Function PCI8602_StartDeviceProAD Lib "PCI8602_32" Alias "PCI8602_StartDeviceProAD" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' pADBuffer is a single ByRef UInteger, so native code receives an address and nReadSizeWords
    ''' tells it how many 32-bit words to place from there. The storage behind that address must
    ''' hold at least that many words. nRetSizeWords comes back through its own reference.
    ''' </summary>
    Declare Function PCI8602_ReadDeviceProAD_Npt Lib "PCI8602_32" Alias "PCI8602_ReadDeviceProAD_Npt" (ByVal hDevice As IntPtr, ByRef pADBuffer As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    ''' <summary>
    ''' Writes all five flags of PCI8602_STATUS_AD into the caller's variable.
    ''' </summary>
    Declare Function PCI8602_GetDevStatusProAD Lib "PCI8602_32" Alias "PCI8602_GetDevStatusProAD" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8602_STATUS_AD) As Integer
    ''' <summary>
    ''' Same buffer rule as PCI8602_ReadDeviceProAD_Npt: one address, with room for nReadSizeWords
    ''' words behind it.
    ''' </summary>
    Declare Function PCI8602_ReadDeviceProAD_Half Lib "PCI8602_32" Alias "PCI8602_ReadDeviceProAD_Half" (ByVal hDevice As IntPtr, ByRef pADBuffer As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    ''' <summary>
    ''' Stop comes before PCI8602_ReleaseDeviceProAD, which still takes the same handle.
    ''' </summary>
    Declare Function PCI8602_StopDeviceProAD Lib "PCI8602_32" Alias "PCI8602_StopDeviceProAD" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8602_ReleaseDeviceProAD Lib "PCI8602_32" Alias "PCI8602_ReleaseDeviceProAD" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' The trigger position comes back through a ByRef Integer.
    ''' </summary>
    Declare Function PCI8602_GetDevTriggerPos Lib "PCI8602_32" Alias "PCI8602_GetDevTriggerPos" (ByVal hDevice As IntPtr, ByRef nTriggerPos As Integer) As Integer

    ' 模拟量输入中断函数声明  
    Declare Function PCI8602_InitDeviceIntAD Lib "PCI8602_32" Alias "PCI8602_InitDeviceIntAD" (ByVal hDevice As IntPtr, ByVal hEvent As Integer, ByVal nFifoHalfLength As Integer, ByRef pPara As PCI8602_PARA_AD) As Integer
    Declare Function PCI8602_StartDeviceIntAD Lib "PCI8602_32" Alias "PCI8602_StartDeviceIntAD" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Same buffer rule as the program-mode reads: the address of one UInteger, with room for
    ''' nReadSizeWords words behind it.
    ''' </summary>
    Declare Function PCI8602_ReadDeviceIntAD Lib "PCI8602_32" Alias "PCI8602_ReadDeviceIntAD" (ByVal hDevice As IntPtr, ByRef pADBuffer As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Declare Function PCI8602_StopDeviceIntAD Lib "PCI8602_32" Alias "PCI8602_StopDeviceIntAD" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8602_ReleaseDeviceIntAD Lib "PCI8602_32" Alias "PCI8602_ReleaseDeviceIntAD" (ByVal hDevice As IntPtr) As Integer

    ' 模拟量输入DMA函数声明  
    Public Structure PCI8602_STATUS_DMA
        ''' <summary>
        ''' Written by PCI8602_GetDevStatusDmaAD. There are 66 Integer fields: the current ID at
        ''' offset 0, sixty-four segment flags, then the overflow flag, making 264 bytes in all. The
        ''' flags are separate named fields, not an array, so code that scans them must name each
        ''' one, and none may be dropped or reordered.
        ''' </summary>
        Public iCurSegmentID As Integer                   ' Returns current segment ID
        ''' <summary>
        ''' bSegmentStsN sits at byte offset 4 + 4 × N, so bSegmentSts0 is at 4.
        ''' </summary>
        Public bSegmentSts0 As Integer                    ' Returns current segment(0~63) status, true:available, false:not available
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
        ''' <summary>
        ''' By the same rule, bSegmentSts32 sits at 4 + 32 × 4 = 132.
        ''' </summary>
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
        ''' bSegmentSts63 sits at 4 + 63 × 4 = 256, the last of the 64 flags that
        ''' PCI8602_MAX_SEGMENT_COUNT counts.
        ''' </summary>
        Public bSegmentSts63 As Integer
        ''' <summary>
        ''' Follows the last segment flag at offset 4 + 64 × 4 = 260.
        ''' </summary>
        Public bBufferOverflow As Integer                 ' Returns the status of buffer, true:overflow, false: no overflow
    End Structure
    ''' <summary>
    ''' hDmaEvent is an IntPtr, so a handle from PCI8602_CreateSystemEvent passes without
    ''' conversion. ADBuffer is a single ByRef UInteger, so native code receives only its address.
    ''' Segment status is reported through just 64 flags, so an nSegmentCount above
    ''' PCI8602_MAX_SEGMENT_COUNT cannot be tracked.
    ''' </summary>
    Declare Function PCI8602_InitDeviceDmaAD Lib "PCI8602_32" Alias "PCI8602_InitDeviceDmaAD" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByRef ADBuffer As UInteger, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8602_PARA_AD) As Integer
    Declare Function PCI8602_StartDeviceDmaAD Lib "PCI8602_32" Alias "PCI8602_StartDeviceDmaAD" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Refills the whole 264-byte status structure on each call, so read the flags from the
    ''' variable after the call returns.
    ''' </summary>
    Declare Function PCI8602_GetDevStatusDmaAD Lib "PCI8602_32" Alias "PCI8602_GetDevStatusDmaAD" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PCI8602_STATUS_DMA) As Integer
    Declare Function PCI8602_SetDevStatusDmaAD Lib "PCI8602_32" Alias "PCI8602_SetDevStatusDmaAD" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Integer
    ''' <summary>
    ''' Stop before PCI8602_ReleaseDeviceDmaAD, which still takes this handle.
    ''' </summary>
    Declare Function PCI8602_StopDeviceDmaAD Lib "PCI8602_32" Alias "PCI8602_StopDeviceDmaAD" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8602_ReleaseDeviceDmaAD Lib "PCI8602_32" Alias "PCI8602_ReleaseDeviceDmaAD" (ByVal hDevice As IntPtr) As Integer

    ' 参数设置函数声明
    Declare Function PCI8602_SaveParaAD Lib "PCI8602_32" Alias "PCI8602_SaveParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer
    ''' <summary>
    ''' Load and reset take the same structure ByRef as save, so they can overwrite the caller's
    ''' fields in place.
    ''' </summary>
    Declare Function PCI8602_LoadParaAD Lib "PCI8602_32" Alias "PCI8602_LoadParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer
    Declare Function PCI8602_ResetParaAD Lib "PCI8602_32" Alias "PCI8602_ResetParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8602_PARA_AD) As Integer

    ' 模拟量输出函数声明
    ' Parameters of DA OUTPUT
    ' DA range
    Public Const PCI8602_OUTPUT_0_P5000mV As Integer = 0
    ''' <summary>
    ''' These DA codes are ordered differently from the AD input codes. Code 0 means 0 to 5000 mV
    ''' here but -10000 to 10000 mV as an AD input range, so the two sets are not interchangeable.
    ''' </summary>
    Public Const PCI8602_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8602_OUTPUT_N5000_P5000mV As Integer = 2
    Public Const PCI8602_OUTPUT_N10000_P10000mV As Integer = 3
    ''' <summary>
    ''' Takes a PCI8602_OUTPUT_* code and the channel by value; no structure is involved.
    ''' </summary>
    Declare Function PCI8602_InitDevProDA Lib "PCI8602_32" Alias "PCI8602_InitDevProDA" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAChannel As Integer) As Integer
    ''' <summary>
    ''' nDAData is a raw Integer passed by value; nothing in this module converts millivolts to it.
    ''' </summary>
    Declare Function PCI8602_WriteDevProDA Lib "PCI8602_32" Alias "PCI8602_WriteDevProDA" (ByVal hDevice As IntPtr, ByVal nDAData As Integer, ByVal nDAChannel As Integer) As Integer

    ' 脉冲输出函数声明
    Public Structure PCI8602_PARA_CNT
        ''' <summary>
        ''' Only PCI8602_InitDeviceCNT takes this structure, ByRef. Seven Integer fields in order
        ''' make 28 bytes.
        ''' </summary>
        Public FunctionMode As Integer                    ' Function-Mode    0: counter,  1:timer
        ''' <summary>
        ''' Takes PCI8602_CLOCKSRC_LOCAL_CLK or PCI8602_CLOCKSRC_CLOCK_IN, not the AD clock codes,
        ''' even though the values coincide.
        ''' </summary>
        Public ClockSource As Integer                     ' Clock source, 0: internal 1MHz, 1: zero-channel of AD
        ''' <summary>
        ''' Takes one of the nine PCI8602_GATEMODE_* codes.
        ''' </summary>
        Public GateMode As Integer                        ' Constants of gate mode, refer to C8254 User's Manual
        Public bEnableBuffer As Integer                   ' 1: Enable half buffer, or not
        Public OutputDir As Integer
        Public bCoutinue As Integer                       ' 1: bCoutinue
        ''' <summary>
        ''' Takes PCI8602_OUTPUTTYPE_TOGGLE (0) or PCI8602_OUTPUTTYPE_PULSE (1). OutputDir takes the
        ''' PCI8602_OUTPUTDIR_* codes.
        ''' </summary>
        Public OutputType As Integer                      ' 0: toggle output when reach terminal count, 1: pulse output when reach terminal count
    End Structure

    ' Constants of function mode
    Public Const PCI8602_FUNCMODE_COUNTER As Integer = 0
    Public Const PCI8602_FUNCMODE_TIMER As Integer = 1

    ' Constants of clock source
    Public Const PCI8602_CLOCKSRC_LOCAL_CLK As Integer = 0
    Public Const PCI8602_CLOCKSRC_CLOCK_IN As Integer = 1

    ' Constants of clock direction
    Public Const PCI8602_CLOCKDIR_POSTIVE As Integer = 0
    Public Const PCI8602_CLOCKDIR_NEGATIVE As Integer = 1

    ' Constants of gate mode
    Public Const PCI8602_GATEMODE_UNUSE_0 As Integer = 0
    ''' <summary>
    ''' The digit ending each gate-mode name repeats its value, e.g. PCI8602_GATEMODE_FSTART_RSTOP_6
    ''' is 6.
    ''' </summary>
    Public Const PCI8602_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI8602_GATEMODE_FALLING_2 As Integer = 2
    Public Const PCI8602_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI8602_GATEMODE_NEGATIVE_4 As Integer = 4
    Public Const PCI8602_GATEMODE_RSTART_FSTOP_5 As Integer = 5
    Public Const PCI8602_GATEMODE_FSTART_RSTOP_6 As Integer = 6
    Public Const PCI8602_GATEMODE_PSTART_PSTOP_7 As Integer = 7
    Public Const PCI8602_GATEMODE_NSTART_NSTOP_8 As Integer = 8

    ' Constants of output mode
    Public Const PCI8602_OUTPUTDIR_NEGATIVE As Integer = 0
    Public Const PCI8602_OUTPUTDIR_POSITIVE As Integer = 1

    ' Constants of output type
    Public Const PCI8602_OUTPUTTYPE_TOGGLE As Integer = 0
    Public Const PCI8602_OUTPUTTYPE_PULSE As Integer = 1

    ' 脉冲输出函数声明
    Declare Function PCI8602_InitDeviceCNT Lib "PCI8602_32" Alias "PCI8602_InitDeviceCNT" (ByVal hDevice As IntPtr, ByRef pCNTPara As PCI8602_PARA_CNT) As Integer
    ''' <summary>
    ''' The frequency crosses as a Double by value, unlike the Integer Frequency field of the AD
    ''' parameters.
    ''' </summary>
    Declare Function PCI8602_SetLCLKFreqCNT Lib "PCI8602_32" Alias "PCI8602_SetLCLKFreqCNT" (ByVal hDevice As IntPtr, ByVal Frequency As Double) As Integer
    ''' <summary>
    ''' Sets the count and width as a pair of Integers by value; PCI8602_GetDeviceCNT returns the
    ''' same pair through ByRef parameters.
    ''' </summary>
    Declare Function PCI8602_SetDeviceCNT Lib "PCI8602_32" Alias "PCI8602_SetDeviceCNT" (ByVal hDevice As IntPtr, ByVal CNTVal As Integer, ByVal WidthVal As Integer) As Integer
    Declare Function PCI8602_GetDeviceCNT Lib "PCI8602_32" Alias "PCI8602_GetDeviceCNT" (ByVal hDevice As IntPtr, ByRef pCNTVal As Integer, ByRef pWidthVal As Integer) As Integer
    ''' <summary>
    ''' The three flags come back through ByRef Integers in the same order that
    ''' PCI8602_ClrDevStatusCNT takes its three selectors by value.
    ''' </summary>
    Declare Function PCI8602_GetDevStatusCNT Lib "PCI8602_32" Alias "PCI8602_GetDevStatusCNT" (ByVal hDevice As IntPtr, ByRef bOverflow As Integer, ByRef bBufferRefresh As Integer, ByRef bBufferLost As Integer) As Integer
    Declare Function PCI8602_ClrDevStatusCNT Lib "PCI8602_32" Alias "PCI8602_ClrDevStatusCNT" (ByVal hDevice As IntPtr, ByVal bClrOverflow As Integer, ByVal bClrBufferRefresh As Integer, ByVal bClrBufferLost As Integer) As Integer
    ''' <summary>
    ''' Releases only the counter; PCI8602_ReleaseDevice still has to follow for the handle itself.
    ''' </summary>
    Declare Function PCI8602_ReleaseDeviceCNT Lib "PCI8602_32" Alias "PCI8602_ReleaseDeviceCNT" (ByVal hDevice As IntPtr) As Integer

    ' 数字量输入输出函数声明
    Declare Function PCI8602_SetDeviceDO Lib "PCI8602_32" Alias "PCI8602_SetDeviceDO" (ByVal hDevice As IntPtr, ByRef bDOSts As Byte) As Integer
    Declare Function PCI8602_GetDeviceDI Lib "PCI8602_32" Alias "PCI8602_GetDeviceDI" (ByVal hDevice As IntPtr, ByRef bDISts As Byte) As Integer
    ''' <summary>
    ''' Same ByRef Byte shape as PCI8602_SetDeviceDO.
    ''' </summary>
    Declare Function PCI8602_RetDeviceDO Lib "PCI8602_32" Alias "PCI8602_RetDeviceDO" (ByVal hDevice As IntPtr, ByRef bDOSts As Byte) As Integer

    ' 拷贝设备地址，寄存器读写函数，端口读写函数声明，不建议使用
    Declare Function PCI8602_GetDeviceAddr Lib "PCI8602_32" Alias "PCI8602_GetDeviceAddr" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Integer) As Integer
    Declare Function PCI8602_GetDeviceBar Lib "PCI8602_32" Alias "PCI8602_GetDeviceBar" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer
    Declare Function PCI8602_WriteRegisterByte Lib "PCI8602_32" Alias "PCI8602_WriteRegisterByte" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' Word and 32-bit writes both take an Integer value; only the function chosen sets the access
    ''' width.
    ''' </summary>
    Declare Function PCI8602_WriteRegisterWord Lib "PCI8602_32" Alias "PCI8602_WriteRegisterWord" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8602_WriteRegisterUInt32 Lib "PCI8602_32" Alias "PCI8602_WriteRegisterUInt32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8602_ReadRegisterByte Lib "PCI8602_32" Alias "PCI8602_ReadRegisterByte" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    Declare Function PCI8602_ReadRegisterWord Lib "PCI8602_32" Alias "PCI8602_ReadRegisterWord" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    Declare Function PCI8602_ReadRegisterUInt32 Lib "PCI8602_32" Alias "PCI8602_ReadRegisterUInt32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    ''' <summary>
    ''' The port calls address by nPort alone and take no linear address, unlike the register calls.
    ''' </summary>
    Declare Function PCI8602_WritePortByte Lib "PCI8602_32" Alias "PCI8602_WritePortByte" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Declare Function PCI8602_WritePortWord Lib "PCI8602_32" Alias "PCI8602_WritePortWord" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8602_WritePortUInt32 Lib "PCI8602_32" Alias "PCI8602_WritePortUInt32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8602_ReadPortByte Lib "PCI8602_32" Alias "PCI8602_ReadPortByte" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Byte
    Declare Function PCI8602_ReadPortWord Lib "PCI8602_32" Alias "PCI8602_ReadPortWord" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer
    Declare Function PCI8602_ReadPortUInt32 Lib "PCI8602_32" Alias "PCI8602_ReadPortUInt32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer

    ' Constants of parameters management
    Public Const PCI8602_modeRead As Integer = &H0
    Public Const PCI8602_modeWrite As Integer = &H1
    Public Const PCI8602_modeReadWrite As Integer = &H2
    Public Const PCI8602_modeCreate As Integer = &H1000
    Public Const PCI8602_typeText As Integer = &H4000

    ' System events
    Declare Function PCI8602_CreateSystemEvent Lib "PCI8602_32" Alias "PCI8602_CreateSystemEvent" () As IntPtr
    Declare Function PCI8602_ReleaseSystemEvent Lib "PCI8602_32" Alias "PCI8602_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Integer

    Public Const PCI8602_RESET_MODE_NEGATIVE As Integer = 0
    Public Const PCI8602_RESET_MODE_ZERO As Integer = 1

End Module
End Namespace
