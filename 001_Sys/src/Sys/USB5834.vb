Imports System.Runtime.InteropServices
Namespace Sys
''' <summary>
''' Declarations bound by name to the native USB5834_32 library. A VB Integer is always 32 bits and
''' UShort 16, so each Integer and UInteger parameter matches a 32-bit native value, and changing a
''' parameter type changes what the driver receives. Because the module is Friend, its Public
''' members are reachable only from inside this assembly.
''' </summary>
Friend Module USB5834

#Region "Const Define"

    '************************************************************
    '  USB5834 Const Define
    '************************************************************

#Region "CheckSts Mode Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.CheckStsMode. They choose which FIFO status has to be reached
    ''' before A/D data is transferred.
    ''' </summary>
    Public Const USB5834_CHKSTSMODE_HALF = 0            ' Check Buffer Status of Half-Full
    Public Const USB5834_CHKSTSMODE_NPT = 1             ' Check Buffer Status of Not Full
#End Region

#Region "A/D Mode Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.ADMode. Sequence mode uses FirstChannel and LastChannel. Group
    ''' mode uses GroupInterval and LoopsOfGroup.
    ''' </summary>
    Public Const USB5834_ADMODE_SEQUENCE = 0
    Public Const USB5834_ADMODE_GROUP = 1
#End Region

#Region "A/D InputRange Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.InputRange. These are indexes, not millivolts. Codes 0 to 2 are
    ''' ranges centred on 0 V, and code 3 is the only range that starts at 0 V.
    ''' </summary>
    Public Const USB5834_INPUT_N10000_P10000mV = 0           ' Range=-10000 mV ~ 10000 mV
    Public Const USB5834_INPUT_N5000_P5000mV = 1             ' Range=-5000  mV ~ 5000  mV
    Public Const USB5834_INPUT_N2500_P2500mV = 2             ' Range=-2500  mV ~ 2500  mV
    Public Const USB5834_INPUT_0_P10000mV = 3                ' Range=0 mV   ~  10000  mV

#End Region

#Region "A/D Gain Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.Gains. Each code doubles the gain of the one before it, so the
    ''' code is the base-2 exponent of the multiplier.
    ''' </summary>
    Public Const USB5834_GAINS_1MULT = 0      ' Times = 1 
    Public Const USB5834_GAINS_2MULT = 1      ' Times = 2
    Public Const USB5834_GAINS_4MULT = 2      ' Times = 4
    Public Const USB5834_GAINS_8MULT = 3      ' Times = 8
#End Region

#Region "Trigger Mode Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.TriggerMode.
    ''' </summary>
    Public Const USB5834_TRIGMODE_SOFT = 0              ' Soft Trigger
    Public Const USB5834_TRIGMODE_POST = 1              ' Post Trigger   Detail with Trigger Source
#End Region

#Region "Trigger Source Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.TriggerSource.
    ''' </summary>
    Public Const USB5834_TRIGSOURCE_ATR = 0
    Public Const USB5834_TRIGSOURCE_DTR = 1
#End Region

#Region "Trigger Type Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.TriggerType.
    ''' </summary>
    Public Const USB5834_TRIGTYPE_EDGE = 0
    Public Const USB5834_TRIGTYPE_PULSE = 1
#End Region

#Region "Trigger Direction Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.TriggerDir.
    ''' </summary>
    Public Const USB5834_TRIGDIR_NEGATIVE = 0       ' Trigger Level -- from High to Low  Jump
    Public Const USB5834_TRIGDIR_POSITIVE = 1       ' Trigger Level -- from Low  to High Jump
    Public Const USB5834_TRIGDIR_POSIT_NEGAT = 2    ' Trigger Level -- From Negative to Positive and From Positive to Negative
#End Region

