' Binds the program to the native PCI8193_64 library for a PCI data-acquisition card: Integer code
' constants, two structures passed by reference, and a Declare for each exported function. A
' caller gets an IntPtr device handle from PCI8193_CreateDevice, passes it as the first argument
' of the device functions, and finally gives it to PCI8193_ReleaseDevice. Analog input has two
' call families, Pro and Int, each with its own Init, Start, Read, Stop and Release entries. Both
' families are configured through a PCI8193_PARA_AD. No logic runs here: all behaviour lives in
' the native library, which is loaded by name when the first call is made.
Imports System.Runtime.InteropServices
Namespace Sys
''' <summary>
''' As a Module, its constants, structures and functions are shared and can be used without
''' qualification inside namespace Sys.
''' </summary>
Module PCI8193
#Region "======================Constansts======================"
    '*******************************************************
    '*			    PCI8193 函数库常数定义头文件		   	   *
    '*******************************************************

    Public Const PCI8193_ADMODE_SEQUENCE As Integer = 0
    ''' <summary>
    ''' These constants are plain Integer codes with no enum type, so nothing stops a code from one
    ''' group being put into a field meant for another. Each group lines up by name with a
    ''' PCI8193_PARA_AD field or a function parameter.
    ''' </summary>
    Public Const PCI8193_ADMODE_GROUP As Integer = 1

    ''' <summary>
    ''' The InputRange codes run from 0 to 4. By the millivolt bounds in their names, codes 0 to 2
    ''' are bipolar and codes 3 and 4 are unipolar.
    ''' </summary>
    Public Const PCI8193_INPUT_N10000_P10000mV As Integer = 0
    Public Const PCI8193_INPUT_N5000_P5000mV As Integer = 1
    Public Const PCI8193_INPUT_N2500_P2500mV As Integer = 2
    Public Const PCI8193_INPUT_0_P10000mV As Integer = 3
    Public Const PCI8193_INPUT_0_P5000mV As Integer = 4

    ''' <summary>
    ''' Gains holds a code from 0 to 3, not the multiplier itself. For example, ten-times gain is
    ''' code 3, so writing 10 into Gains passes a value outside the listed set.
    ''' </summary>
    Public Const PCI8193_GAINS_1MULT As Integer = 0
    Public Const PCI8193_GAINS_2MULT As Integer = 1
    Public Const PCI8193_GAINS_5MULT As Integer = 2
    Public Const PCI8193_GAINS_10MULT As Integer = 3

    ''' <summary>
    ''' The trigger codes feed TriggerMode, TriggerType and TriggerDir. TRIGDIR has three codes, and
    ''' code 2 names both directions.
    ''' </summary>
    Public Const PCI8193_TRIGMODE_SOFT As Integer = 0
    Public Const PCI8193_TRIGMODE_POST As Integer = 1

    Public Const PCI8193_TRIGTYPE_EDGE As Integer = 0
    Public Const PCI8193_TRIGTYPE_PULSE As Integer = 1

    Public Const PCI8193_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8193_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8193_TRIGDIR_POSIT_NEGAT As Integer = 2

    ''' <summary>
    ''' The clock codes feed ClockSource and bClockOutput.
    ''' </summary>
    Public Const PCI8193_CLOCKSRC_IN As Integer = 0
    Public Const PCI8193_CLOCKSRC_OUT As Integer = 1

    Public Const PCI8193_CLOCKOUT_DISABLE As Integer = 0
    Public Const PCI8193_CLOCKOUT_ENABLE As Integer = 1

    'For Ch8195 only
    Public Const PCI8193_GNDMODE_SE As Integer = 0
    ''' <summary>
    ''' This feeds the GroundingMode field, which is also marked as for Ch8195 only.
    ''' </summary>
    Public Const PCI8193_GNDMODE_DI As Integer = 1

    ''' <summary>
    ''' The OutputRange argument of PCI8193_WriteDeviceDA takes these codes. They are numbered
    ''' differently from the input ranges: output code 0 is 0 to 5000 mV, but input code 0 is ±10000
    ''' mV, so the two sets can't be swapped.
    ''' </summary>
    Public Const PCI8193_OUTPUT_0_P5000mV As Integer = 0
    Public Const PCI8193_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8193_OUTPUT_0_P10800mV As Integer = 2
    Public Const PCI8193_OUTPUT_N5000_P5000mV As Integer = 3
    Public Const PCI8193_OUTPUT_N10000_P10000mV As Integer = 4
    Public Const PCI8193_OUTPUT_N10800_P10800mV As Integer = 5

    ''' <summary>
    ''' The native side writes three 4-byte fields, in declared order, through the pointer that
    ''' ByRef passes in PCI8193_GetDevStatusProAD.
    ''' </summary>
    Public Structure PCI8193_STATUS_AD
        Public bNotEmpty As Integer
        Public bHalf As Integer
        Public bOverflow As Integer
    End Structure

    ''' <summary>
    ''' VB structures are laid out sequentially by default, so the field order and the Integer
    ''' widths form the binary layout the native functions read. Adding, removing or reordering a
    ''' field shifts every later offset. The structure goes ByRef to both Init calls and to Save,
    ''' Load and Reset.
    ''' </summary>
    Public Structure PCI8193_PARA_AD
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
        Public ClockSource As Integer
        Public bClockOutput As Integer
        'For Ch8195 only
        Public GroundingMode As Integer
    End Structure

