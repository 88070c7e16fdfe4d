' Declares the managed bindings for a PCI8620 acquisition board: option constants, three
' fixed-layout structures and Declare functions that platform invoke resolves in the native
' library PCI8620_64. Every device function except the two event functions takes as its first
' argument the IntPtr handle returned by PCI8620_CreateDevice. The IntPtr returned by
' PCI8620_CreateSystemEvent has the same type as the hDmaEvent argument of
' PCI8620_InitDeviceDmaAD. The structures are passed ByRef, so the native side reads or fills the
' caller's variable in place, and their field order is part of the binary contract. No wrapper
' logic or state lives here, so any call order is the caller's responsibility.
Option Explicit On

Namespace Sys
''' <summary>
''' A Module makes every member shared and reachable without qualification inside Sys, so callers
''' write PCI8620_StartDeviceProAD(h) directly.
''' </summary>
Module PCI8620
    'PCI8620 constants difination
    Public Const PCI8620_ADMODE_SEQUENCE As Integer = 0  'continous sample with increasing channel numbers
    Public Const PCI8620_ADMODE_GROUP As Integer = 1    'group sample

    'PCI8620 Analog Input range constants definition
    Public Const PCI8620_INPUT_N10000_P10000mV As Integer = 0    '-10000~+10000mV
    Public Const PCI8620_INPUT_N5000_P5000mV As Integer = 1     '-5000~+5000mV
    Public Const PCI8620_INPUT_N2500_P2500mV As Integer = 2     '-2500~+2500mV
    Public Const PCI8620_INPUT_0_P10000mV As Integer = 3        '0~+10000mV

    'PCI8620 programmable gain amplifier constants definition
    Public Const PCI8620_GAINS_1MULT As Integer = 0        'PGA= 1
    Public Const PCI8620_GAINS_2MULT As Integer = 1        'PGA= 2
    Public Const PCI8620_GAINS_4MULT As Integer = 2        'PGA= 4
    Public Const PCI8620_GAINS_8MULT As Integer = 3        'PGA= 8

    'PCI8620 AD trigger mode constants definition
    Public Const PCI8620_TRIGMODE_SOFT As Integer = 0    'soft trigger mode
    Public Const PCI8620_TRIGMODE_POST As Integer = 1      'post arg trigger mode

    'PCI8620 AD trigger source mode defination
    Public Const PCI8620_TRIGSRC_ATR As Integer = 0        'trig by external "AD trigger input"
    Public Const PCI8620_TRIGSRC_DTR As Integer = 1        'trig by external "DA trigger input"

    'PCI8620 AD trigger type constants definition
    Public Const PCI8620_TRIGTYPE_EDGE As Integer = 0        'edge trig
    Public Const PCI8620_TRIGTYPE_PULSE As Integer = 1      'pulse width trig

    'PCI8620 AD trigger direction constants definition
    Public Const PCI8620_TRIGDIR_NEGATIVE As Integer = 0    'negative width trig
    Public Const PCI8620_TRIGDIR_POSITIVE As Integer = 1    'positive edge trig or positive width trig
    Public Const PCI8620_TRIGDIR_POSIT_NEGAT As Integer = 2  'positive edge or negative edge trig (only for edge trig) (not support)

    'PCI8620 clock source constants definition
    Public Const PCI8620_CLOCKSRC_IN As Integer = 0        'internal clock
    Public Const PCI8620_CLOCKSRC_OUT As Integer = 1        'external clock

    'PCI8620 clock output constants definition
    Public Const PCI8620_CLOCKOUT_DISABLE As Integer = 0    'clock out disable
    Public Const PCI8620_CLOCKOUT_ENABLE As Integer = 1     'clock out enable

    'PCI8620 grounding mode constants definition
    Public Const PCI8620_GNDMODE_SE As Integer = 0    'SE-- single ended
    Public Const PCI8620_GNDMODE_DI As Integer = 1      'DI-- differential

    'PCI8620 AD buffer constants definition
    Public Const PCI8620_MAX_SEGMENT_COUNT As Integer = 64     'max segment count for scatter-gather DMA AD

    'PCI8620 ReadFile constants difination
    Public Const PCI8620_OUTPUT_0_P5000mV As Integer = 0    '0~+5000mV
    Public Const PCI8620_OUTPUT_0_P10000mV As Integer = 1    '0~+10000mV
    Public Const PCI8620_OUTPUT_0_P10800mV As Integer = 2    '0~+10800mV
    Public Const PCI8620_OUTPUT_N5000_P5000mV As Integer = 3    '-5000~+5000mV
    Public Const PCI8620_OUTPUT_N10000_P10000mV As Integer = 4   '-10000~+10000mV 
    Public Const PCI8620_OUTPUT_N10800_P10800mV As Integer = 5  '-10800~+10800mV

    'PCI8620 CNT Control Bits constants difination
    Public Const PCI8620_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const PCI8620_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI8620_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PCI8620_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI8620_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PCI8620_GATEMODE_RISING_5 As Integer = 5

    'PCI8620 SaveFile Mode constants difination
    Public Const PCI8620_modeRead As Integer = &H0              '0000 0000
    Public Const PCI8620_modeWrite As Integer = &H1             '0000 0001
    Public Const PCI8620_modeReadWrite As Integer = &H2         '0000 0010
    Public Const PCI8620_modeCreate As Integer = &H1000         '0001 0000  (used with modeWrite only)

    'Export Data Type  and Data Format constants difination
    Public Const PCI8620_typeText As Integer = &H4000

    'PCI8620 structure definition
    Structure PCI8620_PARA_AD
        '   ADPara struc  define for Initialize
        Dim ADMode As Integer
        ''' <summary>
        ''' Every field is a 32-bit Integer in declaration order, 16 in all, so the structure
        ''' occupies 64 bytes. Inserting, removing or reordering a field shifts every later field
        ''' seen by the native functions that take pADPara.
        ''' </summary>
        Dim FirstChannel As Integer
        Dim LastChannel As Integer
        Dim Frequency As Integer
        Dim GroupInterval As Integer
        Dim LoopsOfGroup As Integer
        Dim Gains As Integer
        Dim InputRange As Integer
        Dim TriggerMode As Integer
        Dim TriggerSource As Integer
        Dim TrigLevelVolt As Integer
        Dim TriggerType As Integer
        Dim TriggerDir As Integer
        Dim ClockSource As Integer
        Dim bClockOutput As Integer
        Dim GroundingMode As Integer
    End Structure

    ''' <summary>
    ''' Three Integer flags, 12 bytes, filled in place through the ByRef argument of
    ''' PCI8620_GetDevStatusProAD.
    ''' </summary>
    Structure PCI8620_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure

    ''' <summary>
    ''' Laid out as one current segment ID, 64 per-segment flags and a final overflow flag: 66
    ''' Integers, 264 bytes. The flags are separate fields rather than an array so the structure
    ''' stays a fixed-size block without marshaling attributes.
    ''' </summary>
    Structure PCI8620_STATUS_DMA
        ''' <summary>
        ''' Holds a segment number; the per-segment flag for it is found by name, not by index, for
        ''' example ID 5 pairs with bSegmentSts5.
        ''' </summary>
        Dim iCurSegmentID As Integer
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
        ''' <summary>
        ''' Must stay last, after bSegmentSts63, because its position at byte offset 65 * 4 = 260 is
        ''' fixed by the field order.
        ''' </summary>
        Dim bBufferOverflow As Integer
    End Structure

    '   PCI-8620 Base Functions 
    Declare Function PCI8620_CreateDevice Lib "PCI8620_64" Alias "PCI8620_CreateDevice" (ByVal DeviceID As IntPtr) As System.IntPtr
    ''' <summary>
    ''' IntPtr for the handle keeps its width equal to the process pointer size, which a 32-bit
    ''' Integer would not in a 64-bit process.
    ''' </summary>
    Declare Function PCI8620_GetDeviceCount Lib "PCI8620_64" Alias "PCI8620_GetDeviceCount" (ByVal hDevice As System.IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are ByRef, so the native side writes them into the caller's variables; the returned
    ''' Integer is separate from those two outputs.
    ''' </summary>
    Declare Function PCI8620_GetDeviceCurrentID Lib "PCI8620_64" Alias "PCI8620_GetDeviceCurrentID" (ByVal hDevice As System.IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Declare Function PCI8620_ListDeviceDlg Lib "PCI8620_64" Alias "PCI8620_ListDeviceDlg" (ByVal hDevice As System.IntPtr) As Integer
    Declare Function PCI8620_ReleaseDevice Lib "PCI8620_64" Alias "PCI8620_ReleaseDevice" (ByVal hDevice As System.IntPtr) As Integer

    '    PCI-8620 AD  Functions 
    '1.	Pro AD  Functions 
    Declare Function PCI8620_InitDeviceProAD Lib "PCI8620_64" Alias "PCI8620_InitDeviceProAD" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Declare Function PCI8620_StartDeviceProAD Lib "PCI8620_64" Alias "PCI8620_StartDeviceProAD" (ByVal hDevice As System.IntPtr) As Integer
    ''' <summary>
    ''' Only a pointer to the first array element crosses the boundary, with no length, so the array
    ''' must hold at least nReadSizeWords elements. The count actually read comes back through
    ''' nRetSizeWords.
    ''' </summary>
    Declare Function PCI8620_ReadDeviceProAD_Npt Lib "PCI8620_64" Alias "PCI8620_ReadDeviceProAD_Npt" (ByVal hDevice As System.IntPtr, ByVal pADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Declare Function PCI8620_GetDevStatusProAD Lib "PCI8620_64" Alias "PCI8620_GetDevStatusProAD" (ByVal hDevice As System.IntPtr, ByRef pADStatus As PCI8620_STATUS_AD) As Integer
    ''' <summary>
    ''' Same buffer contract as PCI8620_ReadDeviceProAD_Npt: the array length is not passed, so
    ''' nReadSizeWords must not exceed it.
    ''' </summary>
    Declare Function PCI8620_ReadDeviceProAD_Half Lib "PCI8620_64" Alias "PCI8620_ReadDeviceProAD_Half" (ByVal hDevice As System.IntPtr, ByVal pADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Declare Function PCI8620_StopDeviceProAD Lib "PCI8620_64" Alias "PCI8620_StopDeviceProAD" (ByVal hDevice As System.IntPtr) As Integer
    Declare Function PCI8620_ReleaseDeviceProAD Lib "PCI8620_64" Alias "PCI8620_ReleaseDeviceProAD" (ByVal hDevice As System.IntPtr) As Integer

    '2.	AD  Dma  Functions 
    Declare Function PCI8620_InitDeviceDmaAD Lib "PCI8620_64" Alias "PCI8620_InitDeviceDmaAD" (ByVal hDevice As System.IntPtr, ByVal hDmaEvent As System.IntPtr, ByVal ADBuffer(,) As UInteger, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Declare Function PCI8620_StartDeviceDmaAD Lib "PCI8620_64" Alias "PCI8620_StartDeviceDmaAD" (ByVal hDevice As System.IntPtr) As Integer
    Declare Function PCI8620_GetDevStatusDmaAD Lib "PCI8620_64" Alias "PCI8620_GetDevStatusDmaAD" (ByVal hDevice As System.IntPtr, ByRef pDMAStatus As PCI8620_STATUS_DMA) As Integer
    ''' <summary>
    ''' Takes an Integer segment number, the same kind of value PCI8620_GetDevStatusDmaAD reports in
    ''' iCurSegmentID.
    ''' </summary>
    Declare Function PCI8620_SetDevStatusDmaAD Lib "PCI8620_64" Alias "PCI8620_SetDevStatusDmaAD" (ByVal hDevice As System.IntPtr, ByVal iClrBufferID As Integer) As Integer
    Declare Function PCI8620_StopDeviceDmaAD Lib "PCI8620_64" Alias "PCI8620_StopDeviceDmaAD" (ByVal hDevice As System.IntPtr) As Integer
    Declare Function PCI8620_ReleaseDeviceDmaAD Lib "PCI8620_64" Alias "PCI8620_ReleaseDeviceDmaAD" (ByVal hDevice As System.IntPtr) As Integer

    '3.	AD Common Functions  
    Declare Function PCI8620_SaveParaAD Lib "PCI8620_64" Alias "PCI8620_SaveParaAD" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Declare Function PCI8620_LoadParaAD Lib "PCI8620_64" Alias "PCI8620_LoadParaAD" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer
    Declare Function PCI8620_ResetParaAD Lib "PCI8620_64" Alias "PCI8620_ResetParaAD" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8620_PARA_AD) As Integer

    '5.	DA Functions
    Declare Function PCI8620_WriteDeviceDA Lib "PCI8620_64" Alias "PCI8620_WriteDeviceDA" (ByVal hDevice As System.IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Integer

    '7.	CNT Functions   
    Declare Function PCI8620_SetDeviceCNT Lib "PCI8620_64" Alias "PCI8620_SetDeviceCNT" (ByVal hDevice As System.IntPtr, ByVal ContrlMode As UInteger, ByVal CNTVal As UInteger, ByVal ulChannel As UInteger) As Integer
    Declare Function PCI8620_GetDeviceCNT Lib "PCI8620_64" Alias "PCI8620_GetDeviceCNT" (ByVal hDevice As System.IntPtr, ByRef pCNTVal As UInteger, ByVal ulChannel As UInteger) As Integer

    '8.	DO DI Function
    Declare Function PCI8620_SetDeviceDO Lib "PCI8620_64" Alias "PCI8620_SetDeviceDO" (ByVal hDevice As System.IntPtr, ByVal bDOSts() As Byte) As Integer
    ''' <summary>
    ''' Same pointer-only contract as PCI8620_SetDeviceDO: the caller allocates the array and the
    ''' native side writes into its elements.
    ''' </summary>
    Declare Function PCI8620_GetDeviceDI Lib "PCI8620_64" Alias "PCI8620_GetDeviceDI" (ByVal hDevice As System.IntPtr, ByVal bDISts() As Byte) As Integer

    '9.	Other Functions
    Declare Function PCI8620_GetDeviceBar Lib "PCI8620_64" Alias "PCI8620_GetDeviceBar" (ByVal hDevice As System.IntPtr, ByRef pulPCIBar As Integer) As Integer
    Declare Function PCI8620_GetDevVersion Lib "PCI8620_64" Alias "PCI8620_GetDevVersion" (ByVal hDevice As System.IntPtr, ByRef pulFmwVersion As Integer, ByRef pulDriverVersion As Integer) As Integer
    ''' <summary>
    ''' Register writes address a LinearAddr plus a byte offset. The Word and UInt32 variants both
    ''' accept a 32-bit Integer, so the managed signature does not limit a word write to 16 bits.
    ''' </summary>
    Declare Function PCI8620_WriteRegisterByte Lib "PCI8620_64" Alias "PCI8620_WriteRegisterByte" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    Declare Function PCI8620_WriteRegisterWord Lib "PCI8620_64" Alias "PCI8620_WriteRegisterWord" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8620_WriteRegisterUInt32 Lib "PCI8620_64" Alias "PCI8620_WriteRegisterUInt32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Integer
    ''' <summary>
    ''' Reads return the value directly instead of through a ByRef argument, so the return type is
    ''' not a status code here: Byte for byte reads and Integer otherwise.
    ''' </summary>
    Declare Function PCI8620_ReadRegisterByte Lib "PCI8620_64" Alias "PCI8620_ReadRegisterByte" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    Declare Function PCI8620_ReadRegisterWord Lib "PCI8620_64" Alias "PCI8620_ReadRegisterWord" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    Declare Function PCI8620_ReadRegisterUInt32 Lib "PCI8620_64" Alias "PCI8620_ReadRegisterUInt32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    ''' <summary>
    ''' Port functions take a port number instead of an address and offset pair, with the same Byte
    ''' or Integer value types as the register functions.
    ''' </summary>
    Declare Function PCI8620_WritePortByte Lib "PCI8620_64" Alias "PCI8620_WritePortByte" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Declare Function PCI8620_WritePortWord Lib "PCI8620_64" Alias "PCI8620_WritePortWord" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8620_WritePortUInt32 Lib "PCI8620_64" Alias "PCI8620_WritePortUInt32" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Declare Function PCI8620_ReadPortByte Lib "PCI8620_64" Alias "PCI8620_ReadPortByte" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer) As Byte
    Declare Function PCI8620_ReadPortWord Lib "PCI8620_64" Alias "PCI8620_ReadPortWord" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer) As Integer
    Declare Function PCI8620_ReadPortUInt32 Lib "PCI8620_64" Alias "PCI8620_ReadPortUInt32" (ByVal hDevice As System.IntPtr, ByVal nPort As Integer) As Integer

    '10.	Declare windows kernel Functions
    Declare Function PCI8620_CreateSystemEvent Lib "PCI8620_64" Alias "PCI8620_CreateSystemEvent" () As System.IntPtr    '(HANDLE WINAPI CreateEvent( LPSECURITY_ATTRIBUTES lpEventAttributes,  BOOL bManualReset,  BOOL bInitialState, LPTSTR lpName);)
    ''' <summary>
    ''' Releases the event handle alone; it takes no device handle.
    ''' </summary>
    Declare Function PCI8620_ReleaseSystemEvent Lib "PCI8620_64" Alias "PCI8620_ReleaseSystemEvent" (ByVal hEvent As System.IntPtr) As Integer
End Module
End Namespace