#Region "Grounding Method Define"
    ''' <summary>
    ''' Codes for USB5834_PARA_AD.GroundingMode.
    ''' </summary>
    Public Const USB5834_GNDMODE_SE = 0
    Public Const USB5834_GNDMODE_DI = 1
#End Region

#Region "CNT GateMode Define"
    ''' <summary>
    ''' Counter gate mode codes 0 to 5. The digit at the end of each name equals its value, so a
    ''' changed value should also change the name.
    ''' </summary>
    Public Const USB5834_GATEMODE_POSITIVE_0 = 0
    Public Const USB5834_GATEMODE_RISING_1 = 1
    Public Const USB5834_GATEMODE_POSITIVE_2 = 2
    Public Const USB5834_GATEMODE_POSITIVE_3 = 3
    Public Const USB5834_GATEMODE_POSITIVE_4 = 4
    Public Const USB5834_GATEMODE_RISING_5 = 5
#End Region

#Region "Device Max Channels"
    ''' <summary>
    ''' Upper bound on the number of A/D channels. The span from FirstChannel to LastChannel in
    ''' USB5834_PARA_AD should stay within it.
    ''' </summary>
    Public Const USB5834_MAX_AD_CHANNELS = 30
#End Region

    '************************************************************
    '  fifo define
    '************************************************************
    ' The IDT7202 is a 1K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7202_LENGTH = 1024
    ' The IDT7203 is a 2K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7203_LENGTH = 2048
    ' The IDT7204 is a 4K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7204_LENGTH = 4096
    ' The IDT7205 is a 8K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7205_LENGTH = 8192
    ' The IDT7206 is a 16K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7206_LENGTH = 16384
    ' The IDT7207 is a 32K x 9-bit dual-port RAM based FIFO memory.
    Public Const FIFO_IDT7207_LENGTH = 32768

    '************************************************************
    '  USB5834 Type Define 
    '************************************************************

#Region "Common Used Type"

#End Region

#Region "USB5834 Used TYPE define"

    ' Define the structure of USB5834 A/D parameters
    Public Structure USB5834_PARA_AD
        ' Common Data
        Public CheckStsMode As Integer          ' Status To Transfer A/D Datas

        ''' <summary>
        ''' USB5834_PARA_AD is passed ByRef to the driver, which reads and fills it as raw memory. A
        ''' VB Structure is laid out sequentially by default, so the field order, starting with
        ''' CheckStsMode, is the order the driver sees: sixteen 32-bit Integers, 64 bytes in all.
        ''' Reordering, inserting or retyping a field shifts every field after it.
        ''' </summary>
        Public ADMode As Integer                ' A/D Mode
        Public FirstChannel As Integer          ' First Channel No for Sequence Mode
        Public LastChannel As Integer           ' Last Channel No for Sequence Mode
        Public Frequency As Integer             ' Hz, couldn' be larger than 1000Hz
        ''' <summary>
        ''' Holds one of the USB5834_INPUT_* codes, not a voltage. For example, 3 selects the 0 to
        ''' 10000 mV range, not 3 mV.
        ''' </summary>
        Public InputRange As Integer            ' Input Signal Range
        Public GroupInterval As Integer         ' XX us, For Group Mode

        Public LoopsOfGroup As Integer          ' for all loops of Channels-Group
        ''' <summary>
        ''' Holds a USB5834_GAINS_* code, not the multiplier itself. Code n gives 2^n times, so 3
        ''' means 8 times and 0 means no amplification.
        ''' </summary>
        Public Gains As Integer                 ' Times
        ''' <summary>
        ''' Holds a USB5834_TRIGMODE_* code. Only soft and post trigger have codes in this module.
        ''' </summary>
        Public TriggerMode As Integer           ' Soft,Post,Pre,Middle
        ''' <summary>
        ''' Holds a USB5834_TRIGSOURCE_* code.
        ''' </summary>
        Public TriggerSource As Integer         ' A/D Trigger Source
        ''' <summary>
        ''' Holds a USB5834_TRIGTYPE_* code.
        ''' </summary>
        Public TriggerType As Integer           ' A/D Trigger Type
        ''' <summary>
        ''' Holds a USB5834_TRIGDIR_* code. Code 2 triggers on both directions.
        ''' </summary>
        Public TriggerDir As Integer            ' Edage Dir
        Public TrigLevelVolt As Integer         ' Trigger Voltage
        Public TrigWindow As Integer            ' Trigger Window(Only valid in Middle Trigger Mode)
        ''' <summary>
        ''' Holds a USB5834_GNDMODE_* code.
        ''' </summary>
        Public GroundingMode As Integer         ' Grounding Mode
    End Structure


#End Region

    '************************************************************
    '  USB5834 Function and sub Define 
    '************************************************************

