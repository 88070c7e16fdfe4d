Namespace Sys
''' <summary>
''' Module members are shared, so code in Sys can call these declarations without qualifying them
''' with CPCI8622.
''' </summary>
Module CPCI8622
    '//Import the 64-bit DLL
    Declare Function CPCI8622_CreateDevice Lib "CPCI8622_64" (ByVal DeviceLgcID As Integer) As IntPtr
    Declare Function CPCI8622_GetDeviceCount Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Short
    ''' <summary>
    ''' Boolean results of these Declare functions are marshaled as 4-byte Win32 BOOL values, and
    ''' any nonzero result reads as True.
    ''' </summary>
    Declare Function CPCI8622_GetDeviceCurrentID Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function CPCI8622_ListDeviceDlg Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8622_ReleaseDevice Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function CPCI8622_GetDevTriggerPos Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef nTriggerPos As UInteger) As Boolean
    Declare Function CPCI8622_InitDeviceProAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Declare Function CPCI8622_StartDeviceProAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The array reaches the driver as a pointer to its first element, so it must hold at least
    ''' nReadSizeWords 16-bit words. nRetSizeWords is ByRef so the driver can write a count back.
    ''' </summary>
    Declare Function CPCI8622_ReadDeviceProAD_Npt Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8622_GetDevStatusProAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADStatus As CPCI8622_STATUS_AD) As Boolean
    Declare Function CPCI8622_ReadDeviceProAD_Half Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8622_StopDeviceProAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8622_ReleaseDeviceProAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' nFifoHalfLength is half the FIFO depth in words. For the 4096-word IDT7204 named at
    ''' CPCI8622_REG_IO_ADFIFO, this is 2048.
    ''' </summary>
    Declare Function CPCI8622_InitDeviceIntAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal hEvent As Integer, ByVal nFifoHalfLength As UInteger, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Declare Function CPCI8622_StartDeviceIntAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Only the address of pADBuffer reaches the driver. Pass the first element of a UShort array
    ''' holding at least nReadSizeWords words; a lone variable has room for only one word.
    ''' </summary>
    Declare Function CPCI8622_ReadDeviceIntAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADBuffer As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8622_StopDeviceIntAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8622_ReleaseDeviceIntAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' ADBuffer is the address of a UShort(,) array, laid out row by row so the last index varies
    ''' fastest, which the caller keeps pinned until the DMA is released. nSegmentCount is
    ''' bounded by CPCI8622_MAX_SEGMENT_COUNT.
    ''' </summary>
    Declare Function CPCI8622_InitDeviceDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByVal ADBuffer As IntPtr,
                                                                     ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer,
                                                                     ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Declare Function CPCI8622_StartDeviceDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8622_GetDevStatusDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pDMAStatus As CPCI8622_STATUS_DMA) As Boolean
    Declare Function CPCI8622_SetDevStatusDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean
    Declare Function CPCI8622_StopDeviceDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8622_ReleaseDeviceDmaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr) As Boolean

    Declare Function CPCI8622_SaveParaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Declare Function CPCI8622_LoadParaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Declare Function CPCI8622_ResetParaAD Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean

    Declare Function CPCI8622_GetDeviceDI Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef bDISts As Byte) As Boolean
    Declare Function CPCI8622_SetDeviceDO Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef bDOSts As Byte) As Boolean
    Declare Function CPCI8622_RetDeviceDO Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef DISts As Byte) As Boolean

    ''' <summary>
    ''' RegisterID selects one of the CPCI8622_REG_* spaces, 0 through 3.
    ''' </summary>
    Declare Function CPCI8622_GetDeviceAddr Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByRef LinearAddr As IntPtr, ByRef PhysAddr As IntPtr, ByVal RegisterID As Short) As Boolean
    Declare Function CPCI8622_WriteRegisterByte Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
    Declare Function CPCI8622_WriteRegisterWord Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer, ByVal Value As Short) As Boolean
    ''' <summary>
    ''' Value is a signed 32-bit Integer, so register values above &amp;H7FFFFFFF go in as their bit
    ''' pattern. For example, &amp;H80000000 is passed as -2147483648.
    ''' </summary>
    Declare Function CPCI8622_WriteRegisterUinteger Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    ''' <summary>
    ''' These register reads return the value itself rather than a Boolean, so a failed read cannot
    ''' be told apart from real data.
    ''' </summary>
    Declare Function CPCI8622_ReadRegisterByte Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer) As Byte
    ''' <summary>
    ''' The word comes back as a signed Short, so &amp;HFFFF reads as -1. Widen it to Integer and
    ''' mask with And &amp;HFFFF to get 65535.
    ''' </summary>
    Declare Function CPCI8622_ReadRegisterWord Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer) As Short
    Declare Function CPCI8622_ReadRegisterUinteger Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As Integer) As Integer

    Declare Function CPCI8622_WritePortByte Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' Port numbers and word values are signed Shorts. Port &amp;H8000 must be passed as -32768,
    ''' and value &amp;HFFFF as -1 (&amp;HFFFFS).
    ''' </summary>
    Declare Function CPCI8622_WritePortWord Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Short) As Boolean
    Declare Function CPCI8622_WritePortUinteger Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Integer) As Boolean
    Declare Function CPCI8622_ReadPortByte Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Byte
    Declare Function CPCI8622_ReadPortWord Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Short
    Declare Function CPCI8622_ReadPortUinteger Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Integer

    Declare Function CPCI8622_GetDiskFreeBytes Lib "CPCI8622_64" (ByRef strDiskName As String) As Long
    Declare Function CPCI8622_CreateSystemEvent Lib "CPCI8622_64" () As IntPtr
    Declare Function CPCI8622_ReleaseSystemEvent Lib "CPCI8622_64" (ByVal hEvent As IntPtr) As Boolean
    Declare Function CPCI8622_CreateVBThread Lib "CPCI8622_64" (ByRef hThread As IntPtr, ByVal StartThread As IntPtr) As Boolean
    Declare Function CPCI8622_TerminateVBThread Lib "CPCI8622_64" (ByVal hThreadHandle As Integer) As Boolean

    Declare Function CPCI8622_DelayTimeUs Lib "CPCI8622_64" (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean

    '===================================================================================
    '========================== CPCI8622Lib API Constants ==============================

    '//AD mode constants
    Public Const CPCI8622_ADMODE_SEQUENCE As Integer = 0
    Public Const CPCI8622_ADMODE_GROUP As Integer = 1

    '//AD range constants
    Public Const CPCI8622_INPUT_N10000_P10000mV As Integer = 0
    ''' <summary>
    ''' Each range is the previous value plus one, so these run from 0 to 4, with
    ''' CPCI8622_INPUT_0_P5000mV = 4. Inserting an entry would shift every later value away from the
    ''' numbers the driver receives.
    ''' </summary>
    Public Const CPCI8622_INPUT_N5000_P5000mV As Integer = (CPCI8622_INPUT_N10000_P10000mV + 1)
    Public Const CPCI8622_INPUT_N2500_P2500mV As Integer = (CPCI8622_INPUT_N5000_P5000mV + 1)
    Public Const CPCI8622_INPUT_0_P10000mV As Integer = (CPCI8622_INPUT_N2500_P2500mV + 1)
    Public Const CPCI8622_INPUT_0_P5000mV As Integer = (CPCI8622_INPUT_0_P10000mV + 1)

    '//AD gains constants
    Public Const CPCI8622_GAINS_1MULT As Integer = 0
    Public Const CPCI8622_GAINS_2MULT As Integer = 1
    Public Const CPCI8622_GAINS_5MULT As Integer = 2
    Public Const CPCI8622_GAINS_10MULT As Integer = 3

    '//Trigger mode constants
    Public Const CPCI8622_TRIGMODE_SOFT As Integer = 0
    Public Const CPCI8622_TRIGMODE_POST As Integer = 1

    '//Trigger type constants
    Public Const CPCI8622_TRIGTYPE_EDGE As Integer = 0
    Public Const CPCI8622_TRIGTYPE_PULSE As Integer = 1

    '//Trigger direction constants
    Public Const CPCI8622_TRIGDIR_NEGATIVE As Integer = 0
    Public Const CPCI8622_TRIGDIR_POSITIVE As Integer = 1
    Public Const CPCI8622_TRIGDIR_POSIT_NEGAT As Integer = 2

    '//Clock source constants
    Public Const CPCI8622_CLOCKSRC_IN As Integer = 0
    Public Const CPCI8622_CLOCKSRC_OUT As Integer = 1

    '//AD grounding mode constants
    Public Const CPCI8622_GNDMODE_SE As Integer = 0
    Public Const CPCI8622_GNDMODE_DI As Integer = 1

    '//Maximum value of DMA buffer segments for AD & DA
    Public Const CPCI8622_MAX_SEGMENT_COUNT As Integer = 64

    '//Fifo IDT7202 ~ 7207 word count constants
    Public Const FIFO_IDT7202_LENGTH As Integer = 1024
    Public Const FIFO_IDT7203_LENGTH As Integer = 2048
    Public Const FIFO_IDT7204_LENGTH As Integer = 4096
    Public Const FIFO_IDT7205_LENGTH As Integer = 8192
    Public Const FIFO_IDT7206_LENGTH As Integer = 16384
    Public Const FIFO_IDT7207_LENGTH As Integer = 32768

    '=================== LocalAddress Registers for CPCI8622  ==========================
    Public Const CPCI8622_REG_MEM_PLXCHIP As Integer = 0    '//memory space for PLX9054
    Public Const CPCI8622_REG_IO_PLXCHIP As Integer = 1     '//iospace for PLX9054
    Public Const CPCI8622_REG_IO_CPLD As Integer = 2       '//iospace for CPLD
    Public Const CPCI8622_REG_IO_ADFIFO As Integer = 3    '//iospace for IDT7204

    '===================================================================================
    '========================== CPCI8622Lib Data Structures ============================

    '//Parameters for high-speed AD
    Structure CPCI8622_PARA_AD
        ''' <summary>
        ''' The record is passed ByRef to the driver, so field order and the 32-bit Integer width of
        ''' each field form its memory layout. Reordering, inserting or retyping a field misaligns
        ''' every field after it; the 15 fields take 60 bytes.
        ''' </summary>
        Public ADMode As Integer         '//AD conversion mode, whether CPCI8622_ADMODE_SEQUENCE or CPCI8622_ADMODE_GROUP.
        Public FirstChannel As Integer     '//First channel of AD, 0 = CH0, 1 = CH1, ..., 7 = CH7.
        Public LastChannel As Integer      '//Last channel of AD, 0 = CH0, 1 = CH1, ..., 7 = CH7.
        Public Frequency As Integer      '//Sampling frequency, range from 10000Hz/s to 1000000Hz/s.
        Public GroupInterval As Integer  '//Sampling group distance, range from 10000Hz/s to 1000000Hz/s.
        Public LoopsOfGroup As Integer  '//Repeat times of the AD group, values from 0 to 65536.

        Public Gains As Integer         '//AD gain constants, whether CPCI8622_GAINS_1MULT or CPCI8622_GAINS_2MULT, 
        '  //CPCI8622_GAINS_5MULT, CPCI8622_GAINS_10MULT.

        Public InputRange As Integer     '//AD input voltage constants, whether CPCI8622_INPUT_N10000_P10000mV or
        '           //CPCI8622_INPUT_N5000_P5000mV, CPCI8622_INPUT_N2500_P2500mV, CPCI8622_INPUT_0_P10000mV,
        '           //CPCI8622_INPUT_0_P5000mV

        Public TriggerMode As Integer    '//AD trigger mode, whether CPCI8622_TRIGMODE_SOFT
        '           //or CPCI8622_TRIGMODE_POST.

        Public TriggerType As Integer    '//If TriggerMode is set to CPCI8622_TRIGMODE_POST, the value of
        '           //TriggerType can be CPCI8622_TRIGTYPE_EDGE or CPCI8622_TRIGTYPE_PULSE.

        Public TriggerDir As Integer     '//AD trigger direction constants, whether CPCI8622_TRIGDIR_NEGATIVE or
        '           //CPCI8622_TRIGDIR_POSITIVE, or CPCI8622_TRIGDIR_POSIT_NEGAT.

        Public TrigWindow As Integer    '//AD Trigger window, when AD was triggered, put AD data in TrigWindow
        '           //number to BufferOverflow region.

        Public ClockSource As Integer    '//AD clock source, whether CPCI8622_CLOCKSRC_IN or CPCI8622_CLOCKSRC_OUT.
        Public bClockOutput As Integer   '//Enable or disable clock output from external clock output connector.
        Public GroundingMode As Integer  '//AD grounding mode, whether CPCI8622_GNDMODE_SE or CPCI8622_GNDMODE_DI.
    End Structure

    '//Related status bits in Half-FIFO trigger mode
    Structure CPCI8622_STATUS_AD
        ''' <summary>
        ''' The same layout rule applies here: 7 Integers, 28 bytes. The flags are Integers, so test
        ''' them as nonzero rather than comparing with True.
        ''' </summary>
        Public bNotEmpty As Integer          '//FIFO is not empty.
        Public bHalf As Integer              '//Half of FIFO is full.
        Public bDynamic_Overflow As Integer  '//FIFO is overflow in any time.
        Public bStatic_Overflow As Integer   '//AD stop when FIFO is overflow.
        Public bConverting As Integer        '//AD is converting status flag.
        Public bTriggerFlag As Integer       '//Indicate AD is triggered by external trigger signal.
        Public nRemainWords As Integer       '//Valid data of Point AD mode.
    End Structure

    '//Related parameters in DMA-Buffer trigger mode
    Structure CPCI8622_STATUS_DMA
        ''' <summary>
        ''' The record is 1 + 64 + 1 = 66 Integers, or 264 bytes. Segment flag n sits at byte offset
        ''' 4 + 4n, so bSegmentSts63 is at offset 256.
        ''' </summary>
        Public iCurSegmentID As Integer      '//Current segment has filled data.
        Public bSegmentSts0 As Integer       '//The status of the segment 0.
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
        Public bSegmentSts16 As Integer      '//The status of the segment 16.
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
        Public bSegmentSts31 As Integer      '//The status of the segment 31.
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
        Public bSegmentSts48 As Integer      '//The status of the segment 48.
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
        Public bSegmentSts63 As Integer      '//The status of the segment 63.
        ''' <summary>
        ''' bBufferOverflow follows all 64 segment flags, at byte offset 260.
        ''' </summary>
        Public bBufferOverflow As Integer  '//Onboard DMA buffer overflow.
    End Structure
End Module
End Namespace
