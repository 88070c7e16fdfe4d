Namespace Sys
''' <summary>
''' These declarations bind to the native library PCI8996_64 by entry-point name. The library is
''' loaded at the first call, not when the module loads, so a missing library only shows up on that
''' first call. A Boolean return is marshaled as a 4-byte Win32 BOOL, and any nonzero value reads as
''' True. The calls are documented to run in this order: create device, init, start, read or poll
''' status, stop, release the A/D or DMA resources, release device.
''' </summary>
Module PCI8996
#Region "Define constants"
	'Multi Frequency
	Public Const PCI8996_MULTIFRE_256 As Integer = 0
	''' <summary>
	''' The value stored in MultiFrequency is the index 0, 1 or 2, not the number in the constant's
	''' name. Pass the constant, never 256, 128 or 64.
	''' </summary>
	Public Const PCI8996_MULTIFRE_128 As Integer = 1
	Public Const PCI8996_MULTIFRE_64 As Integer = 2

    'Analog Input Range
    Public Const PCI8996_INPUT_N1000_P1000mV As Integer = 0
    ''' <summary>
    ''' InputRange takes a range code: 0 selects -1000..+1000 mV and 1 selects -10000..+10000 mV.
    ''' Pass the code, not a millivolt value.
    ''' </summary>
    Public Const PCI8996_INPUT_N10000_P10000mV As Integer = 1

    'Trigger Mode
    Public Const PCI8996_TRIGMODE_SOFT As Integer = 0
    ''' <summary>
    ''' TriggerMode takes 0 for software trigger or 1 for post-trigger. In post-trigger mode the
    ''' first data group is documented to be readable only after the trigger has occurred.
    ''' </summary>
    Public Const PCI8996_TRIGMODE_POST As Integer = 1

    'Trigger Source
    Public Const PCI8996_TRIGSRC_DTR As Integer = 0
    ''' <summary>
    ''' Trigger source codes run 0 to 4 with no gaps, even though the PXI trigger line numbers in
    ''' the names skip from 1 to 7. PXI_TRIG7 is code 3, so never pass the line number itself.
    ''' </summary>
    Public Const PCI8996_TRIGSRC_PXI_TRIG0 As Integer = 1
    Public Const PCI8996_TRIGSRC_PXI_TRIG1 As Integer = 2
    Public Const PCI8996_TRIGSRC_PXI_TRIG7 As Integer = 3
    Public Const PCI8996_TRIGSRC_PXI_STAR As Integer = 4

    'Trigger Type
    Public Const PCI8996_TRIGTYPE_EDGE As Integer = 0
    ''' <summary>
    ''' TriggerType takes one of these two codes, edge (0) or pulse (1).
    ''' </summary>
    Public Const PCI8996_TRIGTYPE_PULSE As Integer = 1

    'Trigger Direction
    Public Const PCI8996_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8996_TRIGDIR_POSITIVE As Integer = 1
    ''' <summary>
    ''' Code 2 names both the positive and the negative direction, as opposed to 0 and 1, which each
    ''' name one.
    ''' </summary>
    Public Const PCI8996_TRIGDIR_POSIT_NEGAT As Integer = 2

    'Clock Source
    Public Const PCI8996_CLOCKSRC_IN As Integer = 0
    ''' <summary>
    ''' ClockSource takes 0 or 1 as named here. The parameter documentation describes the choice as
    ''' internal or external clock.
    ''' </summary>
    Public Const PCI8996_CLOCKSRC_OUT As Integer = 1

    'Maximum segment count
    'The bigger MAX_SEGMENT_COUNT value will allocate more kernel memory to buffering A/D sampling data when DMA mode used
    Public Const MAX_SEGMENT_COUNT As Integer = 64
#End Region


