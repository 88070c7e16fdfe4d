' Declares the native entry points of the PCI8053_64 library for Visual Basic callers, along with
' the structures and integer codes they exchange. The create functions return an IntPtr handle,
' and every other device call takes that handle as its first argument. The handle from
' PCI8053_CreateSystemEvent has the type that InitDeviceIntAD expects as hEvent. Analog input is
' configured by filling a PCI8053_PARA_AD with the codes below and passing it by reference. Sample
' data moves through arrays the caller allocates. No state is kept here; it all sits behind the
' handles inside the library.
Imports System
Imports System.Runtime.InteropServices

Namespace Sys
Module PCI8053_64

    ''' <summary>
    ''' One entry of the channel list: two 32-bit unsigned fields, 8 bytes in all. ADGains takes a
    ''' PCI8053_GAINS_* code.
    ''' </summary>
    Structure CHANNEL_ARRAY_AD
        Dim ADChannel As UInteger
        Dim ADGains As UInteger
    End Structure

    ''' <summary>
    ''' A Visual Basic Structure has sequential layout by default, so field order here is the native
    ''' layout. The size is 4 + 16 × 8 + 12 × 4 = 180 bytes. There are sixteen named channel fields
    ''' rather than an array because an array field would marshal as a reference instead of inline,
    ''' so these must not be reordered, removed or folded into an array.
    ''' </summary>
    Structure PCI8053_PARA_AD
        ''' <summary>
        ''' Only sixteen channel slots exist, ChannelArray0 through ChannelArray15, so a count above
        ''' 16 has no entries behind it.
        ''' </summary>
        Dim ChannelCount As UInteger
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
        ''' The fields from here on take the constant groups below: ADMODE, INPUT, TRIGMODE,
        ''' TRIGSRC, TRIGTYPE, TRIGDIR, CLOCKSRC, CLOCKOUT and GNDMODE, in field order.
        ''' </summary>
        Dim ADMode As UInteger
        Dim Frequency As UInteger
        Dim GroupInterval As UInteger
        Dim LoopsOfGroup As UInteger
        Dim InputRange As UInteger
        Dim TriggerMode As UInteger
        Dim TriggerSource As UInteger
        Dim TriggerType As UInteger
        Dim TriggerDir As UInteger
        Dim ClockSource As UInteger
        Dim bClockOutput As UInteger
        Dim GroundingMode As UInteger
    End Structure

    ''' <summary>
    ''' These constants have no As clause, so they are Integer. Assigning one to a UInteger field is
    ''' allowed because the value is a constant in range.
    ''' </summary>
    Public Const PCI8053_ADMODE_SEQUENCE = 0
    Public Const PCI8053_ADMODE_GROUP = 1
    Public Const PCI8053_INPUT_N10000_P10000mV = 0
    Public Const PCI8053_INPUT_N5000_P5000mV = 1
    Public Const PCI8053_INPUT_N2500_P2500mV = 2
    Public Const PCI8053_INPUT_0_P10000mV = 3
    Public Const PCI8053_INPUT_0_P5000mV = 4
    ''' <summary>
    ''' The gain codes are indices, not multipliers: 8× gain is stored as 3, not 8.
    ''' </summary>
    Public Const PCI8053_GAINS_1MULT = 0
    Public Const PCI8053_GAINS_2MULT = 1
    Public Const PCI8053_GAINS_4MULT = 2
    Public Const PCI8053_GAINS_8MULT = 3
    Public Const PCI8053_TRIGMODE_SOFT = 0
    Public Const PCI8053_TRIGMODE_POST = 1
    Public Const PCI8053_TRIGSRC_ATR = 0
    Public Const PCI8053_TRIGSRC_DTR = 1
    Public Const PCI8053_TRIGTYPE_EDGE = 0
    Public Const PCI8053_TRIGTYPE_PULSE = 1
    Public Const PCI8053_TRIGDIR_NEGATIVE = 0
    Public Const PCI8053_TRIGDIR_POSITIVE = 1
    Public Const PCI8053_TRIGDIR_POSIT_NEGAT = 2
    Public Const PCI8053_CLOCKSRC_IN = 0
    Public Const PCI8053_CLOCKSRC_OUT = 1
    Public Const PCI8053_CLOCKOUT_DISABLE = 0
    Public Const PCI8053_CLOCKOUT_ENABLE = 1
    Public Const PCI8053_GNDMODE_SE = 0
    Public Const PCI8053_GNDMODE_DI = 1

    ''' <summary>
    ''' Each flag is a 4-byte Integer, giving a 12-byte structure. Test for nonzero rather than
    ''' comparing against True.
    ''' </summary>
    Structure PCI8053_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure

    ''' <summary>
    ''' The output range codes are numbered differently from the input codes. For example, ±10000 mV
    ''' is 0 as an input range but 3 as an output range, so the two sets cannot be swapped.
    ''' </summary>
    Public Const PCI8053_OUTPUT_0_P5000mV = 0
    Public Const PCI8053_OUTPUT_0_P10000mV = 1
    Public Const PCI8053_OUTPUT_N5000_P5000mV = 2
    Public Const PCI8053_OUTPUT_N10000_P10000mV = 3
    ''' <summary>
    ''' Same 12-byte layout as PCI8053_STATUS_AD. PCI8053_GetDevStatusDA returns its three flags as
    ''' separate ByRef Booleans instead.
    ''' </summary>
    Structure PCI8053_STATUS_DA
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure

    'Constents of command line

    Public Const PCI8053_modeRead = &H0
    ''' <summary>
    ''' These are bit values. The create and text flags sit in separate bits from the read/write
    ''' codes, so they can be combined with Or; for example, modeWrite Or modeCreate gives
    ''' &amp;H1001.
    ''' </summary>
    Public Const PCI8053_modeWrite = &H1
    Public Const PCI8053_modeReadWrite = &H2
    Public Const PCI8053_modeCreate = &H1000
    Public Const PCI8053_typeText = &H4000

    ''' <summary>
    ''' Opens a device by logical ID. The Ex form below opens one by physical ID. Both return an
    ''' IntPtr, which matches the native pointer width.
    ''' </summary>
    Declare Function PCI8053_CreateDevice Lib "PCI8053_64" (ByVal DeviceLgcID As Integer) As IntPtr
    Declare Function PCI8053_CreateDeviceEx Lib "PCI8053_64" (ByVal DevicePhysID As Integer) As IntPtr
    Declare Function PCI8053_GetDeviceCount Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through the ByRef Integers. A Boolean return in a Declare marshals as a
    ''' 4-byte Win32 BOOL.
    ''' </summary>
    Declare Function PCI8053_GetDeviceCurrentID Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8053_ListDeviceDlg Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDevice Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Returns a UInteger rather than the Boolean used by most other calls here.
    ''' </summary>
    Declare Function PCI8053_SetDevFrequencyAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As UInteger
    ''' <summary>
    ''' The structure contains only UInteger fields, so it is blittable and passed ByRef as a
    ''' pointer. The library can therefore read, and may write, the caller's variable directly.
    ''' </summary>
    Declare Function PCI8053_InitDeviceProAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_StartDeviceProAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' A UInt16 array is blittable and passed as a pointer to its first element, so the native side
    ''' writes straight into the caller's array. The array should hold at least nReadSizeWords
    ''' elements. nRetSizeWords comes back by reference as a count separate from the requested size.
    ''' </summary>
    Declare Function PCI8053_ReadDeviceProAD_Npt Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                     ByVal ADBuffer As UInt16(), _
                                                     ByVal nReadSizeWords As Integer, _
                                                     ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8053_GetDevStatusProAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8053_STATUS_AD) As Boolean
    ''' <summary>
    ''' Same buffer contract as PCI8053_ReadDeviceProAD_Npt: a caller-sized UInt16 array plus a
    ''' returned word count.
    ''' </summary>
    Declare Function PCI8053_ReadDeviceProAD_Half Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                     ByVal ADBuffer As UInt16(), _
                                                     ByVal nReadSizeWords As Integer, _
                                                     ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8053_StopDeviceProAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceProAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' hEvent takes the handle from PCI8053_CreateSystemEvent. The parameter block is passed by
    ''' reference, just as in the program-controlled init.
    ''' </summary>
    Declare Function PCI8053_InitDeviceIntAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal ReadSizeWords As UInteger, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_StartDeviceIntAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Unlike the other read calls, this returns a UInteger. The requested size is unsigned while
    ''' the returned count is a signed Integer.
    ''' </summary>
    Declare Function PCI8053_ReadDeviceIntAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                     ByVal ADBuffer As UInt16(), _
                                                     ByVal ReadSizeWords As UInteger, _
                                                     ByRef nRetSizeWords As Integer) As UInteger

    Declare Function PCI8053_StopDeviceIntAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceIntAD Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Saving, loading and resetting all work on a caller-owned PCI8053_PARA_AD passed by
    ''' reference, so any values the library writes land in the caller's variable.
    ''' </summary>
    Declare Function PCI8053_SaveParaAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_LoadParaAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean
    Declare Function PCI8053_ResetParaAD Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8053_PARA_AD) As Boolean

    ''' <summary>
    ''' OutputRange takes a PCI8053_OUTPUT_* code, not a PCI8053_INPUT_* code.
    ''' </summary>
    Declare Function PCI8053_InitDeviceProDA Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal DAFrequence As UInteger, ByVal OutputRange As Integer) As Boolean
    Declare Function PCI8053_ClearFIFODA Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_SetDevFreqDA Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal DAFrequence As UInteger) As Boolean
    Declare Function PCI8053_StartDeviceDA Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Each ByRef Boolean marshals as a 4-byte BOOL, matching the Integer flags used in the status
    ''' structures.
    ''' </summary>
    Declare Function PCI8053_GetDevStatusDA Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                     ByRef bNotEmpty As Boolean, _
                                                     ByRef bHalf As Boolean, _
                                                     ByRef bOverflow As Boolean) As Boolean

    ''' <summary>
    ''' DA samples are 32-bit UInteger elements, unlike the 16-bit AD buffers. The array should hold
    ''' at least nWriteSizeWords elements.
    ''' </summary>
    Declare Function PCI8053_WriteDeviceDA Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal DABuffer As UInteger(), ByVal nWriteSizeWords As UInteger) As Boolean
    Declare Function PCI8053_StopDeviceDA Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8053_ReleaseDeviceDA Lib "PCI8053_64" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The Byte arrays are passed as pointers with no length argument, so the caller must size them
    ''' for however many lines the library reads or writes.
    ''' </summary>
    Declare Function PCI8053_SetDeviceDO Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Boolean
    Declare Function PCI8053_GetDeviceDI Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal bDISts As Byte()) As Boolean

    Declare Function PCI8053_RetDeviceDO Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Boolean

    ''' <summary>
    ''' The UInteger array is passed as a pointer for the library to fill with values. The Integer
    ''' return is separate from that array.
    ''' </summary>
    Declare Function PCI8053_GetDeviceBar Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByVal pulPCIBar As UInteger()) As Integer

    Declare Function PCI8053_GetDevVersion Lib "PCI8053_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    ''' <summary>
    ''' A register is addressed by a 32-bit LinearAddr plus a byte offset. Byte, Word and ULong
    ''' differ only in the width of Value: 8, 16 or 32 bits.
    ''' </summary>
    Declare Function PCI8053_WriteRegisterByte Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger, _
                                                               ByVal Value As Byte) As Boolean

    Declare Function PCI8053_WriteRegisterWord Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger, _
                                                               ByVal Value As UInt16) As Boolean

    Declare Function PCI8053_WriteRegisterULong Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger, _
                                                               ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' The read counterparts take the same address pair and return the value at the width named in
    ''' the function.
    ''' </summary>
    Declare Function PCI8053_ReadRegisterByte Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger) As Byte

    Declare Function PCI8053_ReadRegisterWord Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger) As UInt16

    Declare Function PCI8053_ReadRegisterULong Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal LinearAddr As UInteger, _
                                                               ByVal OffsetBytes As UInteger) As UInteger

    ''' <summary>
    ''' Long is 64-bit in Visual Basic, so nPort is passed as a 64-bit value. In the Word and ULong
    ''' variants, Value is passed as a 32-bit Integer and a 64-bit Long respectively.
    ''' </summary>
    Declare Function PCI8053_WritePortByte Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long, _
                                                               ByVal Value As Byte) As Boolean

    Declare Function PCI8053_WritePortWord Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long, _
                                                               ByVal Value As Integer) As Boolean

    Declare Function PCI8053_WritePortULong Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long, _
                                                               ByVal Value As Long) As Boolean

    Declare Function PCI8053_ReadPortByte Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long) As Byte

    Declare Function PCI8053_ReadPortWord Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long) As Integer

    Declare Function PCI8053_ReadPortULong Lib "PCI8053_64" (ByVal hDevice As IntPtr, _
                                                               ByVal nPort As Long) As UInteger

    ''' <summary>
    ''' Creates the event handle passed as hEvent to PCI8053_InitDeviceIntAD.
    ''' PCI8053_ReleaseSystemEvent takes that same handle back.
    ''' </summary>
    Declare Function PCI8053_CreateSystemEvent Lib "PCI8053_64" () As IntPtr
    Declare Function PCI8053_ReleaseSystemEvent Lib "PCI8053_64" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
