' Declares the managed bindings for a native data-acquisition library loaded from PCI8192_64. It
' holds integer code constants, two structures passed by reference, and Declare functions for
' device handles, analog input, analog output, register and port access, and event objects.
' Nothing here runs logic of its own, because every function is a P/Invoke call into the native
' library. The IntPtr returned by PCI8192_CreateDevice is the first argument of every device
' function. The IntPtr from PCI8192_CreateSystemEvent has the type that PCI8192_InitDeviceIntAD
' takes as hEvent.
Namespace Sys
''' <summary>
''' Module members are implicitly Shared, so callers inside namespace Sys can use these constants
''' and functions without qualifying them by the module name.
''' </summary>
Module PCI8192
    Public Const FIFO_IDT7202_LENGTH As Integer = 1024
    Public Const FIFO_IDT7203_LENGTH As Integer = 204
    Public Const FIFO_IDT7204_LENGTH As Integer = 4096
    Public Const FIFO_IDT7205_LENGTH As Integer = 8192
    Public Const FIFO_IDT7206_LENGTH As Integer = 16384
    Public Const FIFO_IDT7207_LENGTH As Integer = 32768

    ''' <summary>
    ''' Each group of codes below starts at zero and rises by one. All of them are Integer, so they
    ''' can be stored straight into the Integer fields of PCI8192_PARA_AD without conversion.
    ''' </summary>
    Public Const PCI8192_ADMODE_SEQUENCE As Integer = 0
    Public Const PCI8192_ADMODE_GROUP As Integer = 1

    Public Const PCI8192_INPUT_N10000_P10000mV As Integer = 0
    Public Const PCI8192_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8192_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8192_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8192_INPUT_0_P5000mV As Integer = 4

    Public Const PCI8192_GAINS_1MULT As Integer = 0
    Public Const PCI8192_GAINS_2MULT As Integer = 1
    Public Const PCI8192_GAINS_5MULT As Integer = 2
    Public Const PCI8192_GAINS_10MULT As Integer = 3

    Public Const PCI8192_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8192_TRIGMODE_POST As Integer = 1

    Public Const PCI8192_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8192_TRIGTYPE_PULSE As Integer = 1

    Public Const PCI8192_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8192_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8192_TRIGDIR_POSIT_NEGAT As Integer = 2

    Public Const PCI8192_CLOCKSRC_IN As Integer = 0
    Public Const PCI8192_CLOCKSRC_OUT As Integer = 1

    Public Const PCI8192_CLOCKOUT_DISABLE As Integer = 0
    Public Const PCI8192_CLOCKOUT_ENABLE As Integer = 1

    Public Const PCI8192_GNDMODE_SE As Integer = 0
    Public Const PCI8192_GNDMODE_DI As Integer = 1

    Public Const PCI8192_OUTPUT_0_P5000mV As Integer = 0
    Public Const PCI8192_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8192_OUTPUT_0_P10800mV As Integer = 2
    Public Const PCI8192_OUTPUT_N5000_P5000mV As Integer = 3
    Public Const PCI8192_OUTPUT_N10000_P10000mV As Integer = 4
    Public Const PCI8192_OUTPUT_N10800_P10800mV As Integer = 5

    ''' <summary>
    ''' VB structures default to sequential layout, and this one is passed ByRef as a pointer. The
    ''' native side therefore sees fourteen 4-byte fields, 56 bytes in all, in declaration order.
    ''' Reordering, inserting or widening a field would shift every later offset the library reads.
    ''' </summary>
    Public Structure PCI8192_PARA_AD
        Public ADMode As Integer
        Public FirstChannel As Integer
        Public LastChannel As Integer
        Public Frequency As Integer
        Public InputRange As Integer
        Public GroupInterval As Integer
        Public LoopsOfGroup As Integer
        Public Gains As Integer
        Public TriggerMode As Integer
        Public TriggerType As Integer
        Public TriggerDir As Integer
        Public ClockSource As Integer
        Public bClockOutput As Integer
        Public GroundingMode As Integer


    End Structure

    ''' <summary>
    ''' Three 4-byte fields, 12 bytes, filled in place through the ByRef argument of
    ''' PCI8192_GetDevStatusProAD. The declaration order must stay as it is for the same layout
    ''' reason as the parameter structure.
    ''' </summary>
    Public Structure PCI8192_STATUS_AD
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bOverflow As Integer
    End Structure


    '*****   Declare Function   *****
    '---------  设备操作
    Public Declare Function PCI8192_CreateDevice Lib "PCI8192_64" (ByVal DeviceLgcID As Integer) As IntPtr
    ''' <summary>
    ''' Each function from here on takes as hDevice the IntPtr returned by PCI8192_CreateDevice.
    ''' </summary>
    Public Declare Function PCI8192_GetDeviceCount Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' The two ByRef Integers are passed as pointers, so the library writes the logical and
    ''' physical IDs straight into the caller's variables.
    ''' </summary>
    Public Declare Function PCI8192_GetDeviceCurrentID Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI8192_ListDeviceDlg Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Boolean results of Declare functions are marshaled as the 4-byte Win32 BOOL, where any
    ''' nonzero value reads as True.
    ''' </summary>
    Public Declare Function PCI8192_ReleaseDevice Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean

    '---------  模拟量采集
    'prompt interface
    Public Declare Function PCI8192_InitDeviceProAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
    Public Declare Function PCI8192_StartDeviceProAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI8192_GetDevStatusProAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8192_STATUS_AD) As Boolean
    ''' <summary>
    ''' A UInteger array is blittable, so it is passed as a pointer to its first element and the
    ''' library writes samples into the caller's array in place. The array therefore needs at least
    ''' nReadSizeWords elements. nRetSizeWords receives the count actually delivered, and callers
    ''' should use it rather than the array length.
    ''' </summary>
    Public Declare Function PCI8192_ReadDeviceProAD_Npt Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function PCI8192_ReadDeviceProAD_Half Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function PCI8192_StopDeviceProAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI8192_ReleaseDeviceProAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    'interrupt interface
    Public Declare Function PCI8192_InitDeviceIntAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal nFifoHalfLength As UInteger, ByRef pADPara As PCI8192_PARA_AD) As Boolean
    Public Declare Function PCI8192_StartDeviceIntAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Same buffer contract as the read functions above. The array must hold nReadSizeWords
    ''' elements, and nRetSizeWords reports how many were filled.
    ''' </summary>
    Public Declare Function PCI8192_ReadDeviceIntAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function PCI8192_StopDeviceIntAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI8192_ReleaseDeviceIntAD Lib "PCI8192_64" (ByVal hDevice As IntPtr) As Boolean

    '---------  参数操作
    Public Declare Function PCI8192_SaveParaAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
    ''' <summary>
    ''' All three parameter functions take the structure ByRef, so the library can both read the
    ''' caller's copy and overwrite it.
    ''' </summary>
    Public Declare Function PCI8192_LoadParaAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
    Public Declare Function PCI8192_ResetParaAD Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean

    '---------  模拟量输出
    Public Declare Function PCI8192_WriteDeviceDA Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean

    '---------  寄存器/端口操作
    Public Declare Function PCI8192_GetDeviceBar Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByRef pbPCIBar As Long) As Boolean
    ''' <summary>
    ''' Long is 64-bit in VB.NET, so the linear address returned through PCI8192_GetDeviceBar's
    ''' ByRef Long can be passed back here unchanged. OffsetBytes is added as an unsigned byte
    ''' count.
    ''' </summary>
    Public Declare Function PCI8192_WriteRegisterByte Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8192_WriteRegisterWord Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
    Public Declare Function PCI8192_WriteRegisterULong Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
    Public Declare Function PCI8192_ReadRegisterByte Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As Byte
    Public Declare Function PCI8192_ReadRegisterWord Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As Short
    Public Declare Function PCI8192_ReadRegisterULong Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInteger) As UInteger
    ''' <summary>
    ''' The port functions mirror the register functions, but their write values are unsigned.
    ''' WritePortWord takes UShort, while ReadPortWord returns Short, so values above 32767 come
    ''' back negative unless reinterpreted.
    ''' </summary>
    Public Declare Function PCI8192_WritePortByte Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8192_WritePortWord Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI8192_WritePortULong Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Public Declare Function PCI8192_ReadPortByte Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger) As Byte
    Public Declare Function PCI8192_ReadPortWord Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger) As Short
    Public Declare Function PCI8192_ReadPortULong Lib "PCI8192_64" (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInteger) As UInteger

    '---------  Windows事件操作
    Public Declare Function PCI8192_CreateSystemEvent Lib "PCI8192_64" () As IntPtr
    ''' <summary>
    ''' Takes the IntPtr produced by PCI8192_CreateSystemEvent.
    ''' </summary>
    Public Declare Function PCI8192_ReleaseSystemEvent Lib "PCI8192_64" (ByVal hEvent As IntPtr) As Boolean

    '---------  其它
    Public Declare Function PCI8192_kbhit Lib "PCI8192_64" () As Integer


End Module
End Namespace
