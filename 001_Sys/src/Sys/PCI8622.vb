' Exposes a native data-acquisition card library to Visual Basic: Integer code constants,
' structures that mirror the library's parameter and status records, and Declare bindings into
' "PCI8622_32". The Integer returned by PCI8622_CreateDevice or PCI8622_CreateDeviceEx is the
' hDevice first argument of every other device function, so that one value threads through each
' group of declarations. The groups cover analog input (AD), DMA analog input, the counter (CNT),
' digital I/O, and raw register and port access. Structures go ByRef, so native code reads and
' writes them in place. UShort buffers go ByVal as arrays, so native code receives a pointer to
' their elements.
Namespace Sys
Module PCI8622
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.ADMode. These are plain Integers, so nothing on the managed side
    ''' rejects a value outside 0 to 1 before it reaches the native library.
    ''' </summary>
    Public Const PCI8622_ADMODE_SEQUENCE As Integer = 0
    Public Const PCI8622_ADMODE_GROUP As Integer = 1
    ''' <summary>
    ''' Codes 0 to 4 for PCI8622_PARA_AD.InputRange. Each name gives the span in millivolts, so code
    ''' 0 covers -10000 to +10000 mV (20000 mV wide) and code 3 covers 0 to 10000 mV.
    ''' </summary>
    Public Const PCI8622_INPUT_N10000_P10000mV As Integer = 0
    Public Const PCI8622_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8622_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8622_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8622_INPUT_0_P5000mV As Integer = 4
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.Gains are indices, not factors. The 10x setting is code 3, so
    ''' assign the constant and never the multiplier itself.
    ''' </summary>
    Public Const PCI8622_GAINS_1MULT As Integer = 0
    Public Const PCI8622_GAINS_2MULT As Integer = 1
    Public Const PCI8622_GAINS_5MULT As Integer = 2
    Public Const PCI8622_GAINS_10MULT As Integer = 3
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.TriggerMode.
    ''' </summary>
    Public Const PCI8622_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8622_TRIGMODE_POST As Integer = 1
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.TriggerType.
    ''' </summary>
    Public Const PCI8622_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8622_TRIGTYPE_PULSE As Integer = 1
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.TriggerDir. Here positive is 1, while PCI8622_CLOCKDIR_POSTIVE
    ''' below is 0, so these direction families can't be swapped for each other.
    ''' </summary>
    Public Const PCI8622_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8622_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8622_TRIGDIR_POSIT_NEGAT As Integer = 2
    ''' <summary>
    ''' AD clock codes for PCI8622_PARA_AD.ClockSource. They share the values 0 and 1 with the
    ''' counter clock codes further down but are a separate family.
    ''' </summary>
    Public Const PCI8622_CLOCKSRC_IN As Integer = 0
    Public Const PCI8622_CLOCKSRC_OUT As Integer = 1
    ''' <summary>
    ''' Codes for PCI8622_PARA_AD.GroundingMode.
    ''' </summary>
    Public Const PCI8622_GNDMODE_SE As Integer = 0
    Public Const PCI8622_GNDMODE_DI As Integer = 1
    ''' <summary>
    ''' PCI8622_STATUS_DMA has exactly 64 segment flags, bSegmentSts0 through bSegmentSts63, so the
    ''' status record can report at most this many segments.
    ''' </summary>
    Public Const PCI8622_MAX_SEGMENT_COUNT As Integer = 64
    ''' <summary>
    ''' Codes for PCI8622_PARA_CNT.FunctionMode.
    ''' </summary>
    Public Const PCI8622_FUNCMODE_COUNTER As Integer = 0
    Public Const PCI8622_FUNCMODE_TIMER As Integer = 1
    ''' <summary>
    ''' Counter clock codes for PCI8622_PARA_CNT.ClockSource, distinct in meaning from the AD clock
    ''' codes above.
    ''' </summary>
    Public Const PCI8622_CLOCKSRC_LOCAL_CLK As Integer = 0
    Public Const PCI8622_CLOCKSRC_CLOCK_IN As Integer = 1
    ''' <summary>
    ''' Clock edge codes. Here positive is 0, the reverse of the TRIGDIR and OUTPUTDIR families.
    ''' </summary>
    Public Const PCI8622_CLOCKDIR_POSTIVE As Integer = 0
    Public Const PCI8622_CLOCKDIR_NEGATIVE As Integer = 1
    ''' <summary>
    ''' Codes 0 to 8 for PCI8622_PARA_CNT.GateMode. The numeric suffix of each name equals its
    ''' value.
    ''' </summary>
    Public Const PCI8622_GATEMODE_UNUSE_0 As Integer = 0
    Public Const PCI8622_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI8622_GATEMODE_FALLING_2 As Integer = 2
    Public Const PCI8622_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI8622_GATEMODE_NEGATIVE_4 As Integer = 4
    Public Const PCI8622_GATEMODE_RSTART_FSTOP_5 As Integer = 5
    Public Const PCI8622_GATEMODE_FSTART_RSTOP_6 As Integer = 6
    Public Const PCI8622_GATEMODE_PSTART_PSTOP_7 As Integer = 7
    Public Const PCI8622_GATEMODE_NSTART_NSTOP_8 As Integer = 8
    ''' <summary>
    ''' Codes for PCI8622_PARA_CNT.OutputDir.
    ''' </summary>
    Public Const PCI8622_OUTPUTDIR_NEGATIVE As Integer = 0
    Public Const PCI8622_OUTPUTDIR_POSITIVE As Integer = 1

    ''' <summary>
    ''' Passed ByRef to the init, save, load and reset AD functions. The default sequential layout
    ''' of a VB Structure makes the native record 16 four-byte Integers, 64 bytes in all, in
    ''' declaration order. Reordering, adding or retyping a field shifts every later field the
    ''' library reads.
    ''' </summary>
    Structure PCI8622_PARA_AD
        ''' <summary>
        ''' One of the PCI8622_ADMODE_* codes.
        ''' </summary>
        Dim ADMode As Integer

        ''' <summary>
        ''' Inclusive channel bounds, passed through unchanged.
        ''' </summary>
        Dim FirstChannel As Integer
        Dim LastChannel As Integer
        Dim Frequency As Integer

        Dim GroupInterval As Integer
        Dim LoopsOfGroup As Integer

        ''' <summary>
        ''' Takes a PCI8622_GAINS_* code.
        ''' </summary>
        Dim Gains As Integer
        ''' <summary>
        ''' Takes a PCI8622_INPUT_* code.
        ''' </summary>
        Dim InputRange As Integer
        ''' <summary>
        ''' Takes a PCI8622_TRIGMODE_* code.
        ''' </summary>
        Dim TriggerMode As Integer

        ''' <summary>
        ''' Takes a PCI8622_TRIGTYPE_* code.
        ''' </summary>
        Dim TriggerType As Integer
        ''' <summary>
        ''' Takes a PCI8622_TRIGDIR_* code, including 2 for both directions.
        ''' </summary>
        Dim TriggerDir As Integer
        Dim TrigWindow As Integer

        ''' <summary>
        ''' Takes an AD PCI8622_CLOCKSRC_* code.
        ''' </summary>
        Dim ClockSource As Integer
        ''' <summary>
        ''' Declared as a 4-byte Integer flag rather than a Boolean to keep the field width the
        ''' record layout expects.
        ''' </summary>
        Dim bClockOutput As Integer
        ''' <summary>
        ''' Takes a PCI8622_GNDMODE_* code.
        ''' </summary>
        Dim GroundingMode As Integer

        Dim TimeoutForNpt As Integer
    End Structure

    ''' <summary>
    ''' Filled by PCI8622_GetDevStatusProAD. It holds 7 Integers (28 bytes); the b-prefixed members
    ''' are flags kept at Integer width to match the native record.
    ''' </summary>
    Structure PCI8622_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        ''' <summary>
        ''' Two separate overflow flags, one named dynamic and one static, reported side by side.
        ''' </summary>
        Dim bDynamic_Overflow As Integer
        Dim bStatic_Overflow As Integer
        Dim bConverting As Integer
        Dim bTriggerFlag As Integer
        ''' <summary>
        ''' A count in 16-bit words, the same unit as nReadSizeWords in the read functions.
        ''' </summary>
        Dim nRemainWords As Integer
    End Structure

    ''' <summary>
    ''' Filled by PCI8622_GetDevStatusDmaAD. It holds 66 Integers (264 bytes): the current segment
    ''' ID, 64 segment flags and a final overflow flag. The flags are separate fields rather than an
    ''' array, because an array field would be stored as a reference instead of inline, which breaks
    ''' the flat layout.
    ''' </summary>
    Structure PCI8622_STATUS_DMA
        ''' <summary>
        ''' The code has no indexer over the segment flags, so mapping an ID to its flag means
        ''' picking the field by name, for example ID 5 maps to bSegmentSts5.
        ''' </summary>
        Dim iCurSegmentID As Integer
        ''' <summary>
        ''' Segment flags start at byte offset 4, so segment n sits at offset 4 + 4*n; bSegmentSts63
        ''' is at 256.
        ''' </summary>
        Dim bSegmentSts0 As Integer
        Dim bSegmentSts1 As Integer
        Dim bSegmentSts2 As Integer
        Dim bSegmentSts3 As Integer
        Dim bSegmentSts4 As Integer
        Dim bSegmentSts5 As Integer
        Dim bSegmentSts6 As Integer
        Dim bSegmentSts7 As Integer
        Dim bSegmentSts8 As Integer
        Dim bSegmentSts9 As Integer
        Dim bSegmentSts10 As Integer
        Dim bSegmentSts11 As Integer
        Dim bSegmentSts12 As Integer
        Dim bSegmentSts13 As Integer
        Dim bSegmentSts14 As Integer
        Dim bSegmentSts15 As Integer
        Dim bSegmentSts16 As Integer
        Dim bSegmentSts17 As Integer
        Dim bSegmentSts18 As Integer
        Dim bSegmentSts19 As Integer
        Dim bSegmentSts20 As Integer
        Dim bSegmentSts21 As Integer
        Dim bSegmentSts22 As Integer
        Dim bSegmentSts23 As Integer
        Dim bSegmentSts24 As Integer
        Dim bSegmentSts25 As Integer
        Dim bSegmentSts26 As Integer
        Dim bSegmentSts27 As Integer
        Dim bSegmentSts28 As Integer
        Dim bSegmentSts29 As Integer
        Dim bSegmentSts30 As Integer
        Dim bSegmentSts31 As Integer
        Dim bSegmentSts32 As Integer
        Dim bSegmentSts33 As Integer
        Dim bSegmentSts34 As Integer
        Dim bSegmentSts35 As Integer
        Dim bSegmentSts36 As Integer
        Dim bSegmentSts37 As Integer
        Dim bSegmentSts38 As Integer
        Dim bSegmentSts39 As Integer
        Dim bSegmentSts40 As Integer
        Dim bSegmentSts41 As Integer
        Dim bSegmentSts42 As Integer
        Dim bSegmentSts43 As Integer
        Dim bSegmentSts44 As Integer
        Dim bSegmentSts45 As Integer
        Dim bSegmentSts46 As Integer
        Dim bSegmentSts47 As Integer
        Dim bSegmentSts48 As Integer
        Dim bSegmentSts49 As Integer
        Dim bSegmentSts50 As Integer
        Dim bSegmentSts51 As Integer
        Dim bSegmentSts52 As Integer
        Dim bSegmentSts53 As Integer
        Dim bSegmentSts54 As Integer
        Dim bSegmentSts55 As Integer
        Dim bSegmentSts56 As Integer
        Dim bSegmentSts57 As Integer
        Dim bSegmentSts58 As Integer
        Dim bSegmentSts59 As Integer
        Dim bSegmentSts60 As Integer
        Dim bSegmentSts61 As Integer
        Dim bSegmentSts62 As Integer
        ''' <summary>
        ''' Last segment flag, matching PCI8622_MAX_SEGMENT_COUNT - 1.
        ''' </summary>
        Dim bSegmentSts63 As Integer

        ''' <summary>
        ''' Sits after all 64 segment flags, at byte offset 260.
        ''' </summary>
        Dim bBufferOverflow As Integer
    End Structure

    ''' <summary>
    ''' Passed ByRef to PCI8622_InitDeviceCNT as 7 Integers (28 bytes) in declaration order.
    ''' </summary>
    Structure PCI8622_PARA_CNT
        ''' <summary>
        ''' Takes a PCI8622_FUNCMODE_* code.
        ''' </summary>
        Dim FunctionMode As Integer

        ''' <summary>
        ''' Takes a counter clock code (LOCAL_CLK or CLOCK_IN), not the AD clock codes.
        ''' </summary>
        Dim ClockSource As Integer
        ''' <summary>
        ''' Takes a PCI8622_GATEMODE_* code.
        ''' </summary>
        Dim GateMode As Integer
        ''' <summary>
        ''' Integer-width flag, kept at 4 bytes for the layout.
        ''' </summary>
        Dim bEnableBuffer As Integer

        ''' <summary>
        ''' Takes a PCI8622_OUTPUTDIR_* code.
        ''' </summary>
        Dim OutputDir As Integer
        Dim bCoutinue As Integer
        ''' <summary>
        ''' No constants for this field are defined in this module.
        ''' </summary>
        Dim OutputType As Integer
    End Structure

    ' ***********************************************************************************
    ' *****************************Basic Device Function*********************************
    ' ***********************************************************************************
    'Create Device
    Declare Function PCI8622_CreateDevice Lib "PCI8622_32" (ByVal DeviceLgcID As Integer) As Integer
    ''' <summary>
    ''' Same signature as PCI8622_CreateDevice. Either returned Integer is the hDevice value, to be
    ''' kept unchanged and passed to each later call and finally to PCI8622_ReleaseDevice.
    ''' </summary>
    Declare Function PCI8622_CreateDeviceEx Lib "PCI8622_32" (ByVal DeviceLgcID As Integer) As Integer
    'Get Device Count
    Declare Function PCI8622_GetDeviceCount Lib "PCI8622_32" (ByVal hDevice As Integer) As Short
    'Get Information Of Current Used Device
    Declare Function PCI8622_GetDeviceCurrentID Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Short
    'Display all of devices in system
    Declare Function PCI8622_ListDeviceDlg Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    'Release Device
    Declare Function PCI8622_ReleaseDevice Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    ' ***********************************************************************************
    ' ********************************AD Operation Function******************************
    ' ***********************************************************************************
    'Get Device Trigger Position
    Declare Function PCI8622_GetDevTriggerPos Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef nTriggerPos As Integer) As Boolean

    '****************Initialize Device*********** 
    'Initialize Device And Initialization Of Finite Number AD Data
    Declare Function PCI8622_InitDeviceProAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    ' ****************Start Or Stop Device By Soft***********
    'Start And Stop Device
    Declare Function PCI8622_StartDeviceProAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean

    ' ****************Get Or Clear Device's Status***********
    Declare Function PCI8622_ReadDeviceProAD_Npt Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    ' ****************Get Device's Status********************
    'Get Device's Status
    Declare Function PCI8622_GetDevStatusProAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pADStatus As PCI8622_STATUS_AD) As Boolean

    ' ****************ReadData From FIFO*********************
    'Read Half Of FIFO
    Declare Function PCI8622_ReadDeviceProAD_Half Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '****************Release Device*************************
    'Stop Device
    Declare Function PCI8622_StopDeviceProAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    'Release Device
    Declare Function PCI8622_ReleaseDeviceProAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    ' ***********************************************************************************
    ' *******************************DMA Operation Function******************************
    ' ***********************************************************************************
    'Initialize Device And Initialization Of Infinite Number AD Data
    Declare Function PCI8622_InitDeviceDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal ADBuffer(,) As UShort, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean
    ''' <summary>
    ''' The DMA group mirrors the ProAD group: init, start, status, stop, release.
    ''' PCI8622_InitDeviceDmaAD takes a two-dimensional UShort array passed ByVal, so native code
    ''' receives its elements as one contiguous row-major block.
    ''' </summary>
    Declare Function PCI8622_StartDeviceDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    'Get Device's Status
    Declare Function PCI8622_GetDevStatusDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI8622_STATUS_DMA) As Boolean
    'SetDevice Status
    Declare Function PCI8622_SetDevStatusDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean
    ''' <summary>
    ''' Pairs with PCI8622_StartDeviceDmaAD on the same handle.
    ''' </summary>
    Declare Function PCI8622_StopDeviceDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' Pairs with PCI8622_InitDeviceDmaAD on the same handle.
    ''' </summary>
    Declare Function PCI8622_ReleaseDeviceDmaAD Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    ' ****************Initialize Parameters******************
    'Save AD Parameters
    Declare Function PCI8622_SaveParaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean
    'Load AD Parameters
    Declare Function PCI8622_LoadParaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean
    ' ****************Reset Device*************************
    Declare Function PCI8622_ResetParaAD Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean
    ' ***********************************************************************************
    ' ********************************CNT Operation Function*****************************
    ' ***********************************************************************************
    ' ****************Initialize Device*************************
    'Initialize Device And Initialization Of CNT
    Declare Function PCI8622_InitDeviceCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pCNTPara As PCI8622_PARA_CNT) As Boolean
    ' ****************Device Operation **************************
    'SetLocalClockFreq
    Declare Function PCI8622_SetLCLKFreqCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal Frequency As Double) As Integer
    'SetAndGetCNT
    Declare Function PCI8622_SetDeviceCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal CNTVal As Integer, ByVal WidthVal As Integer) As Boolean
    'Get CNT And Width
    Declare Function PCI8622_GetDeviceCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef pCNTVal As Integer, ByRef pWidthVal As Integer) As Boolean
    ' ****************Get Or Set Status*************************
    'Get Status
    Declare Function PCI8622_GetDevStatusCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef bOverflow As Boolean, ByRef bBufferRefresh As Boolean, ByRef bBufferLost As Boolean) As Boolean
    'Set Status
    Declare Function PCI8622_ClrDevStatusCNT Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal bOverflow As Boolean, ByVal bBufferRefresh As Boolean, ByVal bBufferLost As Boolean) As Boolean
    ' ****************Release Device*************************
    Declare Function PCI8622_ReleaseDeviceCNT Lib "PCI8622_32" (ByVal hDevice As Integer) As Boolean
    ' ***********************************************************************************
    ' ********************************DIO Operation Function*****************************
    ' ***********************************************************************************
    ' ****************Digital Input*****************************
    Declare Function PCI8622_GetDeviceDI Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    ' ****************Digital Output****************************
    Declare Function PCI8622_SetDeviceDO Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    'Feedback Last Time Output
    Declare Function PCI8622_RetDeviceDO Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef DISts As Byte) As Boolean
    ' ***********************************************************************************
    ' ********************************Get Addr Function**********************************
    ' ***********************************************************************************
    'Get Device
    Declare Function PCI8622_GetDeviceAddr Lib "PCI8622_32" (ByVal hDevice As Integer, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Short) As Boolean
    ' ***********************************************************************************
    ' ***************************Register Operation Function*****************************
    ' ***********************************************************************************
    'Write Register
    Declare Function PCI8622_WriteRegisterByte Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' LinearAddr matches the LinearAddr output of PCI8622_GetDeviceAddr. Value is a signed Short,
    ''' so a 16-bit pattern above 32767 must be passed in its negative form, for example 40000
    ''' becomes 40000 - 65536 = -25536 and &amp;HFFFF becomes -1 (literal &amp;HFFFFS).
    ''' </summary>
    Declare Function PCI8622_WriteRegisterWord Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Short) As Boolean
    ''' <summary>
    ''' Value is a signed Integer, so the high-bit pattern &amp;H80000000 goes in as -2147483648,
    ''' which is how VB already types that literal.
    ''' </summary>
    Declare Function PCI8622_WriteRegisterUinteger Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    'Read Register
    Declare Function PCI8622_ReadRegisterByte Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    ''' <summary>
    ''' The result is a signed Short. To get 0 to 65535, widen before masking: CInt(v) And
    ''' &amp;HFFFF turns -1 into 65535.
    ''' </summary>
    Declare Function PCI8622_ReadRegisterWord Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Short
    ''' <summary>
    ''' The result is a signed Integer. CLng(v) And &amp;HFFFFFFFFL gives the unsigned value, so -1
    ''' becomes 4294967295.
    ''' </summary>
    Declare Function PCI8622_ReadRegisterUinteger Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    ' ***********************************************************************************
    ' *****************************************Port Operation Function***************************************
    ' ***********************************************************************************
    'Write Port
    Declare Function PCI8622_WritePortByte Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' Port calls select the target by an nPort byte and a UInteger offset instead of a linear
    ''' address, but they share the register calls' signed Short and Integer value types.
    ''' </summary>
    Declare Function PCI8622_WritePortWord Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Short) As Boolean
    Declare Function PCI8622_WritePortUinteger Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Integer) As Boolean
    'Read Port
    Declare Function PCI8622_ReadPortByte Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Byte
    ''' <summary>
    ''' Returns a signed Short. Apply the same widening mask as PCI8622_ReadRegisterWord for an
    ''' unsigned reading.
    ''' </summary>
    Declare Function PCI8622_ReadPortWord Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Short
    Declare Function PCI8622_ReadPortUinteger Lib "PCI8622_32" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Integer
    ''' <summary>
    ''' Takes no device handle. Its Integer result has the same type as the hDmaEvent argument of
    ''' PCI8622_InitDeviceDmaAD.
    ''' </summary>
    Declare Function PCI8622_CreateSystemEvent Lib "PCI8622_32" () As Integer
    ''' <summary>
    ''' Takes the Integer returned by PCI8622_CreateSystemEvent.
    ''' </summary>
    Declare Function PCI8622_ReleaseSystemEvent Lib "PCI8622_32" (ByVal hEvent As Integer) As Boolean

End Module
End Namespace
