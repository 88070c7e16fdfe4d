Imports System
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' The module is named PCI8520, while every constant, structure and function inside it uses the
''' PCI8532 prefix. Module members can be used without the module name anywhere the Sys namespace is
''' imported. Boolean results from the driver calls come back as four-byte Win32 BOOL values. Any
''' array handed to a read call must hold at least the number of words requested in the same call.
''' </summary>
Module PCI8520

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' DEFINE
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''1.AD Param
    'SubSystem Type
    Public Const PCI8532_INPUT_N1000_P1000mV As Integer = 0         'AI input range±1000mV 
    ''' <summary>
    ''' Only these two input ranges are defined. The range is chosen per channel through InputRange0
    ''' to InputRange3, not once for the whole card.
    ''' </summary>
    Public Const PCI8532_INPUT_N5000_P5000mV As Integer = 1         'AI input range±5000mV 

    'Coupling Type
    Public Const PCI8532_COUPLING_AC As Integer = 0                 'coupling mode AC
    Public Const PCI8532_COUPLING_DC As Integer = 1                 'coupling mode DC

    'Trigger Mode
    Public Const PCI8532_TRIGMODE_MIDL As Integer = 0               'Trigger mode: midterm trigger
    ''' <summary>
    ''' The four trigger modes are numbered 0 to 3 without gaps, and each one is meant for the
    ''' TriggerMode field.
    ''' </summary>
    Public Const PCI8532_TRIGMODE_POST As Integer = 1               'Trigger mode: post-trigger
    Public Const PCI8532_TRIGMODE_PRE As Integer = 2                'Trigger mode: pre-trigger
    Public Const PCI8532_TRIGMODE_DELAY As Integer = 3              'Trigger mode: delayed trigger

    'ATR Trigger Source
    Public Const PCI8532_ATRTRIG_CH0 As Integer = 0                 'ATR trigger source ch 0
    ''' <summary>
    ''' The ATR channel values 0 to 3 match the channel digits used in the bChannelArray and
    ''' InputRange field names.
    ''' </summary>
    Public Const PCI8532_ATRTRIG_CH1 As Integer = 1                 'ATR trigger source ch 1
    Public Const PCI8532_ATRTRIG_CH2 As Integer = 2                 'ATR trigger source ch 2
    Public Const PCI8532_ATRTRIG_CH3 As Integer = 3                 'ATR trigger source ch 3

    'Trigger Source
    Public Const PCI8532_TRIGMODE_SOFT As Integer = 0               'Trigger source: software trigger
    Public Const PCI8532_TRIGSRC_DTR As Integer = 1                 'Trigger source: DTR trigger
    Public Const PCI8532_TRIGSRC_ATR As Integer = 2                 'Trigger source: ATR trigger
    Public Const PCI8532_TRIGSRC_TRIGGER As Integer = 3             'Trigger source: external trigger input

    'Trigger Direction
    Public Const PCI8532_TRIGDIR_NEGATIVE As Integer = 0            'negative edge trigger (Negative)
    Public Const PCI8532_TRIGDIR_POSITIVE As Integer = 1            'positive edge trigger (Positive)
    ''' <summary>
    ''' The value 2 selects both edges. The direction constants stop at 2, so 0, 1 and 2 are the
    ''' only defined values for TriggerDir.
    ''' </summary>
    Public Const PCI8532_TRIGDIR_NEGAT_POSIT As Integer = 2         'both edges trigger (Negative-Positive)

    '   Clock Source Type
    Public Const PCI8532_CLOCKSRC_IN As Integer = 0                 'AD clock input
    ''' <summary>
    ''' These two clock source values are for the ClockSource field. The separate output clock
    ''' choice goes in OutClockSource.
    ''' </summary>
    Public Const PCI8532_CLOCKSRC_OUT As Integer = 1                'AD clock output

    '   Out Clock Source Type
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER0 As Integer = 0        'Output synchronization clock source 0
    ''' <summary>
    ''' There are seven output synchronization sources, numbered 0 to 6, for OutClockSource. No
    ''' constant is defined for 7 or above.
    ''' </summary>
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER1 As Integer = 1        'Output synchronization clock source 1
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER2 As Integer = 2        'Output synchronization clock source 2
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER3 As Integer = 3        'Output synchronization clock source 3
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER4 As Integer = 4        'Output synchronization clock source 4
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER5 As Integer = 5        'Output synchronization clock source 5
    Public Const PCI8532_OUTCLOCKSRC_TRIGGER6 As Integer = 6        'Output synchronization clock source 6

    '2.AD Max segment count
    Public Const MAX_SEGMENT_COUNT As Integer = 128


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' STRUCTURE
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''1. Define AD Param structure
    Structure PCI8532_PARA_AD
        ''' <summary>
        ''' This structure is passed ByRef to PCI8532_InitDeviceAD, PCI8532_InitDeviceDmaAD,
        ''' PCI8532_SaveParaAD, PCI8532_LoadParaAD and PCI8532_ResetParaAD. Its field order and
        ''' types are the layout the driver reads and writes: 19 Integers, 76 bytes. Every field is
        ''' a plain Integer, so nothing stops a constant from the wrong group being stored. The
        ''' group each field takes is named at that field. The four channel fields run in channel
        ''' order, 0 to 3.
        ''' </summary>
        Dim bChannelArray0 As Integer
        Dim bChannelArray1 As Integer
        Dim bChannelArray2 As Integer
        Dim bChannelArray3 As Integer

        ''' <summary>
        ''' Each field takes PCI8532_INPUT_N1000_P1000mV (0) or PCI8532_INPUT_N5000_P5000mV (1) for
        ''' the channel with the same digit, so each of the four channels can have its own range.
        ''' </summary>
        Dim InputRange0 As Integer
        Dim InputRange1 As Integer
        Dim InputRange2 As Integer
        Dim InputRange3 As Integer

        Dim Frequency As Integer

        ''' <summary>
        ''' This field takes PCI8532_COUPLING_AC (0) or PCI8532_COUPLING_DC (1). There is only one
        ''' coupling field, so one value covers all four channels.
        ''' </summary>
        Dim CouplingType As Integer
        Dim PreTrigCNT As Integer

        ''' <summary>
        ''' TriggerMode takes the PCI8532_TRIGMODE_* values 0 to 3. ATRTriggerChannel takes the
        ''' PCI8532_ATRTRIG_CH* values 0 to 3. TriggerSource takes the trigger source values 0 to 3,
        ''' including PCI8532_TRIGMODE_SOFT. TriggerDir takes the PCI8532_TRIGDIR_* values 0 to 2.
        ''' </summary>
        Dim TriggerMode As Integer
        Dim ATRTriggerChannel As Integer
        Dim TriggerSource As Integer
        Dim TriggerDir As Integer
        Dim TrigLevelVolt As Integer

        ''' <summary>
        ''' ClockSource takes PCI8532_CLOCKSRC_IN (0) or PCI8532_CLOCKSRC_OUT (1). OutClockSource
        ''' takes one of the seven PCI8532_OUTCLOCKSRC_TRIGGER* values, 0 to 6.
        ''' </summary>
        Dim ClockSource As Integer
        Dim OutClockSource As Integer
        Dim bClockSourceDir As Integer
    End Structure

    '''2. Define AD STATUS structure
    Structure PCI8532_STATUS_AD
        ''' <summary>
        ''' PCI8532_GetDevStatusAD fills this structure through a ByRef pointer. The four Integers
        ''' must stay in this order, 16 bytes in all. The field name bADEanble is used as spelled.
        ''' </summary>
        Dim bADEanble As Integer
        Dim bTrigger As Integer
        Dim bAheadTrig As Integer
        Dim lADDataCount As Integer
    End Structure

    ''' <summary>
    ''' PCI8532_GetDevStatusDmaAD fills this structure through a ByRef pointer, so the driver sees
    ''' only the raw order of the fields. A Visual Basic Structure uses sequential layout by
    ''' default, which makes this 1 + 128 + 2 = 131 four-byte Integers, 524 bytes in all. Adding,
    ''' removing or reordering any field moves every later field the driver writes.
    ''' </summary>
    Structure PCI8532_STATUS_DMA
        ''' <summary>
        ''' When this ID is used to pick a flag below, only the values 0 to 127 have a matching
        ''' field.
        ''' </summary>
        Dim iCurSegmentID As Integer
        ''' <summary>
        ''' There are 128 flags, 0 to 127, one per segment, which matches MAX_SEGMENT_COUNT of 128.
        ''' Flag N goes with segment N. PCI8532_SetDevStatusDmaAD takes a buffer ID and clears that
        ''' buffer's flag.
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
        Dim bSegmentSts63 As Integer
        Dim bSegmentSts64 As Integer
        Dim bSegmentSts65 As Integer
        Dim bSegmentSts66 As Integer
        Dim bSegmentSts67 As Integer
        Dim bSegmentSts68 As Integer
        Dim bSegmentSts69 As Integer
        Dim bSegmentSts70 As Integer
        Dim bSegmentSts71 As Integer
        Dim bSegmentSts72 As Integer
        Dim bSegmentSts73 As Integer
        Dim bSegmentSts74 As Integer
        Dim bSegmentSts75 As Integer
        Dim bSegmentSts76 As Integer
        Dim bSegmentSts77 As Integer
        Dim bSegmentSts78 As Integer
        Dim bSegmentSts79 As Integer
        Dim bSegmentSts80 As Integer
        Dim bSegmentSts81 As Integer
        Dim bSegmentSts82 As Integer
        Dim bSegmentSts83 As Integer
        Dim bSegmentSts84 As Integer
        Dim bSegmentSts85 As Integer
        Dim bSegmentSts86 As Integer
        Dim bSegmentSts87 As Integer
        Dim bSegmentSts88 As Integer
        Dim bSegmentSts89 As Integer
        Dim bSegmentSts90 As Integer
        Dim bSegmentSts91 As Integer
        Dim bSegmentSts92 As Integer
        Dim bSegmentSts93 As Integer
        Dim bSegmentSts94 As Integer
        Dim bSegmentSts95 As Integer
        Dim bSegmentSts96 As Integer
        Dim bSegmentSts97 As Integer
        Dim bSegmentSts98 As Integer
        Dim bSegmentSts99 As Integer
        Dim bSegmentSts100 As Integer
        Dim bSegmentSts101 As Integer
        Dim bSegmentSts102 As Integer
        Dim bSegmentSts103 As Integer
        Dim bSegmentSts104 As Integer
        Dim bSegmentSts105 As Integer
        Dim bSegmentSts106 As Integer
        Dim bSegmentSts107 As Integer
        Dim bSegmentSts108 As Integer
        Dim bSegmentSts109 As Integer
        Dim bSegmentSts110 As Integer
        Dim bSegmentSts111 As Integer
        Dim bSegmentSts112 As Integer
        Dim bSegmentSts113 As Integer
        Dim bSegmentSts114 As Integer
        Dim bSegmentSts115 As Integer
        Dim bSegmentSts116 As Integer
        Dim bSegmentSts117 As Integer
        Dim bSegmentSts118 As Integer
        Dim bSegmentSts119 As Integer
        Dim bSegmentSts120 As Integer
        Dim bSegmentSts121 As Integer
        Dim bSegmentSts122 As Integer
        Dim bSegmentSts123 As Integer
        Dim bSegmentSts124 As Integer
        Dim bSegmentSts125 As Integer
        Dim bSegmentSts126 As Integer
        Dim bSegmentSts127 As Integer

        ''' <summary>
        ''' These two fields come after all 128 segment flags, so they are located only by offset.
        ''' Counting from iCurSegmentID at byte 0, the flags fill bytes 4 to 515, bBufferOverflow
        ''' sits at byte 516 and bComplete at byte 520.
        ''' </summary>
        Dim bBufferOverflow As Integer
        Dim bComplete As Integer
    End Structure

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' CALL DLL
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''1. Device Info
    Declare Function PCI8532_CreateDevice Lib "PCI8532_32" Alias "PCI8532_CreateDevice" (Optional ByVal DeviceID As Integer = 0) As Integer

    'Description: Get the number of supported devices
    'Parameter:
    'Return: Returns negative to fail, shows the number of equipment supported by shows success
    Declare Function PCI8532_GetDeviceCount Lib "PCI8532_32" Alias "PCI8532_GetDeviceCount" (ByVal hDevice As Integer) As Integer

    'Description: Get the current device ID
    'Getting device ID consists of two: one is the physical ID of the device id and LgcID geographic ID, in a computer with only a device, or for some operations do not need to distinguish between the two when the physical ID and the geographic ID is exactly the same. There are special circumstances required to distinguish the physical ID and the geographic ID. For example, the computer with two 8532, the first pass the physical ID is 0, then geographically ID is also 0, but the second pass the physical ID is 0, it ID geographically should be 1.
    'Parameter:
    '[In] hDevice Device Handle
    '[Out] DeviceLgcID Geographic Identification of Equipment
    '[Out] DevicePhysID Physical identification of equipment
    'Return:Return True to success, returns False to fail
    Declare Function PCI8532_GetDeviceCurrentID Lib "PCI8532_32" Alias "PCI8532_GetDeviceCurrentID" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean

    'Description: List Device Dialog
    'Parameter:
    '[In] hDevice Device Handle
    'Return: Returns FALSE to fail, showing the number of devices that support the success of the default index number as 0
    Declare Function PCI8532_ListDeviceDlg Lib "PCI8532_32" Alias "PCI8532_ListDeviceDlg" (ByVal hDevice As Integer) As Boolean

    '   Description: CloseDeviceHandle
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Return TRUE to success, FALSE to failure
    Declare Function PCI8532_ReleaseDevice Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '''2. SubSystem Initialization and Configuration 
    '   Description: AD correction
    '   Parameter
    '       No.1: AD handle
    '   Calibration processes take longer thanks.
    '   Return Value: Returns FALSE to fail, showing success
    Declare Function PCI8532_ADCalibration Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: Initialize the AD device with progr
    '   Parameter:
    '       No.1: Device Handle
    '       No.2: AD Param
    '   Return Value:
    '       Return TRUE to success, FALSE to failure
    Declare Function PCI8532_InitDeviceAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    '   Description: AD starts working
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_StartDeviceAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: AD start trigger
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_SetDeviceTrigAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: Get AD status
    '   Parameter:
    '       No.1: Device Handle
    '       No.2: AD state
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_GetDevStatusAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pADStatus As PCI8532_STATUS_AD) As Boolean

    '   Description: Reads the data of AD In the non-DMA transmission mode
    '       This function is used in the non-DMA transmission mode. It transmitts the data in the non-DMA transmission mode according  to the parameters, and the function will not returns until all data
    '   Parameter:
    '       No.1: Device Handle
    '       No.2: Data storage area
    '       No.3: The number of words to read
    '       No.4: The number of words actually read
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_ReadDeviceProAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pADBuffer() As UInt16, ByVal nReadSizeWords As UInt32, ByRef nRetSizeWords As Integer) As Boolean

    '   Description: AD stopped to work
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_StopDeviceAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: ClearAD device context
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_ReleaseDeviceAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    'DMA mode
    '   Description: Initialize the AD device with progr
    '   Parameter:
    '       No.1: Device Handle
    '       No.2: DMA event handle
    '       No.3: Address of the data buffer, which the caller keeps pinned until the DMA is released
    '       No.4: The number of words to read
    '       No.5: Segment count
    '       No.6: Segment size (words)
    '       No.7: AD Param
    '   Return Value:
    '       Return TRUE to success, FALSE to failure
    Declare Function PCI8532_InitDeviceDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal ADBuffer As IntPtr, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    '   Description: AD Device Control
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing to success
    Declare Function PCI8532_StartDeviceDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    'Description: Get AD status
    'Parameter:
    '[In] hDevice Device Handle
    '[Out] pDmaStatus AD status
    'Return Value:Returns False to fail, showing success
    Declare Function PCI8532_GetDevStatusDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pDMAStatus As PCI8532_STATUS_DMA) As Boolean

    '   Description: Set AD status
    '       This function is only used for clearing to clear the buffer flg
    '   Parameter:
    '       No.1: Device Handle
    '       No.2: ID of the buffer to clear
    '   Return Value:
    '       Return TRUE to success, FALSE to failure
    Declare Function PCI8532_SetDevStatusDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal iClrBufferID As Integer) As Boolean

    '   Description: AD stops working
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_StopDeviceDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: AD context of setting free devices
    '   Parameter:
    '       No.1: Device Handle
    '   Return Value:
    '       Returns False to fail, showing success
    Declare Function PCI8532_ReleaseDeviceDmaAD Lib "PCI8532_32" (ByVal hDevice As Integer) As Boolean

    '   Description: Save AD Param
    'Parameter:
    '[In] hDevice Device Handle
    '[IN] pADpara AD parameter structure pointer
    'Return: Return TRUE to success, FALSE to failure
    Declare Function PCI8532_SaveParaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    '   Description: Load AD setting Param
    'Parameter:
    '[In] hDevice Device Handle
    '[OUT] pADpara AD parameter structure pointer
    'Return: Return TRUE to success, FALSE to failure
    Declare Function PCI8532_LoadParaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    'Description: Reset AD Param 
    'Parameter:
    '[In] hDevice Device Handle
    '[IN] pADpara AD parameter structure pointer
    'Return: Return TRUE to success, FALSE to failure
    Declare Function PCI8532_ResetParaAD Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8532_PARA_AD) As Boolean

    '''''3.bar space''''
    'Description: Get the equipment space
    'Parameter:
    '[In] hDevice Device Handle
    '[Out] pbPCIBar Acquired 4 BAR space
    'Return Value:Return TRUE to success, FALSE to failure
    Declare Function PCI8532_GetDeviceBar Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPCIBar() As IntPtr) As Boolean

    '''4.Other functions'''
    'Description: Access FPGA version and PCI9056 version
    'Parameter:
    '[In] hDevice Device Handle
    '[Out] pulFmwVersion FPGA version
    '[Out] pulDriverVersion PCI9056 version
    'Return: Returns TRUE to success, returns FALSE to fail
    Declare Function PCI8532_GetDevVersion Lib "PCI8532_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    '''5.Access hardware resource''''
    'Description: Writes a byte memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, returns FALSE to fail
    Declare Function PCI8532_WriteRegisterByte Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean

    'Description: Writes a word memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, returns FALSE to fail
    Declare Function PCI8532_WriteRegisterWord Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInt16) As Boolean

    'Description: Writes an uint memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, returns FALSE to fail
    Declare Function PCI8532_WriteRegisterULong Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    'Description: Reads a byte memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    'Return: Returns Readed value
    Declare Function PCI8532_ReadRegisterByte Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte

    'Description: Reads a word memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    'Return: Returns Readed value
    Declare Function PCI8532_ReadRegisterWord Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInt16

    'Description: Reads a uint memory space.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbLinearAddr Space start address
    '[In] OffsetBytes pointer offset 
    'Return: Returns Readed value
    Declare Function PCI8532_ReadRegisterULong Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger

    'Description: Writes a byte port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, FALSE to failure
    Declare Function PCI8532_WritePortByte Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean

    'Description: Writes a word port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, FALSE to failure
    Declare Function PCI8532_WritePortWord Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInt16) As Boolean

    'Description: Writes a uint port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    '[In] Value Be written value 
    'Return: Returns TRUE to success, FALSE to failure
    Declare Function PCI8532_WritePortULong Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean

    'Description: Reads a byte port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    'Return: Returns The data read success, the read fails and returns 0xFF. Please note that the user may cause confusion, the readed FF is legal! It is recommended to use "iostat", to determine the read whether success
    Declare Function PCI8532_ReadPortByte Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As Byte

    'Description: Reads a word port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    'Return: Returns The data read success, the read failure returns 0xFFFF. Please note that the user may cause confusion, the readed FFFF is legal! It is recommended to use "iostat", to determine the read whether success
    Declare Function PCI8532_ReadPortWord Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UInt16


    'Description: Reads a uint port.
    'Parameter:
    '[In] hDevice Device Handle
    '[In] pbPort Space start address
    '[In] offserBytes pointer offset 
    'Return: Returns The data read success, the read failure returns 0xFFFFFFFF. Please note that the user may cause confusion, the readed FFFFFFFF is legal! It is recommended to use "iostat", to determine the read whether success
    Declare Function PCI8532_ReadPortULong Lib "PCI8532_32" (ByVal hDevice As Integer, ByVal pbPort As IntPtr, ByVal offserBytes As UInteger) As UInteger

    '''''6.System EVENT
    'Description: Created system event notifications
    'Remark:
    'Return: Created notification handle number
    Declare Function PCI8532_CreateSystemEvent Lib "PCI8532_32" () As Integer

    'Description: Release notification handle system
    'Parameter:
    '[In] hEvent the notification handle
    'Return: Returns non-zero to indicate failure, otherwise 0 for success
    Declare Function PCI8532_ReleaseSystemEvent Lib "PCI8532_32" (ByVal hEvent As Integer) As Integer

End Module
End Namespace
