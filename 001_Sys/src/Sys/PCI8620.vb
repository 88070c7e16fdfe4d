' Declares a binding to the native library PCI8620_32 for the rest of namespace Sys. It holds
' integer code constants, three structures whose field order must match what the native side
' receives, and Declare functions that callers invoke directly, passing the device handle as an
' IntPtr. The constants carry no logic; they are values for fields of PCI8620_PARA_AD and for
' arguments such as OutputRange and ContrlMode. Structures travel ByRef, so the native code gets a
' pointer to the caller's variable and can fill it in place. Sample buffers travel as UInt32
' arrays. Nothing here keeps state between calls.
Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' Every member of a Module is shared and visible across namespace Sys without qualification, so
''' the PCI8620_ prefix is what keeps these names distinct.
''' </summary>
Module PCI8620

    '选择工作模式
    Public Const PCI8620_ADMODE_SEQUENCE As Integer = 0
    ''' <summary>
    ''' These go in PCI8620_PARA_AD.ADMode. They are the only two values the structure's notes list
    ''' for that field.
    ''' </summary>
    Public Const PCI8620_ADMODE_GROUP As Integer = 1

    ' AD 输入量程
    Public Const PCI8620_INPUT_N10000_P10000mV As Integer = 0
    ''' <summary>
    ''' Range constants are codes, not millivolt values. InputRange = 1 selects -5000 to +5000 mV,
    ''' not 5000.
    ''' </summary>
    Public Const PCI8620_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8620_INPUT_N2500_P2500mV As Integer = 2
    ''' <summary>
    ''' Code 3 is the only unipolar range here: 0 to +10000 mV, unlike the three symmetric ranges
    ''' above.
    ''' </summary>
    Public Const PCI8620_INPUT_0_P10000mV As Integer = 3

    ' AD 增益
    Public Const PCI8620_GAINS_1MULT As Integer = 0
    ''' <summary>
    ''' Each gain code is a power-of-two exponent, so code n means a gain of 2^n. GAINS_8MULT is 3
    ''' because 2^3 = 8.
    ''' </summary>
    Public Const PCI8620_GAINS_2MULT As Integer = 1
    Public Const PCI8620_GAINS_4MULT As Integer = 2
    Public Const PCI8620_GAINS_8MULT As Integer = 3

    ' AD 触发
    Public Const PCI8620_TRIGMODE_SOFT As Integer = 0
    ''' <summary>
    ''' With TRIGMODE_POST, TriggerSource, TrigLevelVolt, TriggerType and TriggerDir in
    ''' PCI8620_PARA_AD must all be set. The TRIGSRC, TRIGTYPE and TRIGDIR codes below are the
    ''' values for three of them.
    ''' </summary>
    Public Const PCI8620_TRIGMODE_POST As Integer = 1
    Public Const PCI8620_TRIGSRC_ATR As Integer = 0
    Public Const PCI8620_TRIGSRC_DTR As Integer = 1
    Public Const PCI8620_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8620_TRIGTYPE_PULSE As Integer = 1
    Public Const PCI8620_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8620_TRIGDIR_POSITIVE As Integer = 1
    ''' <summary>
    ''' TriggerDir is the only trigger field with a third code. Value 2 is not a combination of the
    ''' bit values 0 and 1.
    ''' </summary>
    Public Const PCI8620_TRIGDIR_POSIT_NEGAT As Integer = 2

    ' 时钟
    Public Const PCI8620_CLOCKSRC_IN As Integer = 0
    ''' <summary>
    ''' CLOCKSRC codes go in ClockSource and CLOCKOUT codes in bClockOutput. Both families use 0 and
    ''' 1 and the fields are plain Integers, so mixing them up still compiles but changes the
    ''' meaning.
    ''' </summary>
    Public Const PCI8620_CLOCKSRC_OUT As Integer = 1
    Public Const PCI8620_CLOCKOUT_DISABLE As Integer = 0
    Public Const PCI8620_CLOCKOUT_ENABLE As Integer = 1

    ' 接地方式
    Public Const PCI8620_GNDMODE_SE As Integer = 0
    ''' <summary>
    ''' These are the values for GroundingMode.
    ''' </summary>
    Public Const PCI8620_GNDMODE_DI As Integer = 1

    ''' <summary>
    ''' Matches the segment flags in PCI8620_STATUS_DMA, bSegmentSts0 through bSegmentSts63, which
    ''' is one flag per segment up to this count.
    ''' </summary>
    Public Const PCI8620_MAX_SEGMENT_COUNT As Integer = 64

    '     DA模拟电压输出范围
    Public Const PCI8620_OUTPUT_0_P5000mV As Integer = 0
    ''' <summary>
    ''' These codes are the OutputRange argument of PCI8620_WriteDeviceDA. Codes 0 to 2 are unipolar
    ''' and 3 to 5 are symmetric.
    ''' </summary>
    Public Const PCI8620_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8620_OUTPUT_0_P10800mV As Integer = 2
    Public Const PCI8620_OUTPUT_N5000_P5000mV As Integer = 3
    Public Const PCI8620_OUTPUT_N10000_P10000mV As Integer = 4
    Public Const PCI8620_OUTPUT_N10800_P10800mV As Integer = 5

    '     CNT控制模式
    ' Gate 信号控制方式，可选模式：0/1/2/3/4/5
    Public Const PCI8620_GATEMODE_POSITIVE_0 As Integer = 0
    ''' <summary>
    ''' Each gate-mode code equals the digit at the end of its name. It is passed as ContrlMode, a
    ''' UInt32, to PCI8620_SetDeviceCNT.
    ''' </summary>
    Public Const PCI8620_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI8620_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PCI8620_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI8620_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PCI8620_GATEMODE_RISING_5 As Integer = 5

    ' 文件操作方式
    Public Const PCI8620_modeRead As Integer = 0
    ''' <summary>
    ''' The access codes 0, 1 and 2 fit in the low bits, while 4096 (&amp;H1000) and 16384
    ''' (&amp;H4000) are single higher bits, so they can be combined with Or. For example, modeWrite
    ''' Or modeCreate = 4097.
    ''' </summary>
    Public Const PCI8620_modeWrite As Integer = 1
    Public Const PCI8620_modeReadWrite As Integer = 2
    Public Const PCI8620_modeCreate As Integer = 4096
    Public Const PCI8620_typeText As Integer = 16384

    ''' <summary>
    ''' Every device-level call below takes the handle as IntPtr. PCI8620_ReleaseDevice is the
    ''' closing counterpart to PCI8620_CreateDevice.
    ''' </summary>
    Public Declare Function PCI8620_CreateDevice Lib "PCI8620_32" (ByVal DeviceID As IntPtr) As Integer
    Public Declare Function PCI8620_GetDeviceCount Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through ByRef Integers, overwriting the caller's variables.
    ''' </summary>
    Public Declare Function PCI8620_GetDeviceCurrentID Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Public Declare Function PCI8620_ListDeviceDlg Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI8620_ReleaseDevice Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer

    'AD初始化结构
    Public Structure PCI8620_PARA_AD
        ''' <summary>
        ''' All sixteen fields are 32-bit Integers, laid out in declaration order. Inserting,
        ''' removing or reordering a field shifts every later field the native calls read, with no
        ''' compile error.
        ''' </summary>
        Public ADMode As Integer
        ' 1-Group, 0-Sequence mode
        Public FirstChannel As Integer
        ' (0-64)
        Public LastChannel As Integer
        ' (0-64)
        Public Frequency As Integer
        ' (Unit: Hz)
        Public GroupInterval As Integer
        ' Group interval (0-15*1.6384ms)
        Public LoopsOfGroup As Integer
        ' 0-0xFFFE, 0xFFFF(Endless loop)
        Public Gains As Integer
        ' 0-1mult, 1-2mult, 2-4mult, 3-8mult
        Public InputRange As Integer
        ' 0-N10000_P10000mV, 1-N5000_P5000mV, 2-N2500_P2500mV, 3-0_P10000mV
        Public TriggerMode As Integer
        ' 0-Soft, 1-Post
        Public TriggerSource As Integer
        ' Post trigger must set this
        Public TrigLevelVolt As Integer
        ' Post trigger must set this (Unit: mV)
        Public TriggerType As Integer
        ' Post trigger must set this
        Public TriggerDir As Integer
        ' Post trigger must set this
        Public ClockSource As Integer
        ' 0-Int, 1-Ext
        Public bClockOutput As Integer
        ' 0-Disable clock output, 1-Enable clock output
        Public GroundingMode As Integer
        ' 0-Single-Ended input, 1-Differential input mode
    End Structure

    'AD状态信息
    Public Structure PCI8620_STATUS_AD
        ''' <summary>
        ''' Filled in place through the ByRef parameter of PCI8620_GetDevStatusProAD.
        ''' </summary>
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bOverflow As Integer
    End Structure

    Public Declare Function PCI8620_InitDeviceProAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Public Declare Function PCI8620_StartDeviceProAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' pADBuffer is declared ByVal, but a UInt32 array is blittable and is marshalled as a pointer
    ''' to the caller's own elements. The native side therefore writes straight into it, and the
    ''' array must hold at least nReadSizeWords elements.
    ''' </summary>
    Public Declare Function PCI8620_ReadDeviceProAD_Npt Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Public Declare Function PCI8620_GetDevStatusProAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8620_STATUS_AD) As Integer
    ''' <summary>
    ''' Same buffer contract as the _Npt read. nRetSizeWords is a ByRef Integer, so its value on
    ''' return replaces the caller's.
    ''' </summary>
    Public Declare Function PCI8620_ReadDeviceProAD_Half Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInt32, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Public Declare Function PCI8620_StopDeviceProAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI8620_ReleaseDeviceProAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer

    'DMA初始化
    Public Declare Function PCI8620_InitDeviceDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByVal ADBuffer(,) As UInt32, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8620_PARA_AD) As Integer
    ''' <summary>
    ''' PCI8620_InitDeviceDmaAD above takes a two-dimensional UInt32 array. .NET arrays are
    ''' row-major, so if the first index selects the segment, each segment's words are contiguous.
    ''' For example, 4 segments of 1024 words form 4096 consecutive elements.
    ''' </summary>
    Public Declare Function PCI8620_StartDeviceDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer

    'DMA传输状态
    Public Structure PCI8620_STATUS_DMA
        ' Current active segment ID
        Public iCurSegmentID As Integer
        ''' <summary>
        ''' Separate Integer fields give a fixed blittable layout of 1 + 64 + 1 = 66 Integers (264
        ''' bytes). Because the flags are not an array, code reading segment i must choose the field
        ''' by name.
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
        ' Buffer overflow flag(0-Normal, 1-Overflow)
        Public bBufferOverflow As Integer
    End Structure

    ''' <summary>
    ''' The whole 66-Integer status structure is passed ByRef, so each call can overwrite every flag
    ''' in the caller's copy.
    ''' </summary>
    Public Declare Function PCI8620_GetDevStatusDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PCI8620_STATUS_DMA) As Integer
    Public Declare Function PCI8620_SetDevStatusDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Integer
    Public Declare Function PCI8620_StopDeviceDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI8620_ReleaseDeviceDmaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr) As Integer

    ''' <summary>
    ''' Save, Load and Reset share one signature with the structure ByRef. Load and Reset can
    ''' therefore replace every field of the caller's variable.
    ''' </summary>
    Public Declare Function PCI8620_SaveParaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Public Declare Function PCI8620_LoadParaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Public Declare Function PCI8620_ResetParaAD Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer

    'DA电压输出
    Public Declare Function PCI8620_WriteDeviceDA Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Integer
    'CNT初始化
    Public Declare Function PCI8620_SetDeviceCNT Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal ContrlMode As UInt32, ByVal CNTVal As UInt32, ByVal ulChannel As UInt32) As Integer
    ''' <summary>
    ''' The counter value comes back through the ByRef UInt32 pCNTVal. Channel and mode are unsigned
    ''' here, while WriteDeviceDA takes its channel as a signed Integer.
    ''' </summary>
    Public Declare Function PCI8620_GetDeviceCNT Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pCNTVal As UInt32, ByVal ulChannel As UInt32) As Integer

    ''' <summary>
    ''' Each digital call moves one Byte, passed ByRef.
    ''' </summary>
    Public Declare Function PCI8620_SetDeviceDO Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef bDOSts As Byte) As Integer
    Public Declare Function PCI8620_GetDeviceDI Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef bDISts As Byte) As Integer

    ''' <summary>
    ''' Results come back through ByRef Integers, not through the function's return value.
    ''' </summary>
    Public Declare Function PCI8620_GetDeviceBar Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer
    Public Declare Function PCI8620_GetDevVersion Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As Integer, ByRef pulDriverVersion As Integer) As Integer

    ''' <summary>
    ''' The Word and UInt32 writes both pass Value as a 32-bit Integer, so only the function name
    ''' picks the access width. LinearAddr and OffsetBytes are separate arguments.
    ''' </summary>
    Public Declare Function PCI8620_WriteRegisterByte Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    Public Declare Function PCI8620_WriteRegisterWord Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer
    Public Declare Function PCI8620_WriteRegisterUInt32 Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer

    ''' <summary>
    ''' Reads return the value directly. The UInt32 read is declared as a signed Integer, so a
    ''' register holding &amp;HFFFFFFFF comes back as -1.
    ''' </summary>
    Public Declare Function PCI8620_ReadRegisterByte Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    Public Declare Function PCI8620_ReadRegisterWord Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    Public Declare Function PCI8620_ReadRegisterUInt32 Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer

    ''' <summary>
    ''' Same width pattern as the register writes, but addressed by nPort alone.
    ''' </summary>
    Public Declare Function PCI8620_WritePortByte Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Public Declare Function PCI8620_WritePortWord Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Public Declare Function PCI8620_WritePortUInt32 Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer

    ''' <summary>
    ''' As with the register reads, the UInt32 port read returns a signed Integer.
    ''' </summary>
    Public Declare Function PCI8620_ReadPortByte Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Byte
    Public Declare Function PCI8620_ReadPortWord Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer
    Public Declare Function PCI8620_ReadPortUInt32 Lib "PCI8620_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer

    ''' <summary>
    ''' The IntPtr result has the same type as the hDmaEvent parameter of PCI8620_InitDeviceDmaAD.
    ''' PCI8620_ReleaseSystemEvent takes it back.
    ''' </summary>
    Public Declare Function PCI8620_CreateSystemEvent Lib "PCI8620_32" () As IntPtr
    Public Declare Function PCI8620_ReleaseSystemEvent Lib "PCI8620_32" (ByVal hEvent As IntPtr) As Integer

End Module
End Namespace