#Region "Function For Variable (USB5834_CreateDevice , Version 1.0 Version,(Lcg.))"

    '*************************************************
    '*Comments:  Create USB device according Lcg
    '*Parameter: DeviceLgcID,          Input Int32 value, Standing for specified device Lcg Number
    '*Return:     >0     The May Device Handle of USB5834
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_CreateDevice Lib "USB5834_32" (Optional ByVal DeviceLgcID As Integer = 0) As Integer

#End Region

#Region "Function For Variable (USB5834_CreateDeviceEx , Version  1.0 Version,(Phys.))"

    '*************************************************
    '*Comments:  Create USB device according Phys
    '*Parameter: DevicePhysID,          Input Int32 value, Standing for specified device Phys Number
    '*Return:     >0     The May Device Handle of USB5834
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_CreateDeviceEx Lib "USB5834_32" (Optional ByVal DevicePhysID As Integer = 0) As Integer

#End Region

#Region "Function For Variable (USB5834_GetDeviceCount , Version  1.0 Version)"

#Region "Function For variable (USB5834_GetDeviceCount)"
    '********************************************************
    '* Comments: Get the all device amount of the USB5834 that have been linked to computer.
    '* Parameter:   hDevice         : Device Handle
    '* Return:      The amount of devices
    Declare Function USB5834_GetDeviceCount Lib "USB5834_32" (ByVal hDevice As Integer) As Integer
#End Region

#Region "Function For variable (USB5834_GetDeviceCurrentID)"
    '*********************************************************
    '* Comments: Get the current operated device`s Lgc Number and Phys Number 
    '* Parameter:   hDevice         : Device Handle
    '*              DeviceLgcID     : Out value of referenced Lgc Number
    '*              DevicePhysID    : Out value of referenced Phys Number
    '* Return:      1 ------  Successful
    '*              else      ------  Errors
    Declare Function USB5834_GetDeviceCurrentID Lib "USB5834_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
#End Region

#Region "Function For variable (USB5834_ListDeviceDlg)"
    '********************************************************
    '* Comments: Open the Dialog Table to Inquest Devices information which have been linked 
    '* Parameter:   NONE
    '* Return:      1 ------  Successful
    '*              else      ------  Errors
    Declare Function USB5834_ListDeviceDlg Lib "USB5834_32" () As Integer
#End Region

#End Region

#Region "Function For Variable (USB5834_ResetDevice , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Reset Device
    '*Parameter: hDevice,          Input int32 value,Standing for device handle
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************

    Declare Function USB5834_ResetDevice Lib "USB5834_32" (ByVal hDevice As Integer) As Integer

#End Region

#Region "Function For Variable (USB5834_ReleaseDevice , Version  1.0 Version)"

    '*************************************************
    '*Comments: Release the operated Device 
    '*Parameter:  hDevice,          Input int32,Standing for device handle
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************

    Declare Function USB5834_ReleaseDevice Lib "USB5834_32" (ByVal hDevice As Integer) As Integer

#End Region

#Region "Function For Variable (USB5834_InitDeviceAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Init A/D and Setting the Parameters of A/D device
    '*Parameters: hDevice,          Input int32,Standing for device handle
    '*           ADPara,          Output Datas Structure of A/D Device
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_InitDeviceAD Lib "USB5834_32" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

#End Region

#Region "Function For Variable (USB5834_ReadDeviceAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Read operated datas from A/D FiFo
    '*Parameters: hDevice,          Input int32,Standing for device handle
    '*           ADBuffer,        Output datas Buffer
    '*           nReadSizeWords,      Input Int. Reading buffer Size(Unit is Number of WORD)
    '*           nRetSizeWords,   Output Int. Size(Unit is Number of data) which realy returning from A/D FiFo
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************

    Declare Function USB5834_ReadDeviceAD Lib "USB5834_32" (ByVal hDevice As Integer, _
                                                                    ByVal ADBuffer() As UShort, _
                                                                    ByVal nReadSizeWords As Integer, _
                                                                    ByRef nRetSizeWords As Integer _
                                                                   ) As Integer

#End Region

#Region "Function For Variable (USB5834_ReleaseDeviceAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Release A/D resource
    '*Parameters: hDevice,          Input int32,Standing for device handle
    '*Return:     1     Successful
    '*            <0    The May Error Code
    '*************************************************

    Declare Function USB5834_ReleaseDeviceAD Lib "USB5834_32" (ByVal hDevice As Integer) As Integer

