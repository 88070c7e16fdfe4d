' Declares the integer codes, parameter structures and Declare entry points that .NET code uses to
' call the native PCI8195_64 library: device creation and release, two acquisition families (ProAD
' and IntAD, the latter also taking an event handle), analog output, counters, raw register and
' port access, and system events. Every entry point except PCI8195_CreateDevice and the two event
' functions takes the handle returned by PCI8195_CreateDevice as its first argument. Acquisition
' settings travel in a PCI8195_PARA_AD passed by reference, and status flags come back in a
' PCI8195_STATUS_AD. Nothing here calls these functions or enforces an order between them. Option
' Strict Off lets callers pass Integer values to the UInt32 and Short parameters through implicit
' conversions, which are overflow-checked at run time.
Option Strict Off
Option Explicit On
Namespace Sys  
'※↑は名前空間(名称が重複する場合の対策)
Module PCI8195
    ''' <summary>
    ''' Every constant group restarts at 0 and all are plain Integers, so the compiler cannot catch
    ''' a code from one group placed in a field meant for another.
    ''' </summary>
    Public Const PCI8195_ADMODE_SEQUENCE As Integer = 0
    Public Const PCI8195_ADMODE_GROUP As Integer = 1
    ''' <summary>
    ''' Range codes are indexes 0 to 4, not voltages; ±5000 mV is passed as 1.
    ''' </summary>
    Public Const PCI8195_INPUT_N10000_P10000mV As Integer = 0
    Public Const PCI8195_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8195_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8195_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8195_INPUT_0_P5000mV As Integer = 4
    ''' <summary>
    ''' Gain codes are indexes, not multipliers: a tenfold gain is passed as 3, and passing 10 would
    ''' send an undefined code.
    ''' </summary>
    Public Const PCI8195_GAINS_1MULT As Integer = 0
    Public Const PCI8195_GAINS_2MULT As Integer = 1
    Public Const PCI8195_GAINS_5MULT As Integer = 2
    Public Const PCI8195_GAINS_10MULT As Integer = 3
    ''' <summary>
    ''' These trigger codes fill TriggerMode, TriggerType and TriggerDir. Each field has its own
    ''' group, and the value 0 appears in all three.
    ''' </summary>
    Public Const PCI8195_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8195_TRIGMODE_POST As Integer = 1
    Public Const PCI8195_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8195_TRIGTYPE_PULSE As Integer = 1
    Public Const PCI8195_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8195_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8195_TRIGDIR_POSIT_NEGAT As Integer = 2
    Public Const PCI8195_CLOCKSRC_IN As Integer = 0
    Public Const PCI8195_CLOCKSRC_OUT As Integer = 1
    Public Const PCI8195_CLOCKOUT_DISABLE As Integer = 0
    Public Const PCI8195_CLOCKOUT_ENABLE As Integer = 1
    Public Const PCI8195_GNDMODE_SE As Integer = 0
    Public Const PCI8195_GNDMODE_DI As Integer = 1
    ''' <summary>
    ''' The order here differs from the input ranges: ±10000 mV is 0 for input but 4 for output.
    ''' </summary>
    Public Const PCI8195_OUTPUT_0_P5000mV As Integer = 0
    Public Const PCI8195_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8195_OUTPUT_0_P10800mV As Integer = 2
    Public Const PCI8195_OUTPUT_N5000_P5000mV As Integer = 3
    Public Const PCI8195_OUTPUT_N10000_P10000mV As Integer = 4
    Public Const PCI8195_OUTPUT_N10800_P10800mV As Integer = 5
    ''' <summary>
    ''' The numeric suffix of each gate-mode name equals its value.
    ''' </summary>
    Public Const PCI8195_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const PCI8195_GATEMODE_RISING_1 As Integer = 1
    Public Const PCI8195_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PCI8195_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PCI8195_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PCI8195_GATEMODE_RISING_5 As Integer = 5
    ''' <summary>
    ''' 创建设备
    ''' </summary>
    ''' <param name="DeviceID">显示设备顺序</param>
    ''' <returns>返回设备句柄值</returns>
    Public Declare Function PCI8195_CreateDevice Lib "PCI8195_64" _
    (ByVal DeviceID As Integer) As System.IntPtr
    ''' <summary>
    ''' This function already needs a handle, so a device has to be created before the count can be
    ''' queried.
    ''' </summary>
    Public Declare Function PCI8195_GetDeviceCount Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs come back through pointers, so the caller passes two Integer variables to receive
    ''' them.
    ''' </summary>
    Public Declare Function PCI8195_GetDeviceCurrentID Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByRef DeviceLgcID As Integer, _
    ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI8195_ListDeviceDlg Lib "PCI8195_64" _
    (ByVal hDevice As System.IntPtr) As Boolean
    Public Declare Function PCI8195_ReleaseDevice Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    '通道定义 
    Public Structure PCI8195_PARA_AD '模拟量采集参数
        ''' <summary>
        ''' Dim inside a Structure makes a field public. Fields lie in declaration order, giving 14
        ''' consecutive 4-byte integers, and the native side reads them by position, so reordering
        ''' or inserting fields shifts every value after that point.
        ''' </summary>
        Dim ADMode As Integer '采集模式，可以为：PCI8195_ADMODE_SEQUENCE-顺序采集，PCI8195_ADMODE_GROUP-成组采集 
        Dim FirstChannel As Integer '成组采集时为起始通道号：0～31,顺序采集时为是通道数 
        Dim LastChannel As Integer '成组采集时为结束通道号，顺序采集时不用 
        Dim Frequency As Integer    '数据通道的采样频率 
        Dim InputRange As Integer '定义模拟量的范围：PCI8195_INPUT_N10000_P10000mV，PCI8195_INPUT_N5000_P5000mV ，PCI8195_INPUT_0_P10000mV 
        Dim GroupInterval As Integer '成组采集的间隔时间 
        Dim LoopsOfGroup As Integer '采样次数，也就是组数
        Dim Gains As Integer    '模拟量信号的增益 
        Dim TriggerMode As Integer '触发方式：PCI8195_TRIGMODE_SOFT，PCI8195_TRIGMODE_POST 
        Dim TriggerType As Integer '触发类型：PCI8195_TRIGTYPE_EDGE，PCI8195_TRIGTYPE_PULSE 
        Dim TriggerDir As Integer '触发方向：PCI8195_TRIGDIR_NEGATIVE，PCI8195_TRIGDIR_POSITIVE，PCI8195_TRIGDIR_POSIT_NEGAT
        Dim ClockSource As Integer  '采样时钟源：PCI8195_CLOCKSRC_IN，PCI8195_CLOCKSRC_OUT 
        Dim bClockOutput As Integer '采样时钟输出：PCI8195_CLOCKOUT_DISABLE，PCI8195_CLOCKOUT_ENABLE
        Dim GroundingMode As Integer '地的连接方式：PCI8195_GNDMODE_SE，PCI8195_GNDMODE_DI 
    End Structure
    ''' <summary>
    ''' ByRef hands the native side a pointer to the caller's structure, so it must be filled in
    ''' before the call, and any values the library writes back are visible afterwards.
    ''' </summary>
    Public Declare Function PCI8195_InitDeviceProAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByRef ADPara As PCI8195_PARA_AD) As Boolean
    Public Declare Function PCI8195_StartDeviceProAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The flags are Integers, not Booleans. Test them with &lt;&gt; 0: in VB, True is -1, so
    ''' comparing a flag holding 1 against True fails.
    ''' </summary>
    Public Structure PCI8195_STATUS_AD '采集的状态和半满、满和溢出状态 
        Dim bNotEmpty As Integer '有数据，也就是不为空的状态 
        Dim bHalf As Integer '半满的状态 
        Dim bOverflow As Integer '溢出的状态 
    End Structure

    ''' <summary>
    ''' The status is written into the caller's PCI8195_STATUS_AD through the ByRef pointer.
    ''' </summary>
    Public Declare Function PCI8195_GetDevStatusProAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByRef ADStatus As PCI8195_STATUS_AD) As Boolean

    ''' <summary>
    ''' The UInt16 array is passed as a pointer to its first element and filled in place. It must
    ''' already hold at least nReadSizeWords elements, and the count actually read returns through
    ''' nRetSizeWords.
    ''' </summary>
    Public Declare Function PCI8195_ReadDeviceProAD_Npt Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByVal ADBuffer() As UInt16, _
   ByVal nReadSizeWords As Integer, _
   ByRef nRetSizeWords As Integer) As Boolean

    ''' <summary>
    ''' The layout matches the _Npt read, but both sizes are UInt32. An Integer argument converts
    ''' implicitly, and a negative value raises an overflow at run time.
    ''' </summary>
    Public Declare Function PCI8195_ReadDeviceProAD_Half Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
   ByVal ADBuffer() As UInt16, _
   ByVal nReadSizeWords As UInt32, _
   ByRef nRetSizeWords As UInt32) As Boolean

    Public Declare Function PCI8195_StopDeviceProAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8195_ReleaseDeviceProAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The only declarations in this module that produce or release an event handle are
    ''' PCI8195_CreateSystemEvent and PCI8195_ReleaseSystemEvent.
    ''' </summary>
    Public Declare Function PCI8195_InitDeviceIntAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
   ByVal hEvent As IntPtr, _
   ByVal nFifoHalfLength As UInt32, _
   ByRef pADPara As PCI8195_PARA_AD) As Boolean

    Public Declare Function PCI8195_StartDeviceIntAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The buffer rules are the same as for PCI8195_ReadDeviceProAD_Npt: the array must be
    ''' preallocated to at least nReadSizeWords elements.
    ''' </summary>
    Public Declare Function PCI8195_ReadDeviceIntAD Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pADBuffer() As UInt16, _
   ByVal nReadSizeWords As Integer, _
   ByRef nRetSizeWords As Integer) As Boolean

    Public Declare Function PCI8195_StopDeviceIntAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8195_ReleaseDeviceIntAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr) As Boolean

    '测试用函数， 
    Public Declare Function PCI8195_SaveParaAD Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByRef pADPara As PCI8195_PARA_AD) As Boolean

    ''' <summary>
    ''' Save, Load and Reset all take the same structure by reference, so Load and Reset can
    ''' overwrite the caller's copy.
    ''' </summary>
    Public Declare Function PCI8195_LoadParaAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByRef pADPara As PCI8195_PARA_AD) As Boolean

    Public Declare Function PCI8195_ResetParaAD Lib "PCI8195_64" _
    (ByVal hDevice As IntPtr, _
    ByRef pADPara As PCI8195_PARA_AD) As Boolean


    ''' <summary>
    ''' nDAData is a 16-bit signed Short. An Integer above 32767 or below -32768 overflows during
    ''' the implicit conversion, before the call is made.
    ''' </summary>
    Public Declare Function PCI8195_WriteDeviceDA Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal OutputRange As Integer, _
   ByVal nDAData As Short, _
   ByVal nDAChannel As Integer) As Boolean

    ''' <summary>
    ''' All three arguments are UInt32 and passed by value.
    ''' </summary>
    Public Declare Function PCI8195_SetDeviceCNT Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
    ByVal ContrlMode As UInt32, _
    ByVal CNTVal As UInt32, _
    ByVal ulChannel As UInt32) As Boolean

    ''' <summary>
    ''' The counter value returns through the pCNTVal pointer, while the channel goes in by value.
    ''' </summary>
    Public Declare Function PCI8195_GetDeviceCNT Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
    ByRef pCNTVal As UInt32, _
    ByVal ulChannel As UInt32) As Boolean

    ''' <summary>
    ''' The caller must allocate the IntPtr array; the native side writes into it through a pointer
    ''' to its first element.
    ''' </summary>
    Public Declare Function PCI8195_GetDeviceBar Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPCIBar() As IntPtr) As Boolean

    ''' <summary>
    ''' pbLinearAddr is passed by value, so the native side receives the base address itself. The
    ''' port functions below pass pbPort the same way.
    ''' </summary>
    Public Declare Function PCI8195_WriteRegisterByte Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetByte As UInt32, _
   ByVal Value As Integer) As Boolean

    Public Declare Function PCI8195_WriteRegisterWord Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetBytes As UInt32, _
   ByVal Value As UInt32) As Boolean

    Public Declare Function PCI8195_WriteRegisterULong Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetBytes As UInt32, _
   ByVal Value As UInt32) As Boolean

    ''' <summary>
    ''' The read functions return the value itself, with no Boolean success flag. Widths differ:
    ''' Byte here, Integer for Word and ULong.
    ''' </summary>
    Public Declare Function PCI8195_ReadRegisterByte Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetByte As UInt32) As Byte

    Public Declare Function PCI8195_ReadRegisterWord Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetByte As UInt32) As Integer

    Public Declare Function PCI8195_ReadRegisterULong Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbLinearAddr As IntPtr, _
   ByVal OffsetBytes As UInt32) As Integer


    ''' <summary>
    ''' The port functions mirror the register ones, but the type of Value varies by width: Byte,
    ''' then Integer, then UInt32.
    ''' </summary>
    Public Declare Function PCI8195_WritePortByte Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32, _
   ByVal Value As Byte) As Boolean

    Public Declare Function PCI8195_WritePortWord Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32, _
   ByVal Value As Integer) As Boolean

    Public Declare Function PCI8195_WritePortULong Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32, _
   ByVal Value As UInt32) As Boolean

    Public Declare Function PCI8195_ReadPortByte Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32) As Byte

    Public Declare Function PCI8195_ReadPortWord Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32) As Integer

    Public Declare Function PCI8195_ReadPortULong Lib "PCI8195_64" _
   (ByVal hDevice As IntPtr, _
   ByVal pbPort As IntPtr, _
   ByVal OffsetBytes As UInt32) As UInt32


    ''' <summary>
    ''' The returned handle should be released with PCI8195_ReleaseSystemEvent once it is no longer
    ''' used.
    ''' </summary>
    Public Declare Function PCI8195_CreateSystemEvent Lib "PCI8195_64" _
   () As System.IntPtr

    Public Declare Function PCI8195_ReleaseSystemEvent Lib "PCI8195_64" _
   (ByVal hEvent As IntPtr) As Boolean


End Module
End Namespace