#Region "Define Structure"
    ''' <summary>
    ''' The native side reads this structure in place through a pointer. A VB Structure has
    ''' sequential layout by default, so the field order and the 4-byte Integer width must match the
    ''' native definition exactly: 17 Integers, 68 bytes. Adding, removing or reordering fields
    ''' shifts every later offset. LoadParaAD and ResetParaAD take it ByRef and write their results
    ''' into the caller's copy.
    ''' </summary>
    Public Structure PCI8996_PARA_AD
        ''' <summary>
        ''' There is one field per channel, 0 through 7. An array member here would be marshaled as
        ''' a reference rather than as eight inline Integers, so these must stay separate fields.
        ''' </summary>
        Dim bChannelArray0 As Integer
        Dim bChannelArray1 As Integer
        Dim bChannelArray2 As Integer
        Dim bChannelArray3 As Integer
        Dim bChannelArray4 As Integer
        Dim bChannelArray5 As Integer
        Dim bChannelArray6 As Integer
        Dim bChannelArray7 As Integer
        ''' <summary>
        ''' InputRange takes a PCI8996_INPUT_ constant.
        ''' </summary>
        Dim InputRange As Integer
        ''' <summary>
        ''' MultiFrequency takes a PCI8996_MULTIFRE_ index, 0 to 2.
        ''' </summary>
        Dim MultiFrequency As Integer
        Dim Frequency As Integer
        ''' <summary>
        ''' TriggerMode, TriggerSource, TriggerType and TriggerDir each take the matching
        ''' PCI8996_TRIG constants declared above.
        ''' </summary>
        Dim TriggerMode As Integer
        Dim TriggerSource As Integer
        Dim TriggerType As Integer
        Dim TriggerDir As Integer
        ''' <summary>
        ''' ClockSource takes a PCI8996_CLOCKSRC_ constant.
        ''' </summary>
        Dim ClockSource As Integer
        Dim bTrigOutput As Integer
    End Structure
	
	''' <summary>
	''' GetDevStatusProAD fills this structure: 6 Integers, 24 bytes, in this order. It is a
	''' snapshot only. The card's state is documented to change quickly during sampling, so a flag
	''' may already be out of date when the call returns. Decide on it, don't cache it.
	''' </summary>
	Public Structure PCI8996_STATUS_AD
        ''' <summary>
        ''' bNotEmpty and bHalf describe the FIFO fill level, per the status documentation. The
        ''' half-full read path polls this state before reading.
        ''' </summary>
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        ''' <summary>
        ''' These two overflow flags are separate fields. Check both when looking for lost samples.
        ''' </summary>
        Dim bDynamic_Overflow As Integer
        Dim bStatic_Overflow As Integer
        Dim bConverting As Integer
        Dim bTriggerFlag As Integer
    End Structure

    ''' <summary>
    ''' GetDevStatusDmaAD fills this structure: 1 segment ID, 64 segment flags and 1 overflow flag,
    ''' so 66 Integers or 264 bytes. The 64 flags match MAX_SEGMENT_COUNT, one per segment ID 0 to
    ''' 63. A segment count above 64 would have no flag to poll, and changing the constant without
    ''' changing these fields breaks the layout.
    ''' </summary>
    Public Structure PCI8996_STATUS_DMA
        ''' <summary>
        ''' This is the segment the driver is currently working on, a value from 0 up to the segment
        ''' count minus 1. It changes while the call runs.
        ''' </summary>
        Dim iCurSegmentID As Integer
        ''' <summary>
        ''' Segment flag N belongs to segment N. The documented procedure is to scan the flags from
        ''' 0 to 63 in a loop and read a ready segment out at once. Then call SetDevStatusDmaAD with
        ''' that ID so the driver can reuse it. Passing -1 clears every segment.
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
		
		''' <summary>
		''' Flags 32 to 63 continue straight after 31. The blank line has no effect on layout.
		''' Fields must stay contiguous and in numeric order, or the flags read from the wrong
		''' offsets.
		''' </summary>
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
        Dim bSegmentSts63 As Integer
		
        ''' <summary>
        ''' The overflow flag means a segment was overwritten before it was read. It stays set until
        ''' SetDevStatusDmaAD clears it, so one set value can report an old overflow.
        ''' </summary>
        Dim bBufferOverflow As Integer
    End Structure

#End Region


	
#Region "Device Management"
	''' <summary>
	''' This returns the handle every other call takes as hDevice. DeviceID defaults to 0, the first
	''' card. Each handle created here must be passed to ReleaseDevice once, after any A/D or DMA
	''' resources on it have been released.
	''' </summary>
	Public Declare Function PCI8996_CreateDevice Lib "PCI8996_64" _
    (Optional ByVal DeviceID As Integer = 0) As IntPtr
	''' <summary>
	''' The count needs an existing handle, so at least one device must be created before the number
	''' of cards can be queried.
	''' </summary>
	Public Declare Function PCI8996_GetDeviceCount Lib "PCI8996_64" (ByVal hDevice As IntPtr) As Integer

    ''' <summary>
    ''' Both IDs are written back through ByRef, one logical and one physical. Check the Boolean
    ''' result before using them.
    ''' </summary>
    Public Declare Function PCI8996_GetDeviceCurrentID Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean

#End Region


    ''' <summary>
    ''' This takes an open handle like the other device calls and reports success as a Boolean.
    ''' </summary>
    Public Declare Function PCI8996_ListDeviceDlg Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Call this last. ReleaseDeviceProAD or ReleaseDeviceDmaAD, and ReleaseSystemEvent for a DMA
    ''' event, come before it.
    ''' </summary>
    Public Declare Function PCI8996_ReleaseDevice Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_InitDeviceProAD (Int32 pHandle, PCI8996_PARA_AD pADPara)
    '  
    '   Description  : This function initializes ADC with programmed mode. It just initializes ADC,
    '                  OP mode and ready to accept a software of hardware trigger. And Also, all the counters are
    '                  disabled during initialization.
    '
    '   Parameters   : HANDLE                           hDevice
    '                  LPWS_PARA_AD                     pADPara - pointer to an A/D parameters
    '                    Int32                                bChannelArray0;        -   Channel array 0
    '                    Int32                                bChannelArray1;        -   Channel array 1
    '                    Int32                                bChannelArray2;        -   Channel array 2
    '                    Int32                                bChannelArray3;        -   Channel array 3
    '                    Int32                                bChannelArray4;        -   Channel array 4
    '                    Int32                                bChannelArray5;        -   Channel array 5
    '                    Int32                                bChannelArray6;        -   Channel array 6
    '                    Int32                                bChannelArray7;        -   Channel array 7
    '                    Int32                                InputRange;            -   Range of analog input signal
    '                    Int32                                MultiFrequency;        -   a/d sample rate will reduce according to the MultiFrequency variable, expressed in the formula:
    '                                                            ADSampleRate = 50MHz/256*(MultiFrequency+1)
    '                    Int32                                Frequency;             -   sampling frequency
    '                    Int32                                TriggerMode;           -   Configure A/D trigger mode, soft or post-trigger
    '                    Int32                                TriggerSource;         -   Configure A/D trigger source 
    '                    Int32                                TriggerType;           -   Configure A/D trigger type
    '                    Int32                                TriggerDir;            -   Configure A/D trigger edge direction
    '                    Int32                                ClockSource;           -   Configure A/D clock source, internal or external clock
    '                    Int32                                bTrigOutput;
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_InitDeviceProAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean


    '****************************************************************************
    '   Prototype    : __stdcall PCI8996_StartDeviceProAD (Int32 pHandle)
    '  
    '   Description  : This function sets up an analog input operation, the function initializes
    '                  the counters, resets various flags, sets the ADC mode, enables the interrrupt and
    '                  initiates A/D conversion. 
    '
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_StartDeviceProAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


	
	'****************************************************************************
    '   Prototype    : __stdcall PCI8996_ReadDeviceProAD_Npt (Int32 pHandle, UInt16[] pADBuffer, UInt32 nReadSizeWords, Int32[] pnRetSizeWords)
    '  
    '   Description  : This function reads out all data sampled, group by group. It could be executed after trigger for the first data group if post-triggered,
    '				   otherwise it could be executed at once.
	'
    '   Parameters   : HANDLE                    hDevice - Handle of the PCI8996 Pro Card
    '                  PUInt16                   pADBuffer - User buffer to receive data
    '                  UInt32                    nReadSizeWords  - Count of data words
    '                  Int32[]                   pnRetSizeWords  - Returns the real number of data word fetched.
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_ReadDeviceProAD_Npt Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByVal ADBuffer As UInt16(), _
                 ByVal nReadSizeWords As UInt32, ByRef nRetSizeWords As Integer) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_GetDevStatusProAD (Int32 pHandle, PCI8996_STATUS_AD pADStatus)
    '  
    '   Description  : These functions return the current status of the digitizer after
    '				   PCI8996_InitDeviceProAD or PCI8996_InitDeviceDmaAD function call.
    '                  Because the active status changed very quickly between sampling, the data
    '                  contained in this structure may be changed when the function exits.
    '
    '   Parameters   : HANDLE        				hDevice - Handle of the PCI8996 Pro Card
    '                  PCI8996_STATUS_AD     pADStatus  - contains the following members
    '							Int32   bNotEmpty;              - FIFO is not empty
    '                           Int32   bHalf;                  - FIFO is half full
    '                           Int32   bDynamic_Overflow;      - FIFO dynamic overflow Flag of AD
    '                           Int32   bStatic_Overflow;       - FIFO static overflow Flag of AD
    '                           Int32   bConverting;            - showing the converting process
    '                           Int32   bTriggerFlag;           - Trigger Flag of AD
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_GetDevStatusProAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8996_STATUS_AD) As Boolean

    '********************************************************************************
    '   Prototype    : __stdcall PCI8996_ReadDeviceProAD_Half (Int32 pHandle, UInt16[] pADBuffer, UInt32 nReadSizeWords, Int32[] pnRetSizeWords)
    '  
    '   Description  : This function reads out all data saved in FIFO(half-full) by polling the AD status.
    '				
    '   Parameters   : HANDLE                    hDevice - Handle of the PCI8996 Pro Card
    '                  PUInt16[]                 pADBuffer - User buffer to receive data
    '                  UInt32                    nReadSizeWords  - Count of data words
    '                  Int32[]                   pnRetSizeWords  - Returns the real number of data word fetched.
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_ReadDeviceProAD_Half Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByVal ADBuffer As UInt16(), _
                 ByVal nReadSizeWords As UInt32, ByRef nRetSizeWords As Integer) As Boolean
				 
	'****************************************************************************
    '   Prototype    : __stdcall PCI8996_StopDeviceProAD (Int32 pHandle)
    '  
    '   Description  : Stop a/d conversion
    '
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_StopDeviceProAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_ReleaseDeviceProAD (Int32 pHandle)
    '  
    '   Description  : This function release A/D resource. It should be called after
	'				   PCI8996_StartDeviceProAD.
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_ReleaseDeviceProAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_InitDeviceDmaAD (Int32 pHandle, Int32 hDmaEvent, Int32[] pADBuffer, Int32 nReadSizeWords, Int32 nSegmentCount, Int32 nSegmentSizeWords, PCI8996_PARA_AD pADPara)
    '  
    '   Description  : This function initializes ADC with programmed mode. It just initializes ADC,
    '                  OP mode and ready to accept a software of hardware trigger. And Also, all the counters are
    '                  disabled during initialization.
    '
    '   Parameters   : HANDLE                           hDevice
    '                  Int32                            hDmaEvent  - An event used to send a signal when data available.
    '                  Int32                            pADBuffer - buffer far dma data transfer.
    '                  Int32                            nReadSizeWords - size of read data.
    '                  Int32                            nSegmentCount - count of segment.
    '                  Int32                            nSegmentSizeWords - size of each segment.
    '                  LPWS_PARA_AD                     pADPara - pointer to an A/D parameters
    '                    Int32                                bChannelArray0;        -   Channel array 0
    '                    Int32                                bChannelArray1;        -   Channel array 1
    '                    Int32                                bChannelArray2;        -   Channel array 2
    '                    Int32                                bChannelArray3;        -   Channel array 3
    '                    Int32                                bChannelArray4;        -   Channel array 4
    '                    Int32                                bChannelArray5;        -   Channel array 5
    '                    Int32                                bChannelArray6;        -   Channel array 6
    '                    Int32                                bChannelArray7;        -   Channel array 7
    '                    Int32                                InputRange;            -   Range of analog input signal
    '                    Int32                                MultiFrequency;        -   a/d sample rate will reduce according to the MultiFrequency variable, expressed in the formula:
    '                                                                                        ADSampleRate = 50MHz/256*(MultiFrequency+1)
    '                    Int32                                Frequency;             -   sampling frequency
    '                    Int32                                TriggerMode;           -   Configure A/D trigger mode, soft or post-trigger
    '                    Int32                                TriggerSource;         -   Configure A/D trigger source 
    '                    Int32                                TriggerType;           -   Configure A/D trigger type
    '                    Int32                                TriggerDir;            -   Configure A/D trigger edge direction
    '                    Int32                                ClockSource;           -   Configure A/D clock source, internal or external clock
    '                    Int32                                bTrigOutput;
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_InitDeviceDmaAD Lib "PCI8996_64" _
               (ByVal hDevice As IntPtr, ByVal hDmaEvent As Integer, ByVal ADBuffer As Integer(,), _
               ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, _
               ByRef pADPara As PCI8996_PARA_AD) As Boolean
		

    '****************************************************************************
    '   Prototype    : __stdcall PCI8996_StartDeviceDmaAD (Int32 pHandle)
    '  
    '   Description  : This function starts a ProAD device A/D operation, in which the A/D
    '                  sampling data are stored in the kernel buffer reserved in kernel memory.
    '                  These data can be retrieved using the PCI8996_GetDevStatusProAD function
    '                  The function initializes the counters, resets various flags and
    '                  the A/D FIFO. It then starts the ADC.
    '
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 , interrupt must be enabled.
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_StartDeviceDmaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_GetDevStatusDmaAD (Int32 pHandle, PCI8996_STATUS_DMA DmaStatus)
    '  
    '   Description  : These functions return the current status of the digitizer after
    '				   PCI8996_InitDeviceProAD or PCI8996_InitDeviceDmaAD function call.
    '                  Because the active status changed very quickly between sampling, the data
    '                  contained in this structure may be changed when the function exits.
    '
    '   Parameters   : HANDLE        				hDevice - Handle of the PCI8996 Card
    '                  PCI8996_STATUS_DMA     pDmaStatus  - contains the following members
    '							Int32   iCurSegmentID		  - Current segment ID	
    '                           Int32   bSegmentSts0              - segment 0 status
    '                           ......	
    '                           Int32   bSegmentSts63             - segment 63 status
    '
    '						bSegmentSts = 0 means drv not empty, and app not check yet
    '						bSegmentSts = 1 means drv is empty, app already checked it 
    '	
    '                   In every segment, app should hold on this bSegmentSts flag until drv clear it to 0.
    '					It is recommanded to check the sts from 0 to 63 loopingly, and read the data out immediately to avoid an over flow.
    '							Int32   bBufferOverflow			- Show if a segment data writed before been read out over buffer length, 
    '															  this value cleared by calling PCI8996_SetDevStatusDmaAD 
    '								
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_GetDevStatusDmaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pDMAStatus As PCI8996_STATUS_DMA) As Boolean
	

	'****************************************************************************
    '   Prototype    : __stdcall PCI8996_SetDevStatusDmaAD (Int32 pHandle, Int32 iClrBufferID)
    '  

    '   Description  : Clear driver's segment status to EMPTY as 1 , CLEAR as 0
	'				   and Clear the status of certain segment or ALL segments.
	'
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '				   Int32         iClrBufferID - identity of certain segment which need CLEAR
	'                  -1           All segment will CLEAR
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
   Public Declare Function PCI8996_SetDevStatusDmaAD Lib "PCI8996_64" _
               (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean

    '****************************************************************************
    '   Prototype    : __stdcall PCI8996_StopDeviceDmaAD (Int32 pHandle)
    '  
    '   Description  : Stop a/d conversion
    '
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_StopDeviceDmaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean


    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_ReleaseDeviceDmaAD (Int32 pHandle)
    '  
    '   Description  : This function release A/D DMA resource. It should be called after
    '				   PCI8996_StartDeviceDmaAD.
    '   Parameters   : HANDLE        hDevice - Handle of the PCI8996 Pro Card
    '                  
    '
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_ReleaseDeviceDmaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr) As Boolean

    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_SaveParaAD (Int32 pHandle, PCI8996_PARA_AD pADPara)
    '  
    '   Description  : This function save the parameter in the struct PCI8996_PARA_AD to the deriver before initial A/D
    '   Parameters   : HANDLE                           hDevice
    '                  LPWS_PARA_AD                     pADPara - pointer to an A/D parameters
    '                    Int32                                bChannelArray0;        -   Channel array 0
    '                    Int32                                bChannelArray1;        -   Channel array 1
    '                    Int32                                bChannelArray2;        -   Channel array 2
    '                    Int32                                bChannelArray3;        -   Channel array 3
    '                    Int32                                bChannelArray4;        -   Channel array 4
    '                    Int32                                bChannelArray5;        -   Channel array 5
    '                    Int32                                bChannelArray6;        -   Channel array 6
    '                    Int32                                bChannelArray7;        -   Channel array 7
    '                    Int32                                InputRange;            -   Range of analog input signal
    '                    Int32                                MultiFrequency;        -   a/d sample rate will reduce according to the MultiFrequency variable, expressed in the formula:
    '                                                            ADSampleRate = 50MHz/256*(MultiFrequency+1)
    '                    Int32                                Frequency;             -   sampling frequency
    '                    Int32                                TriggerMode;           -   Configure A/D trigger mode, soft or post-trigger
    '                    Int32                                TriggerSource;         -   Configure A/D trigger source 
    '                    Int32                                TriggerType;           -   Configure A/D trigger type
    '                    Int32                                TriggerDir;            -   Configure A/D trigger edge direction
    '                    Int32                                ClockSource;           -   Configure A/D clock source, internal or external clock
    '                    Int32                                bTrigOutput;
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_SaveParaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean

    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_LoadParaAD (Int32 pHandle, PCI8996_PARA_AD pADPara)
    '  
    '   Description  : This function load the parameter entry of AD in the deriver
    '   Parameters   : HANDLE                           hDevice
    '                  LPWS_PARA_AD                     pADPara - pointer to an A/D parameters
    '                    Int32                                bChannelArray0;        -   Channel array 0
    '                    Int32                                bChannelArray1;        -   Channel array 1
    '                    Int32                                bChannelArray2;        -   Channel array 2
    '                    Int32                                bChannelArray3;        -   Channel array 3
    '                    Int32                                bChannelArray4;        -   Channel array 4
    '                    Int32                                bChannelArray5;        -   Channel array 5
    '                    Int32                                bChannelArray6;        -   Channel array 6
    '                    Int32                                bChannelArray7;        -   Channel array 7
    '                    Int32                                InputRange;            -   Range of analog input signal
    '                    Int32                                MultiFrequency;        -   a/d sample rate will reduce according to the MultiFrequency variable, expressed in the formula:
    '                                                                                    ADSampleRate = 50MHz/256*(MultiFrequency+1)
    '                    Int32                                Frequency;             -   sampling frequency
    '                    Int32                                TriggerMode;           -   Configure A/D trigger mode, soft or post-trigger
    '                    Int32                                TriggerSource;         -   Configure A/D trigger source 
    '                    Int32                                TriggerType;           -   Configure A/D trigger type
    '                    Int32                                TriggerDir;            -   Configure A/D trigger edge direction
    '                    Int32                                ClockSource;           -   Configure A/D clock source, internal or external clock
    '                    Int32                                bTrigOutput;
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_LoadParaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean

    '***************************************************************************
    '   Prototype    : __stdcall PCI8996_ResetParaAD (Int32 pHandle, PCI8996_PARA_AD pADPara)
    '  
    '   Description  : This function reset the parameters to default values
    '   Parameters   : HANDLE                           hDevice
    '                  LPWS_PARA_AD                     pADPara - pointer to an A/D parameters
    '                    Int32                                bChannelArray0;        -   Channel array 0
    '                    Int32                                bChannelArray1;        -   Channel array 1
    '                    Int32                                bChannelArray2;        -   Channel array 2
    '                    Int32                                bChannelArray3;        -   Channel array 3
    '                    Int32                                bChannelArray4;        -   Channel array 4
    '                    Int32                                bChannelArray5;        -   Channel array 5
    '                    Int32                                bChannelArray6;        -   Channel array 6
    '                    Int32                                bChannelArray7;        -   Channel array 7
    '                    Int32                                InputRange;            -   Range of analog input signal
    '                    Int32                                MultiFrequency;        -   a/d sample rate will reduce according to the MultiFrequency variable, expressed in the formula:
    '                                                            ADSampleRate = 50MHz/256*(MultiFrequency+1)
    '                    Int32                                Frequency;             -   sampling frequency
    '                    Int32                                TriggerMode;           -   Configure A/D trigger mode, soft or post-trigger
    '                    Int32                                TriggerSource;         -   Configure A/D trigger source 
    '                    Int32                                TriggerType;           -   Configure A/D trigger type
    '                    Int32                                TriggerDir;            -   Configure A/D trigger edge direction
    '                    Int32                                ClockSource;           -   Configure A/D clock source, internal or external clock
    '                    Int32                                bTrigOutput;
    '             
    '   Return Value : Successful       - TRUE
    '                  Failed           - FALSE - Call PCI8996_GetLastError() for more information.
    '----------------------------------------------------------------------------
    Public Declare Function PCI8996_ResetParaAD Lib "PCI8996_64" _
                (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean

#Region "Register IO And Port IO"

    ''' <summary>
    ''' The BAR value is written back through ByRef into a single 32-bit UInt32.
    ''' </summary>
    Public Declare Function PCI8996_GetDeviceBar Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByRef pulPCIBar As UInt32) As Boolean



    ''' <summary>
    ''' Register writes take a base address plus a byte offset. The register touched is at
    ''' pbLinearAddr + OffsetBytes. For example, base 0x1000 with offset 8 reaches 0x1008. Writing
    ''' card registers directly goes around the driver's A/D state.
    ''' </summary>
    Public Declare Function PCI8996_WriteRegisterByte Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean

    ''' <summary>
    ''' Word means a 16-bit access, matching the UInt16 Value.
    ''' </summary>
    Public Declare Function PCI8996_WriteRegisterWord Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean

    ''' <summary>
    ''' ULong in these names means 32 bits, matching the UInt32 Value. It is not the 64-bit VB ULong
    ''' type.
    ''' </summary>
    Public Declare Function PCI8996_WriteRegisterULong Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean


    ''' <summary>
    ''' The read functions return the register value itself, with no Boolean. A failed read cannot
    ''' be told apart from a read that returned that value.
    ''' </summary>
    Public Declare Function PCI8996_ReadRegisterByte Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte

    ''' <summary>
    ''' This is a 16-bit register read at pbLinearAddr + OffsetBytes.
    ''' </summary>
    Public Declare Function PCI8996_ReadRegisterWord Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16

    ''' <summary>
    ''' This is a 32-bit register read despite the ULong name, returned as UInt32.
    ''' </summary>
    Public Declare Function PCI8996_ReadRegisterULong Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByVal pbLinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32


    ''' <summary>
    ''' pbPort is passed ByRef, so the native side receives the address of a 16-bit value rather
    ''' than the value. Keep it ByRef, because changing it to ByVal changes what the library
    ''' receives.
    ''' </summary>
    Public Declare Function PCI8996_WritePortByte Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef pbPort As UInt16, ByVal offserBytes As UInt32, ByVal Value As Byte) As Boolean


    ''' <summary>
    ''' This is a 16-bit port write, at the same port and offset as the byte form.
    ''' </summary>
    Public Declare Function PCI8996_WritePortWord Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                    ByRef pbPort As UInt16, ByVal offserBytes As UInt32, ByVal Value As UInt16) As Boolean

    ''' <summary>
    ''' ULong here is again a 32-bit access, matching the UInt32 Value.
    ''' </summary>
    Public Declare Function PCI8996_WritePortULong Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef pbPort As UInt16, ByVal offserBytes As UInt32, ByVal Value As UInt32) As Boolean

    ''' <summary>
    ''' Port reads return the value directly, with no success flag, like the register reads.
    ''' </summary>
    Public Declare Function PCI8996_ReadPortByte Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef pbPort As UInt16, ByVal offserBytes As UInt32) As Byte

    ''' <summary>
    ''' This is a 16-bit port read.
    ''' </summary>
    Public Declare Function PCI8996_ReadPortWord Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef pbPort As UInt16, ByVal offserBytes As UInt32) As UInt16

    ''' <summary>
    ''' This is a 32-bit port read, returned as UInt32.
    ''' </summary>
    Public Declare Function PCI8996_ReadPortULong Lib "PCI8996_64" (ByVal hDevice As IntPtr, _
                ByRef pbPort As UInt16, ByVal offserBytes As UInt32) As UInt32

#End Region

    ''' <summary>
    ''' The event handle comes back as a 32-bit Integer. This is the value to pass as hDmaEvent to
    ''' InitDeviceDmaAD, where the driver is documented to signal it when data is available.
    ''' </summary>
    Public Declare Function PCI8996_CreateSystemEvent Lib "PCI8996_64" () As Integer
    ''' <summary>
    ''' Release the event only after DMA has been stopped and ReleaseDeviceDmaAD has run. Until then
    ''' the driver may still signal it.
    ''' </summary>
    Public Declare Function PCI8996_ReleaseSystemEvent Lib "PCI8996_64" (ByVal hEvent As Integer) As Boolean

End Module
End Namespace
