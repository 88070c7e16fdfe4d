' Exposes the native PCI8025_32 library to .NET code. The two structures mirror the parameter and
' status blocks that the library takes by reference, the Declare functions bind its entry points,
' and the constants give the integer codes that go into the parameter fields. The IntPtr from
' PCI8025_CreateDevice matches the hDevice argument of most calls, and the IntPtr from
' PCI8025_CreateSystemEvent matches hDmaEvent in PCI8025_InitDeviceAD. The module keeps no state
' and checks no call order or argument range; each call goes straight to the library.
Namespace Sys
Module PCI8025
    ''' <summary>
    ''' Parameter block passed ByRef to PCI8025_InitDeviceAD, PCI8025_SaveParaAD and
    ''' PCI8025_LoadParaAD. A VB Structure is laid out sequentially by default, so these fields must
    ''' keep this order and stay 32-bit. Reordering or retyping one shifts every later field in the
    ''' native view.
    ''' </summary>
    Structure PCI8025_PARA_AD
        ''' <summary>
        ''' Each InputRange field takes a PCI8025_INPUT_ code from 0 to 3, one field per input.
        ''' </summary>
        Public InputRange0 As System.Int32
        Public InputRange1 As System.Int32
        Public InputRange2 As System.Int32
        Public InputRange3 As System.Int32
        ''' <summary>
        ''' Takes a PCI8025_SWITCH_LEN_ code. Each step halves the length, so code n means 64K /
        ''' 2^n; for example, code 3 gives 64K / 8 = 8K, and code 6 gives 1K.
        ''' </summary>
        Public SwitchLenCtrl As System.Int32
        ''' <summary>
        ''' ADMode takes a PCI8025_ADMODE_ code. Frequency is a plain integer of the same kind that
        ''' PCI8025_SetDevFrequencyAD accepts.
        ''' </summary>
        Public ADMode As System.Int32
        Public Frequency As System.Int32
        ''' <summary>
        ''' TriggerMode, TriggerSource, TriggerType and TriggerDir take the TRIGMODE_, TRIGSRC_,
        ''' TRIGTYPE_ and TRIGDIR_ codes. Under the software trigger mode, the following trigger
        ''' fields go unused.
        ''' </summary>
        Public TriggerMode As System.Int32
        Public TriggerSource As System.Int32
        Public TriggerType As System.Int32
        Public TriggerDir As System.Int32
        ''' <summary>
        ''' A flag held as Int32, with 0 meaning off. TrigLevelVolt is also a whole Int32, so it
        ''' cannot carry a fractional value.
        ''' </summary>
        Public bSetTrigLevel As System.Int32
        Public TrigLevelVolt As System.Int32
        ''' <summary>
        ''' ClockSource takes a CLOCKSRC_ code, and bClockOutput takes a CLOCKOUT_ code, whose
        ''' values 0 and 1 double as false and true.
        ''' </summary>
        Public ClockSource As System.Int32
        Public bClockOutput As System.Int32
    End Structure

    ''' <summary>
    ''' Status block filled through the ByRef argument of PCI8025_GetDevStatusAD, so its field order
    ''' and Int32 widths fix the native layout. Its first three flags share names with the three
    ''' Boolean switches of PCI8025_ClearDevStatusAD.
    ''' </summary>
    Structure PCI8025_STATUS_AD
        Public bRamSwitch As System.Int32
        Public bOverflow As System.Int32
        Public bTriggerFlag As System.Int32
        Public nTriggerPos As System.Int32
        Public bConverting As System.Int32
        Public nCurRamNum As System.Int32
    End Structure

    '########################################################################
    ' Common functions
    Declare Function PCI8025_CreateDevice Lib "PCI8025_32" (ByVal DeviceLgcID As Integer) As IntPtr
    ''' <summary>
    ''' Boolean results and arguments in these Declare statements marshal by default as a 4-byte
    ''' Win32 BOOL, so nonzero native values arrive as True.
    ''' </summary>
    Declare Function PCI8025_GetDeviceCount Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8025_ListDeviceDlg Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8025_ReleaseDevice Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Boolean
    '########################################################################
    ' AD functions
    Declare Function PCI8025_SetDevFrequencyAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As Boolean
    Declare Function PCI8025_SetDevTrigSrcAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal TriggerSource As Integer) As Boolean
    ''' <summary>
    ''' The status structure is passed ByRef, so the native side writes straight into the caller's
    ''' variable.
    ''' </summary>
    Declare Function PCI8025_GetDevStatusAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8025_STATUS_AD) As Boolean
    Declare Function PCI8025_GetDevTrigPosAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef nTriggerPos As Long) As Boolean
    Declare Function PCI8025_ClearDevStatusAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal bClrRamSwitch As Boolean, ByVal bClrOverflow As Boolean, ByVal bClrTrigFlag As Boolean) As Boolean
    Declare Function PCI8025_InitDeviceAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean
    Declare Function PCI8025_StartDeviceAD Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' ADBuffer is ByRef Short, so passing one element of a Short array hands the library that
    ''' element's address. The array should therefore have room for nReadSizeWords values past it,
    ''' with nReadOffsetWords counted in words, not bytes. nRetSizeWords comes back by reference,
    ''' and PCI8025_ReadDeviceDmaAD uses the same shape.
    ''' </summary>
    Declare Function PCI8025_ReadDeviceProAD Lib "PCI8025_32" Alias "PCI8025_ReadDeviceProAD" (ByVal hDevice As IntPtr, ByRef ADBuffer As Short, ByVal nReadOffsetWords As Integer, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nADChannel As Integer) As Boolean
    Declare Function PCI8025_ReadDeviceDmaAD Lib "PCI8025_32" Alias "PCI8025_ReadDeviceDmaAD" (ByVal hDevice As IntPtr, ByRef ADBuffer As Short, ByVal nReadOffsetWords As Integer, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nADChannel As Integer) As Boolean
    Declare Function PCI8025_StopDeviceAD Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8025_ReleaseDeviceAD Lib "PCI8025_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8025_SaveParaAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean
    Declare Function PCI8025_LoadParaAD Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8025_PARA_AD) As Boolean
    '########################################################################
    ' Pulse functions
    Declare Function PCI8025_InitDevicePulse0 Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal PulseDir As Integer) As Boolean
    ''' <summary>
    ''' Every ByRef argument after hDevice is an output that the call fills in.
    ''' </summary>
    Declare Function PCI8025_GetDevPulse0 Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef nStep As Integer, ByRef bOverflowT0 As Boolean, ByRef Time0 As Double, ByRef bOverflowT1 As Boolean, ByRef Time1 As Double) As Boolean
    Declare Function PCI8025_InitDevicePulse1 Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal PulseDir As Integer, ByVal TimeUs As Double) As Boolean
    Declare Function PCI8025_GetDevPulse1 Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef bComplete As Boolean, ByRef CurTimeUs As Double, ByRef CNTVal As UInteger) As Boolean
    '########################################################################
    ' DA output functions
    Declare Function PCI8025_WriteDeviceProDA Lib "PCI8025_32" Alias "PCI8025_WriteDeviceProDA" (ByVal hDevice As IntPtr, ByVal nDALsb As Short) As Boolean
    Declare Function PCI8025_TransVoltToLsbDA Lib "PCI8025_32" (ByVal fDAVlot As Single, ByVal OutputRange As Integer) As Short
    '########################################################################
    ' DI DO functions
    Declare Function PCI8025_GetDeviceDI Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal pDIPara As Byte()) As Boolean
    Declare Function PCI8025_SetDeviceDO Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal pDOPara As Byte()) As Boolean
    '########################################################################
    ' specially used functions
    Declare Function PCI8025_GetDeviceAddr Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As UInteger, ByRef PhysAddr As UInteger, ByVal RegisterID As Integer) As Boolean
    Declare Function PCI8025_WriteRegisterByte Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8025_WriteRegisterWord Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInt16) As Boolean
    Declare Function PCI8025_WriteRegisterULong Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8025_ReadRegisterByte Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8025_ReadRegisterWord Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UInt16
    Declare Function PCI8025_ReadRegisterULong Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UInteger
    ''' <summary>
    ''' These port calls address by nPort alone, with no base address or offset.
    ''' </summary>
    Declare Function PCI8025_WritePortByte Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8025_WritePortWord Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UInt16) As Boolean
    Declare Function PCI8025_WritePortULong Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8025_ReadPortByte Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As Byte
    Declare Function PCI8025_ReadPortWord Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UInt16
    Declare Function PCI8025_ReadPortULong Lib "PCI8025_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UInteger
    ' dma event functions
    Declare Function PCI8025_CreateSystemEvent Lib "PCI8025_32" () As IntPtr
    Declare Function PCI8025_ReleaseSystemEvent Lib "PCI8025_32" (ByVal hEvent As IntPtr) As Boolean
    '########################################################################
    ' Definitions for parameters
    ' Input range
    Public Const PCI8025_INPUT_N10000_P10000 = 0 ' -10V ~ +10V
    Public Const PCI8025_INPUT_N5000_P5000 = 1 ' -5V ~ +5V
    Public Const PCI8025_INPUT_N2500_P2500 = 2 ' -2.5V ~ +2.5V
    Public Const PCI8025_INPUT_N1250_P1250 = 3 ' -1.25V ~ +1.25V
    ' Switch length
    Public Const PCI8025_SWITCH_LEN_64K = 0 ' 64K
    Public Const PCI8025_SWITCH_LEN_32K = 1 ' 32K
    Public Const PCI8025_SWITCH_LEN_16K = 2 ' 16K
    Public Const PCI8025_SWITCH_LEN_8K = 3 ' 8K
    Public Const PCI8025_SWITCH_LEN_4K = 4 ' 4K
    Public Const PCI8025_SWITCH_LEN_2K = 5 ' 2K
    Public Const PCI8025_SWITCH_LEN_1K = 6 ' 1K
    ' AD mode
    Public Const PCI8025_ADMODE_SYNC = 0 ' synchronizing
    Public Const PCI8025_ADMODE_ASYN = 1 ' asynchronizing
    ' Trigger mode
    Public Const PCI8025_TRIGMODE_SOFT = 0 ' software trigger(not used for next parameters)
    Public Const PCI8025_TRIGMODE_POST = 1 ' post trigger
    ' Trigger source
    Public Const PCI8025_TRIGSRC_AI0 = 0 ' trigger inputs from AI0
    Public Const PCI8025_TRIGSRC_AI1 = 1 ' trigger inputs from AI1
    Public Const PCI8025_TRIGSRC_AI2 = 2 ' trigger inputs from AI2
    Public Const PCI8025_TRIGSRC_AI3 = 3 ' trigger inputs from AI3
    Public Const PCI8025_TRIGSRC_ATR = 4 ' trigger inputs from ATR
    ' Trigger type
    Public Const PCI8025_TRIGTYPE_EDGE = 0 ' edge trigger
    Public Const PCI8025_TRIGTYPE_PULSE = 1 ' pulse trigger
    ' Trigger direction
    Public Const PCI8025_TRIGDIR_NEGATIVE = 0 ' trigger on negative(low) pulse or edge
    Public Const PCI8025_TRIGDIR_POSITIVE = 1 ' trigger on positive(high) pulse or edge
    Public Const PCI8025_TRIGDIR_POSIT_NEGAT = 2 ' trigger both on positive and negative pulse or edge
    ' Clock Source
    Public Const PCI8025_CLOCKSRC_IN = 0 ' clock source is from the card
    Public Const PCI8025_CLOCKSRC_OUT = 1 ' clock source is from an external clock oscillator(until 50MHz)
    ' Clock output
    Public Const PCI8025_CLOCKOUT_DISABLE = 0 ' disable clock outputs 
    Public Const PCI8025_CLOCKOUT_ENABLE = 1 ' enable clock output
    ' Pulse direction
    Public Const PCI8025_PULSEDIR_NEGATIVE = 0
    Public Const PCI8025_PULSEDIR_POSITIVE = 1
    Public Const PCI8025_PULSEDIR_POSIT_NEGAT = 2
    '########################################################################
End Module
End Namespace
