' Declares the native interface to a data-acquisition card: record layouts for analog-input setup
' and status, numeric codes for their fields, and entry points for analog input, analog output,
' digital lines, register and port access, and system events. A caller gets a device handle from
' one of the two create functions and passes it as the first argument of every other device call;
' only the two event functions take no handle. Analog input runs either through the polled Pro
' calls or through the Int calls, which also take an event handle from CreateSystemEvent that is
' later given to ReleaseSystemEvent.
Namespace Sys
''' <summary>
''' Module members are promoted to the namespace, so code in Sys uses these constants and functions
''' without qualifying them.
''' </summary>
Module PCI8053
    '2010/07/07
    '******************************************************************************************
    Structure PCI8053_PARA_AD
        ''' <summary>
        ''' Structures default to sequential layout, so the field order here is the order the native
        ''' side reads. Passed ByRef, the record goes out as a pointer and any changes come back.
        ''' The sixteen channel slots are separate fields rather than an array, because an array
        ''' field would be a reference and not inline storage. They cannot be indexed in a loop, so
        ''' each must be set by name. Size: 4 + 16×8 + 12×4 = 180 bytes.
        ''' </summary>
        Dim ChannelCount As UInt32
        Dim ChannelArray0 As CHANNEL_ARRAY_AD
        Dim ChannelArray1 As CHANNEL_ARRAY_AD
        Dim ChannelArray2 As CHANNEL_ARRAY_AD
        Dim ChannelArray3 As CHANNEL_ARRAY_AD
        Dim ChannelArray4 As CHANNEL_ARRAY_AD
        Dim ChannelArray5 As CHANNEL_ARRAY_AD
        Dim ChannelArray6 As CHANNEL_ARRAY_AD
        Dim ChannelArray7 As CHANNEL_ARRAY_AD
        Dim ChannelArray8 As CHANNEL_ARRAY_AD
        Dim ChannelArray9 As CHANNEL_ARRAY_AD
        Dim ChannelArray10 As CHANNEL_ARRAY_AD
        Dim ChannelArray11 As CHANNEL_ARRAY_AD
        Dim ChannelArray12 As CHANNEL_ARRAY_AD
        Dim ChannelArray13 As CHANNEL_ARRAY_AD
        Dim ChannelArray14 As CHANNEL_ARRAY_AD
        Dim ChannelArray15 As CHANNEL_ARRAY_AD

        ''' <summary>
        ''' These fields take the numeric codes declared below. The codes are Integer constants, and
        ''' VB converts a constant expression to UInt32 implicitly when its value fits.
        ''' </summary>
        Dim ADMode As UInt32
        Dim Frequency As UInt32
        Dim GroupInterval As UInt32
        Dim LoopsOfGroup As UInt32
        Dim InputRange As UInt32

        Dim TriggerMode As UInt32
        Dim TriggerSource As UInt32
        Dim TriggerType As UInt32
        Dim TriggerDir As UInt32
        Dim ClockSource As UInt32

        ''' <summary>
        ''' bClockOutput is a 4-byte UInt32 rather than a Boolean and takes the CLOCKOUT codes 0 or
        ''' 1.
        ''' </summary>
        Dim bClockOutput As UInt32
        Dim GroundingMode As UInt32
    End Structure

    ''' <summary>
    ''' One channel slot is two UInt32 values, 8 bytes; ADGains takes a GAINS code.
    ''' </summary>
    Structure CHANNEL_ARRAY_AD
        Dim ADChannel As UInt32
        Dim ADGains As UInt32
    End Structure

    ''' <summary>
    ''' The flags are Integer, not Boolean, so the record is three 4-byte slots, 12 bytes, filled in
    ''' through the ByRef argument of GetDevStatusProAD.
    ''' </summary>
    Structure PCI8053_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure
    '******************************************************************************************
    Structure PCI8053_STATUS_DA
        ''' <summary>
        ''' This record has the same 12-byte shape as the input status record. GetDevStatusDA
        ''' returns its three flags through separate ByRef Boolean arguments instead of this record.
        ''' </summary>
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure
    '******************************************************************************************
    '//AD
    Public Const PCI8053_ADMODE_SEQUENCE = 0
    ''' <summary>
    ''' These are the values for the ADMode field.
    ''' </summary>
    Public Const PCI8053_ADMODE_GROUP = 1

    '//Input Range AD
    Public Const PCI8053_INPUT_N10000_P10000mV = 0 '//-10000mV~+10000mV
    ''' <summary>
    ''' These are the codes for the InputRange field. The first three give symmetric bipolar spans
    ''' and the last two start at 0mV. Example: code 1 gives ±5000mV, a 10000mV span.
    ''' </summary>
    Public Const PCI8053_INPUT_N5000_P5000mV = 1 '//-5000mV~+5000mV
    Public Const PCI8053_INPUT_N2500_P2500mV = 2 '//-2500mV~+2500mV
    Public Const PCI8053_INPUT_0_P10000mV = 3 '//0mV~+10000mV
    Public Const PCI8053_INPUT_0_P5000mV = 4 '//0mV~+5000mV

    '//Gains AD
    Public Const PCI8053_GAINS_1MULT = 0 'x1
    ''' <summary>
    ''' Each code is the power of two of its gain: code n gives 2^n, so code 3 gives 8.
    ''' </summary>
    Public Const PCI8053_GAINS_2MULT = 1 'x2
    Public Const PCI8053_GAINS_4MULT = 2 'x4
    Public Const PCI8053_GAINS_8MULT = 3 'x8

    '//Trigger Setting
    Public Const PCI8053_TRIGMODE_SOFT = 0
    ''' <summary>
    ''' The trigger codes map onto TriggerMode, TriggerSource, TriggerType and TriggerDir by name
    ''' prefix. Only direction has a third value, 2.
    ''' </summary>
    Public Const PCI8053_TRIGMODE_POST = 1
    Public Const PCI8053_TRIGSRC_ATR = 0
    Public Const PCI8053_TRIGSRC_DTR = 1
    Public Const PCI8053_TRIGTYPE_EDGE = 0
    Public Const PCI8053_TRIGTYPE_PULSE = 1
    Public Const PCI8053_TRIGDIR_NEGATIVE = 0
    Public Const PCI8053_TRIGDIR_POSITIVE = 1
    Public Const PCI8053_TRIGDIR_POSIT_NEGAT = 2

    '//Clock Setting
    Public Const PCI8053_CLOCKSRC_IN = 0
    ''' <summary>
    ''' Clock source codes go in ClockSource, and clock output codes go in bClockOutput.
    ''' </summary>
    Public Const PCI8053_CLOCKSRC_OUT = 1
    Public Const PCI8053_CLOCKOUT_DISABLE = 0
    Public Const PCI8053_CLOCKOUT_ENABLE = 1

    '//Grounding Mode AD
    Public Const PCI8053_GNDMODE_SE = 0
    ''' <summary>
    ''' These are the codes for GroundingMode.
    ''' </summary>
    Public Const PCI8053_GNDMODE_DI = 1

    ''' <summary>
    ''' These output range codes are for the OutputRange argument of InitDeviceProDA. Their order
    ''' differs from the input codes: 0 means 0~+5000mV here but -10000mV~+10000mV for input. The
    ''' two sets must not be swapped.
    ''' </summary>
    Public Const PCI8053_OUTPUT_0_P5000mV = 0 '//0~+5000mV
    Public Const PCI8053_OUTPUT_0_P10000mV = 1 '//0~+10000mV
    Public Const PCI8053_OUTPUT_N5000_P5000mV = 2 '//-5000~+5000mV
    Public Const PCI8053_OUTPUT_N10000_P10000mV = 3 '//-10000~+10000mV

    ''' <summary>
    ''' These are hexadecimal flag values. modeCreate and typeText sit in bits apart from the three
    ''' low access values, so either can be combined with one of those using Or.
    ''' </summary>
    Public Const PCI8053_modeRead = &H0
    Public Const PCI8053_modeWrite = &H1
    Public Const PCI8053_modeReadWrite = &H2
    Public Const PCI8053_modeCreate = &H1000
    Public Const PCI8053_typeText = &H4000

    'DllImport-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Declare Function PCI8053_CreateDevice Lib "PCI8053_32" Alias "PCI8053_CreateDevice" (ByVal DeviceLgcID As Integer) As IntPtr
    ''' <summary>
    ''' CreateDeviceEx takes a physical ID where CreateDevice takes a logical ID. GetDeviceCurrentID
    ''' reports both IDs for an open handle through its ByRef arguments.
    ''' </summary>
    Declare Function PCI8053_CreateDeviceEx Lib "PCI8053_32" Alias "PCI8053_CreateDeviceEx" (ByVal DevicePhysID As Integer) As IntPtr
    Declare Function PCI8053_GetDeviceCount Lib "PCI8053_32" Alias "PCI8053_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8053_GetDeviceCurrentID Lib "PCI8053_32" Alias "PCI8053_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8053_ListDeviceDlg Lib "PCI8053_32" Alias "PCI8053_ListDeviceDlg" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDevice Lib "PCI8053_32" Alias "PCI8053_ReleaseDevice" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' SetDevFrequencyAD returns a UInt32 rather than the Boolean that most of these calls return.
    ''' </summary>
    Declare Function PCI8053_SetDevFrequencyAD Lib "PCI8053_32" Alias "PCI8053_SetDevFrequencyAD" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As UInt32
    ''' <summary>
    ''' InitDeviceProAD takes the whole configuration record by reference.
    ''' </summary>
    Declare Function PCI8053_InitDeviceProAD Lib "PCI8053_32" Alias "PCI8053_InitDeviceProAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_StartDeviceProAD Lib "PCI8053_32" Alias "PCI8053_StartDeviceProAD" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The buffer is a UInt16 array passed ByVal, which hands the native side a pointer to its
    ''' elements. Only that pointer and nReadSizeWords cross over, so the array needs at least
    ''' nReadSizeWords elements. nRetSizeWords comes back through ByRef. Example: reading 1024 words
    ''' needs UInt16(1023) or larger.
    ''' </summary>
    Declare Function PCI8053_ReadDeviceProAD_Npt Lib "PCI8053_32" Alias "PCI8053_ReadDeviceProAD_Npt" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8053_GetDevStatusProAD Lib "PCI8053_32" Alias "PCI8053_GetDevStatusProAD" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8053_STATUS_AD) As Boolean
    Declare Function PCI8053_ReadDeviceProAD_Half Lib "PCI8053_32" Alias "PCI8053_ReadDeviceProAD_Half" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8053_StopDeviceProAD Lib "PCI8053_32" Alias "PCI8053_StopDeviceProAD" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceProAD Lib "PCI8053_32" Alias "PCI8053_ReleaseDeviceProAD" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The interrupt setup takes an event handle from CreateSystemEvent and a ReadSizeWords count,
    ''' as well as the configuration record.
    ''' </summary>
    Declare Function PCI8053_InitDeviceIntAD Lib "PCI8053_32" Alias "PCI8053_InitDeviceIntAD" (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal ReadSizeWords As UInt32, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_StartDeviceIntAD Lib "PCI8053_32" Alias "PCI8053_StartDeviceIntAD" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Unlike the Pro reads, this read returns a UInt32 rather than a Boolean.
    ''' </summary>
    Declare Function PCI8053_ReadDeviceIntAD Lib "PCI8053_32" Alias "PCI8053_ReadDeviceIntAD" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal ReadSizeWords As UInt32, ByRef nRetSizeWords As Integer) As UInt32
    Declare Function PCI8053_StopDeviceIntAD Lib "PCI8053_32" Alias "PCI8053_StopDeviceIntAD" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceIntAD Lib "PCI8053_32" Alias "PCI8053_ReleaseDeviceIntAD" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_SaveParaAD Lib "PCI8053_32" Alias "PCI8053_SaveParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    ''' <summary>
    ''' LoadParaAD and ResetParaAD take the record ByRef, so values the native side writes into it
    ''' come back in the caller's variable. SaveParaAD takes the same record the same way.
    ''' </summary>
    Declare Function PCI8053_LoadParaAD Lib "PCI8053_32" Alias "PCI8053_LoadParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_ResetParaAD Lib "PCI8053_32" Alias "PCI8053_ResetParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    ''' <summary>
    ''' The output frequency is given here and can also be set through SetDevFreqDA. OutputRange
    ''' takes one of the OUTPUT codes.
    ''' </summary>
    Declare Function PCI8053_InitDeviceProDA Lib "PCI8053_32" Alias "PCI8053_InitDeviceProDA" (ByVal hDevice As IntPtr, ByVal DAFrequence As UInt32, ByVal OutputRange As Integer) As Boolean
    Declare Function PCI8053_ClearFIFODA Lib "PCI8053_32" Alias "PCI8053_ClearFIFODA" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_SetDevFreqDA Lib "PCI8053_32" Alias "PCI8053_SetDevFreqDA" (ByVal hDevice As IntPtr, ByVal DAFrequence As UInt32) As Boolean
    Declare Function PCI8053_StartDeviceDA Lib "PCI8053_32" Alias "PCI8053_StartDeviceDA" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_GetDevStatusDA Lib "PCI8053_32" Alias "PCI8053_GetDevStatusDA" (ByVal hDevice As IntPtr, ByRef bNotEmpty As Boolean, ByRef bHalf As Boolean, ByRef bOverflow As Boolean) As Boolean

    ''' <summary>
    ''' Output samples go as UInt32 elements, unlike the UInt16 input buffers, and nWriteSizeWords
    ''' counts elements of this array.
    ''' </summary>
    Declare Function PCI8053_WriteDeviceDA Lib "PCI8053_32" Alias "PCI8053_WriteDeviceDA" (ByVal hDevice As IntPtr, ByVal DABuffer() As UInt32, ByVal nWriteSizeWords As UInt32) As Boolean

    Declare Function PCI8053_StopDeviceDA Lib "PCI8053_32" Alias "PCI8053_StopDeviceDA" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceDA Lib "PCI8053_32" Alias "PCI8053_ReleaseDeviceDA" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Digital lines pass as Byte arrays. Byte is blittable, so the array is pinned and its memory
    ''' is handed over directly. For GetDeviceDI and RetDeviceDO the native side writes into the
    ''' caller's array, so the array must be sized before the call.
    ''' </summary>
    Declare Function PCI8053_SetDeviceDO Lib "PCI8053_32" Alias "PCI8053_SetDeviceDO" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean

    Declare Function PCI8053_GetDeviceDI Lib "PCI8053_32" Alias "PCI8053_GetDeviceDI" (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Boolean

    Declare Function PCI8053_RetDeviceDO Lib "PCI8053_32" Alias "PCI8053_RetDeviceDO" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean



    '//另外還可使用PCI8053_Demo.c中的set_DO函數

    '下列函式供調試時使用，用來設置和取值。
    Declare Function PCI8053_GetDeviceBar Lib "PCI8053_32" Alias "PCI8053_GetDeviceBar" (ByVal hDevice As IntPtr, ByRef pulPCIBar As UInt32) As Integer
    ''' <summary>
    ''' Both version values come back through ByRef UInt32 arguments.
    ''' </summary>
    Declare Function PCI8053_GetDevVersion Lib "PCI8053_32" Alias "PCI8053_GetDevVersion" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean

    ''' <summary>
    ''' The register calls address a location by LinearAddr plus OffsetBytes, with the offset
    ''' counted in bytes. Each comes in Byte, UInt16 and UInt32 widths.
    ''' </summary>
    Declare Function PCI8053_WriteRegisterByte Lib "PCI8053_32" Alias "PCI8053_WriteRegisterByte" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Declare Function PCI8053_WriteRegisterWord Lib "PCI8053_32" Alias "PCI8053_WriteRegisterWord" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function PCI8053_WriteRegisterULong Lib "PCI8053_32" Alias "PCI8053_WriteRegisterULong" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    Declare Function PCI8053_ReadRegisterByte Lib "PCI8053_32" Alias "PCI8053_ReadRegisterByte" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte
    Declare Function PCI8053_ReadRegisterWord Lib "PCI8053_32" Alias "PCI8053_ReadRegisterWord" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    Declare Function PCI8053_ReadRegisterULong Lib "PCI8053_32" Alias "PCI8053_ReadRegisterULong" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32

    'Port Operation
    Declare Function PCI8053_WritePortByte Lib "PCI8053_32" Alias "PCI8053_WritePortByte" (ByVal hDevice As IntPtr, ByVal nPort As Long, ByVal Value As Byte) As Boolean
    Declare Function PCI8053_WritePortWord Lib "PCI8053_32" Alias "PCI8053_WritePortWord" (ByVal hDevice As IntPtr, ByVal nPort As Long, ByVal Value As Integer) As Boolean
    Declare Function PCI8053_WritePortULong Lib "PCI8053_32" Alias "PCI8053_WritePortULong" (ByVal hDevice As IntPtr, ByVal nPort As Long, ByVal Value As Long) As Boolean
    Declare Function PCI8053_ReadPortByte Lib "PCI8053_32" Alias "PCI8053_ReadPortByte" (ByVal hDevice As IntPtr, ByVal nPort As Long) As Byte
    Declare Function PCI8053_ReadPortWord Lib "PCI8053_32" Alias "PCI8053_ReadPortWord" (ByVal hDevice As IntPtr, ByVal nPort As Long) As Integer
    Declare Function PCI8053_ReadPortULong Lib "PCI8053_32" Alias "PCI8053_ReadPortULong" (ByVal hDevice As IntPtr, ByVal nPort As Long) As UInt32

    'Event Operation
    Declare Function PCI8053_CreateSystemEvent Lib "PCI8053_32" Alias "PCI8053_CreateSystemEvent" () As IntPtr
    ''' <summary>
    ''' ReleaseSystemEvent pairs with CreateSystemEvent and, like it, takes no device handle.
    ''' </summary>
    Declare Function PCI8053_ReleaseSystemEvent Lib "PCI8053_32" Alias "PCI8053_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