#End Region

#Region "Function For Variable (USB5834_SaveParaAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Save Parameters Dialog
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           ADPara,          Input Data Structure of A/D Device
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_SaveParaAD Lib "USB5834_32" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

#End Region

#Region "Function For Variable (USB5834_LoadParaAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Load Parameters Dialog
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           ADPara,          Input Data Structure of A/D Device
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_LoadParaAD Lib "USB5834_32" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

#End Region

#Region "Internal Function For Variable (USB5834_ResetParaAD , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Reset Parameters in USB5834_PARA_AD Data Structure
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           ADPara,          Output Data Structure of A/D Device
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_ResetParaAD Lib "USB5834_32" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

#End Region

#Region "Function For Variable (USB5834_SetDeviceCNT , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Set Device CounterOut
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           ContrlMode,      Input uint32,Standing for Control mode 
    '*           CNTVal,          Input uint32,Standing for counter Value
    '*           ulChannel        Input uint32,Standing for counter channel
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************

    Declare Function USB5834_SetDeviceCNT Lib "USB5834_32" (ByVal hDevice As Integer, _
                                                            ByVal ContrlMode As UInteger, _
                                                            ByVal CNTVal As UInteger, _
                                                            ByVal ulChannel As UInteger) As Integer
#End Region

#Region "Function For Variable (USB5834_GetDeviceCNT , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Get Device CounterIn
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           pCNTVal,         Output uint32,Standing for counter Value
    '*           ulChannel        Input uint32,Standing for counter channel
    '*Return:     1     Successful
    '*            0     The May Error Code
    '*************************************************

    Declare Function USB5834_GetDeviceCNT Lib "USB5834_32" (ByVal hDevice As Integer, _
                                                            ByRef pCNTVal As UInteger, _
                                                             ByVal ulChannel As UInteger) As Integer

#End Region

#Region "Function For Variable (USB5834_GetDeviceDI , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Read status of DIO
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           bDISts,          Output byte[],Standing for status value buffer of ports
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_GetDeviceDI Lib "USB5834_32" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Integer

#End Region

#Region "Function For Variable (USB5834_SetDeviceDO , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Set status of DIO
    '*Parameters: hDeice,          Input int32,Standing for device handle
    '*           bDOSts,          Input byte[],Standing for status value buffer of ports
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_SetDeviceDO Lib "USB5834_32" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Integer

#End Region

#Region "Function For Variable (USB5834_GetDevVersion , Version  1.0 Version)"

    '*************************************************
    '*Comments:  Read the version information of the device
    '*Parameters: hDeice,                   Input int32,Standing for device handle
    '*           pulFmwVersion,         Output DWORD,Standing for Firmware Version Number
    '*           pulDriverVersion       Output DWORD,Standing for Driver Version Number
    '*Return:     1     Successful
    '*            <0     The May Error Code
    '*************************************************
    Declare Function USB5834_GetDevVersion Lib "USB5834_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Integer

#End Region

#Region "Function For Variable (USB5834_CreateSystemEvent and USB5834_ReleaseSystemEvent, Version Version 1.0)"
    '*************************************************
    '*Comments:  Create a system event object
    '*Parameters: void,          Input,Standing for the event object
    '*Return:     hEvent        >0          Successful
    '*            0             <0     The May Error Code
    '*************************************************
    Public Function USB5834_CreateSystemEvent(ByVal [void] As Object) As Long
        Return USB5834_CreateSystemEventNative()
    End Function
    Private Declare Function USB5834_CreateSystemEventNative Lib "USB5834_32" Alias "USB5834_CreateSystemEvent" () As Integer
    '*************************************************
    '*Comments:  Release the system event object
    '*Parameters: hEvent,          Input, Standing for the event object 
    '*Return:     True     Successful
    '*            Flase     The May Error Code
    '*************************************************
    Public Function USB5834_ReleaseSystemEvent(ByVal hEvent As Long) As Boolean
        Return USB5834_ReleaseSystemEventNative(CInt(hEvent))
    End Function
    Private Declare Function USB5834_ReleaseSystemEventNative Lib "USB5834_32" Alias "USB5834_ReleaseSystemEvent" (ByVal hEvent As Integer) As Boolean
#End Region

#End Region

End Module
End Namespace