#End Region
#Region "======================Api functions======================"
    '查找、默认初始化函数
    Declare Function PCI8193_CreateDevice Lib "PCI8193_64" (ByVal DeviceLgcID As Integer) As IntPtr
    Declare Function PCI8193_GetDeviceCount Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Integer 'Return How Many PCI8193 were found
    ''' <summary>
    ''' Both IDs come back through ByRef into the caller's variables.
    ''' </summary>
    Declare Function PCI8193_GetDeviceCurrentID Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8193_ListDeviceDlg Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8193_ReleaseDevice Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean

    '模拟量输入相关函数，Pro模式
    Declare Function PCI8193_InitDeviceProAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean
    Declare Function PCI8193_StartDeviceProAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8193_GetDevStatusProAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8193_STATUS_AD) As Boolean
    ''' <summary>
    ''' An array passed ByVal to a Declare is marshaled as a pointer to its first element, so the
    ''' library gets no length. ADBuffer must hold at least nReadSizeWords elements, and
    ''' nRetSizeWords comes back ByRef.
    ''' </summary>
    Declare Function PCI8193_ReadDeviceProAD_Npt Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8193_ReadDeviceProAD_Half Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8193_StopDeviceProAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8193_ReleaseDeviceProAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean

    '模拟量输入相关函数，中断模式
    Declare Function PCI8193_InitDeviceIntAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal nFifoHalfLength As UInteger, ByRef pADPara As PCI8193_PARA_AD) As Boolean
    Declare Function PCI8193_StartDeviceIntAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean 'Start Device After all Hardware set
    ''' <summary>
    ''' The same buffer rule as the Pro reads applies: pADBuffer must hold nReadSizeWords elements.
    ''' </summary>
    Declare Function PCI8193_ReadDeviceIntAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8193_StopDeviceIntAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8193_ReleaseDeviceIntAD Lib "PCI8193_64" (ByVal hDevice As IntPtr) As Boolean

    '模拟量相关操作函数
    Declare Function PCI8193_SaveParaAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean
    Declare Function PCI8193_LoadParaAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean
    Declare Function PCI8193_ResetParaAD Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean

    '模拟量输出与开关量
    Declare Function PCI8193_WriteDeviceDA Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' The byte arrays are passed as pointers with no length, so the caller must size them.
    ''' </summary>
    Declare Function PCI8193_SetDeviceDO Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
    Declare Function PCI8193_GetDeviceDI Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Boolean

    ''' <summary>
    ''' The caller's Integer array is passed as a pointer and filled in place.
    ''' </summary>
    Declare Function PCI8193_GetDeviceBar Lib "PCI8193_64" (ByVal hDevice As IntPtr, _
                                              ByVal pbPCIBar() As Integer) As Boolean
    Declare Function PCI8193_GetDevVersion Lib "PCI8193_64" (ByVal hDevice As IntPtr, _
                                                         ByRef pulFmwVersion As UInteger, _
                                                        ByRef pulDriverVersion As UInteger) As Boolean

    '留待高级用户，直接读写用户地址空间和IO口
    Declare Function PCI8193_WriteRegisterByte Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8193_WriteRegisterWord Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8193_WriteRegisterULong Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8193_ReadRegisterByte Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8193_ReadRegisterWord Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger) As UShort
    Declare Function PCI8193_ReadRegisterULong Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInteger) As UInteger
    Declare Function PCI8193_WritePortByte Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8193_WritePortWord Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8193_WritePortULong Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8193_ReadPortByte Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8193_ReadPortWord Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger) As UShort
    Declare Function PCI8193_ReadPortULong Lib "PCI8193_64" (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger) As UInteger

    ''' <summary>
    ''' The returned IntPtr serves as the hEvent for PCI8193_InitDeviceIntAD and is handed back
    ''' through PCI8193_ReleaseSystemEvent.
    ''' </summary>
    Declare Function PCI8193_CreateSystemEvent Lib "PCI8193_64" (ByVal [void] As System.Object) As System.IntPtr
    Declare Function PCI8193_ReleaseSystemEvent Lib "PCI8193_64" (ByVal hEvent As IntPtr) As Boolean
#End Region
End Module
End Namespace
