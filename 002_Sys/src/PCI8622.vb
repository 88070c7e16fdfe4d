Namespace Sys
''' <summary>
''' Every declaration binds to PCI8622_64 by name. Each device call takes the Integer handle from
''' PCI8622_CreateDevice or PCI8622_CreateDeviceEx. Structures go ByRef, so the driver reads and
''' writes the caller's copy in place.
''' </summary>
Module PCI8622
    '  ===========================================================================
    '  === Data Types in PCI8622_64.DLL
    '  === handleValue -- integer
    '  === logicalValue -- Boolean
    '  === PCI8622_STATUS_AD -- Structure
    '  === PCI8622_PARA_AD   -- Structure
    '  === PCI8622_STATUS_DMA -- Structure
    '  ===========================================================================

    '  ====== Constants used in EP-PCI8622_DEMO =====
    Public Const PCI8622_ADMODE_SEQUENCE As Integer = 0
    ''' <summary>
    ''' These are the two values defined for ADMode.
    ''' </summary>
    Public Const PCI8622_ADMODE_GROUP As Integer = 1

    ''' <summary>
    ''' These are selector codes for InputRange, not millivolt values. Passing 5000 for a 5 V range
    ''' is outside the 0 to 4 codes defined here.
    ''' </summary>
    Public Const PCI8622_INPUT_N10000_P10000mV As Integer = 0
    Public Const PCI8622_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8622_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8622_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8622_INPUT_0_P5000mV As Integer = 4
    ''' <summary>
    ''' Gain codes for the Gains field. Code 2 selects the 5MULT entry, so pass the constant, not
    ''' the multiplier itself.
    ''' </summary>
    Public Const PCI8622_GAINS_1MULT As Integer = 0
    Public Const PCI8622_GAINS_2MULT As Integer = 1
    Public Const PCI8622_GAINS_5MULT As Integer = 2
    Public Const PCI8622_GAINS_10MULT As Integer = 3

    ''' <summary>
    ''' Trigger mode, type and direction codes reuse the values 0 and 1. A constant from the wrong
    ''' group still compiles and passes a valid-looking number, so match each field to its own
    ''' group.
    ''' </summary>
    Public Const PCI8622_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8622_TRIGMODE_POST As Integer = 1
    Public Const PCI8622_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8622_TRIGTYPE_PULSE As Integer = 1
    Public Const PCI8622_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8622_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8622_TRIGDIR_POSIT_NEGAT As Integer = 2
    ''' <summary>
    ''' These are for PCI8622_PARA_AD.ClockSource. The counter clock sources below have the same
    ''' values 0 and 1 but name different sources, so the two sets are not interchangeable.
    ''' </summary>
    Public Const PCI8622_CLOCKSRC_IN As Integer = 0
    Public Const PCI8622_CLOCKSRC_OUT As Integer = 1
    ''' <summary>
    ''' These are the GroundingMode codes.
    ''' </summary>
    Public Const PCI8622_GNDMODE_SE As Integer = 0
    Public Const PCI8622_GNDMODE_DI As Integer = 1

    ''' <summary>
    ''' This equals the number of bSegmentSts fields in PCI8622_STATUS_DMA (0 through 63). A segment
    ''' count above 64 has no status flag to report it, so keep the two in step.
    ''' </summary>
    Public Const PCI8622_MAX_SEGMENT_COUNT As Integer = 64
    ' ====== End of Constants used in EP-PCI8622_DEMO =====

    '  ====== Constants used in EP-8258 =====
    Public Const PCI8622_FUNCMODE_COUNTER As Integer = 0
    ''' <summary>
    ''' These are the FunctionMode codes for PCI8622_PARA_CNT.
    ''' </summary>
    Public Const PCI8622_FUNCMODE_TIMER As Integer = 1
    ''' <summary>
    ''' These are for PCI8622_PARA_CNT.ClockSource, not the AD ClockSource.
    ''' </summary>
    Public Const PCI8622_CLOCKSRC_LOCAL_CLK As Integer = 0
    Public Const PCI8622_CLOCKSRC_CLOCK_IN As Integer = 1
    Public Const PCI8622_CLOCKDIR_POSTIVE As Integer = 0
    Public Const PCI8622_CLOCKDIR_NEGATIVE As Integer = 1
    ''' <summary>
    ''' The numeric suffix of each gate mode name equals its value, 0 through 8, for
    ''' PCI8622_PARA_CNT.GateMode.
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
    ''' These are the OutputDir codes for PCI8622_PARA_CNT.
    ''' </summary>
    Public Const PCI8622_OUTPUTDIR_NEGATIVE As Integer = 0
    Public Const PCI8622_OUTPUTDIR_POSITIVE As Integer = 1
    '  ====== End of Constants used in EP-8258 =====

    '  ===========================================================================
    '  === Data Types in PCI8622_64.DLL
    '  === handleValue -- integer
    '  === logicalValue -- Boolean
    '  === PCI8622_STATUS_AD -- Structure
    '  === PCI8622_PARA_AD   -- Structure
    '  === PCI8622_STATUS_DMA -- Structure
    '  ===========================================================================
    '  ====== Structure for the PCI8622 =====

    '  === Developer can define other enum or constant for convenince of the argument input for DLL Function
    '  ====== Structure and Enum for the PCI8622 handling operation  =====

    '  AD parameters
    Public Structure PCI8622_PARA_AD
        ''' <summary>
        ''' Sixteen Integer fields, 64 bytes, passed ByRef to the init, save, load and reset calls.
        ''' Field order and type must stay as declared, or the driver reads misplaced values.
        ''' </summary>
        Public ADMode As Integer
        Public FirstChannel As Integer
        Public LastChannel As Integer
        Public Frequency As Integer
        Public GroupInterval As Integer
        Public LoopsOfGroup As Integer
        Public Gains As Integer
        Public InputRange As Integer
        Public TriggerMode As Integer
        Public TriggerType As Integer
        Public TriggerDir As Integer
        Public TrigWindow As Integer
        Public ClockSource As Integer
        ''' <summary>
        ''' This flag is an Integer to keep the 4-byte slot in the layout. Changing its type would
        ''' move every later field.
        ''' </summary>
        Public bClockOutput As Integer
        Public GroundingMode As Integer
        Public TimeoutForNpt As Integer
    End Structure

    '  Counter parameters
    Public Structure PCI8622_PARA_CNT
        ''' <summary>
        ''' Seven Integer fields, 28 bytes, passed ByRef to PCI8622_InitDeviceCNT. Order and type
        ''' fix the layout, so keep them as declared.
        ''' </summary>
        Public FunctionMode As Integer
        Public ClockSource As Integer
        Public GateMode As Integer
        ''' <summary>
        ''' This flag is held as a 4-byte Integer, like the other b-prefixed fields, so that the
        ''' structure layout stays fixed.
        ''' </summary>
        Public bEnableBuffer As Integer
        Public OutputDir As Integer
        Public bCoutinue As Integer
        Public OutputType As Integer
    End Structure

    '  Polling ADC
    Public Structure PCI8622_STATUS_AD
        ''' <summary>
        ''' Seven Integer fields, 28 bytes, filled by PCI8622_GetDevStatusProAD. The b-prefixed
        ''' flags are Integers, so test them against zero rather than comparing with True.
        ''' </summary>
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bDynamic_Overflow As Integer
        Public bStatic_Overflow As Integer
        Public bConverting As Integer
        Public bTriggerFlag As Integer
        ''' <summary>
        ''' This counts 16-bit words, the same unit as nReadSizeWords in the read calls. Those calls
        ''' take UShort buffers, so one word is one buffer element.
        ''' </summary>
        Public nRemainWords As Integer
    End Structure

    '  DMA ADC
    Public Structure PCI8622_STATUS_DMA
        ''' <summary>
        ''' Fields are marshalled in declaration order as 4-byte Integers: iCurSegmentID, then 64
        ''' segment flags, then bBufferOverflow. That makes 66 fields, or 264 bytes. Adding,
        ''' removing or reordering any field shifts every later offset the driver writes through the
        ''' ByRef argument.
        ''' </summary>
        Public iCurSegmentID As Integer
        ''' <summary>
        ''' Each segment has its own named field rather than an array element. Code that picks a
        ''' flag by iCurSegmentID must map the index to the field, for example 5 to bSegmentSts5.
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
        ''' <summary>
        ''' This must stay the last field, at byte offset 65 * 4 = 260. It comes after all 64
        ''' segment flags.
        ''' </summary>
        Public bBufferOverflow As Integer
    End Structure

    '  ===========================================================================
    '  === declare the common global functions 
    '  ===========================================================================

    '  ====== Device Generic Functions =====
    '  create device
    Public Declare Function PCI8622_CreateDevice Lib "PCI8622_64" (ByVal DeviceLgcID As Integer) As Integer

    ''' <summary>
    ''' This has the same argument and handle type as PCI8622_CreateDevice, and its result is passed
    ''' as hDevice to the same calls.
    ''' </summary>
    Public Declare Function PCI8622_CreateDeviceEx Lib "PCI8622_64" (ByVal DeviceLgcID As Integer) As Integer

    '  get device count ( device not exist )
    Public Declare Function PCI8622_GetDeviceCount Lib "PCI8622_64" (ByVal hDevice As Integer) As Short

    '  get device current ID
    Public Declare Function PCI8622_GetDeviceCurrentID Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Short

    '  list device manager dialog from HID driver
    Public Declare Function PCI8622_ListDeviceDlg Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  release device
    Public Declare Function PCI8622_ReleaseDevice Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  get the trigger location when the AD is triggered for applicant of the AD condition
    Public Declare Function PCI8622_GetDevTriggerPos Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef nTriggerPos As Integer) As Boolean

    '  ====== AD Operation Functions =====
    '    PCI8622_InitDeviceProAD init the device
    '    PCI8622_StartDeviceProAD start the device
    '    PCI8622_ReadDeviceProAD_Npt polling mode without halt, function will return when no data output
    '    PCI8622_GetDevStatusProAD get the device AD status
    '    PCI8622_ReadDeviceProAD_Half polling mode with halt, function will return when a Half-Buffer-Size data occur
    '    PCI8622_StopDeviceProAD stop the device
    '    PCI8622_ReleaseDeviceProAD release the device

    '  AD function for polling/timer mode
    '  init the device
    Public Declare Function PCI8622_InitDeviceProAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    '  start the device
    Public Declare Function PCI8622_StartDeviceProAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  polling mode without halt, function will return when no data output
    Public Declare Function PCI8622_ReadDeviceProAD_Npt Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '  get the device AD status
    Public Declare Function PCI8622_GetDevStatusProAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pADStatus As PCI8622_STATUS_AD) As Boolean

    '  polling mode with halt, function will return when a Half-Buffer-Size data occur
    Public Declare Function PCI8622_ReadDeviceProAD_Half Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    '  stop the device
    Public Declare Function PCI8622_StopDeviceProAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  release the device
    Public Declare Function PCI8622_ReleaseDeviceProAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  AD function for Dma mode
    '  dma mode 
    '  init the device
    Public Declare Function PCI8622_InitDeviceDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal ADBuffer As UShort(,), ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    '  start the device
    Public Declare Function PCI8622_StartDeviceDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  get the device DMA status
    Public Declare Function PCI8622_GetDevStatusDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI8622_STATUS_DMA) As Boolean

    '  set the device DMA buffer ready, if the avariable node, can read the avariable buffer, else set the buffer ID to be cleared
    Public Declare Function PCI8622_SetDevStatusDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean

    '  stop the device
    Public Declare Function PCI8622_StopDeviceDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  release the device
    Public Declare Function PCI8622_ReleaseDeviceDmaAD Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean

    '  save the AD para to the *.udp file, while the function is not activated the last configuration would be saved
    Public Declare Function PCI8622_SaveParaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    '  load the AD para to the *.udp file, user can save or load based on time, not every time
    Public Declare Function PCI8622_LoadParaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    '  reset the AD parameters
    Public Declare Function PCI8622_ResetParaAD Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8622_PARA_AD) As Boolean

    '  ====== CNT Operation Functions =====

    '  init the device
    Public Declare Function PCI8622_InitDeviceCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pCNTPara As PCI8622_PARA_CNT) As Boolean

    '  set Clock source of CNT operation
    Public Declare Function PCI8622_SetLCLKFreqCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal Frequency As Double) As Integer

    '  set the device CNT and Width value
    Public Declare Function PCI8622_SetDeviceCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal CNTVal As Integer, ByVal WidthVal As Integer) As Boolean

    '  get the device CNT and Width value
    Public Declare Function PCI8622_GetDeviceCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef pCNTVal As Integer, ByRef pWidthVal As Integer) As Boolean

    '  get the device CNT status
    Public Declare Function PCI8622_GetDevStatusCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef bOverflow As Boolean, ByRef bBufferRefresh As Boolean, ByRef bBufferLost As Boolean) As Boolean

    '  Clr the device CNT status
    Public Declare Function PCI8622_ClrDevStatusCNT Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal bOverflow As Boolean, ByVal bBufferRefresh As Boolean, ByVal bBufferLost As Boolean) As Boolean

    '  release the device
    Public Declare Function PCI8622_ReleaseDeviceCNT Lib "PCI8622_64" (ByVal hDevice As Integer) As Boolean


    '  ====== Device Special Functions =====
    '  get the digital input ports status
    Public Declare Function PCI8622_GetDeviceDI Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal bDISts As Byte()) As Boolean

    '  set the digital output status
    Public Declare Function PCI8622_SetDeviceDO Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean

    '  return the digital output status
    Public Declare Function PCI8622_RetDeviceDO Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal DISts As Byte()) As Boolean

    '  get register address
    Public Declare Function PCI8622_GetDeviceAddr Lib "PCI8622_64" (ByVal hDevice As Integer, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Short) As Boolean


    '  write the register as 8-bit data
    Public Declare Function PCI8622_WriteRegisterByte Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean

    '  write the register as 16-bit data
    Public Declare Function PCI8622_WriteRegisterWord Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Short) As Boolean

    '  write the register as 32-bit data
    Public Declare Function PCI8622_WriteRegisterUinteger Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    '  read register as 8-bit data
    Public Declare Function PCI8622_ReadRegisterByte Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte

    '  read register as 16-bits data
    Public Declare Function PCI8622_ReadRegisterWord Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Short

    '  read  register as 32-bits data
    Public Declare Function PCI8622_ReadRegisterUinteger Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer

    '  write the port as 8-bit data
    Public Declare Function PCI8622_WritePortByte Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    ' 16bit
    Public Declare Function PCI8622_WritePortWord Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Short) As Boolean
    ' 32bit

    Public Declare Function PCI8622_WritePortUinteger Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger, ByVal Value As Integer) As Boolean
    '  read port as 8-bit data
    Public Declare Function PCI8622_ReadPortByte Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Byte
    ' 16bit
    Public Declare Function PCI8622_ReadPortWord Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Short
    ' 32bit
    Public Declare Function PCI8622_ReadPortUinteger Lib "PCI8622_64" (ByVal hDevice As Integer, ByVal nPort As Byte, ByVal offserBytes As UInteger) As Integer


    '  ===========================================================================
    '  === Non-driver enhance Functions
    '  ===========================================================================
    '  create the system event and get the handle
    Public Declare Function PCI8622_CreateSystemEvent Lib "PCI8622_64" () As Integer
    ' release the system event
    Public Declare Function PCI8622_ReleaseSystemEvent Lib "PCI8622_64" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
