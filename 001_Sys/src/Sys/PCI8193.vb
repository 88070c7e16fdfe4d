' Exposes the native routines of the PCI8193_32 library to .NET through Declare statements, along
' with the integer codes and structures those routines take. A handle returned by
' PCI8193_CreateDevice is the first argument of every other device routine, so it must stay valid
' until PCI8193_ReleaseDevice is called. AD settings travel as a PCI8193_PARA_AD passed by
' reference, which the native side reads or fills. The interrupt-style AD routines also take an
' event handle from PCI8193_CreateSystemEvent. Most routines report success as a Boolean marshaled
' from a 4-byte value, while register and port reads return the value itself.
Option Explicit On
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' Module members are shared, so callers reach every declaration and constant directly once the Sys
''' namespace is imported, without creating an instance.
''' </summary>
Module PCI8193

    '/////////////////////////////////////////////////////////////////
    '//                定义AD相关的数据类型与控件参数
    '/////////////////////////////////////////////////////////////////
    Public Const PCI8193_ADMODE_SEQUENCE = 0
    ''' <summary>
    ''' Each constant group below lists the integer codes for one PCI8193_PARA_AD field; ADMode, for
    ''' example, takes 0 or 1. These numbers are exactly what the native library receives, so
    ''' renumbering one silently changes the setting sent to the device.
    ''' </summary>
    Public Const PCI8193_ADMODE_GROUP = 1
    Public Const PCI8193_INPUT_N10000_P10000mV = 0
    Public Const PCI8193_INPUT_N5000_P5000mV = 1
    Public Const PCI8193_INPUT_N2500_P2500mV = 2
    Public Const PCI8193_INPUT_0_P10000mV = 3
    Public Const PCI8193_INPUT_0_P5000mV = 4
    ''' <summary>
    ''' Gains takes the index 0–3, not the multiplier itself. Setting Gains = 10 therefore does not
    ''' select the 10MULT code, which is 3.
    ''' </summary>
    Public Const PCI8193_GAINS_1MULT = 0
    Public Const PCI8193_GAINS_2MULT = 1
    Public Const PCI8193_GAINS_5MULT = 2
    Public Const PCI8193_GAINS_10MULT = 3
    ''' <summary>
    ''' TriggerMode, TriggerType and TriggerDir each take the codes from their own group. The groups
    ''' share the values 0 and 1, so a code from the wrong group still compiles and is accepted.
    ''' </summary>
    Public Const PCI8193_TRIGMODE_SOFT = 0
    Public Const PCI8193_TRIGMODE_POST = 1
    Public Const PCI8193_TRIGTYPE_EDGE = 0
    Public Const PCI8193_TRIGTYPE_PULSE = 1
    Public Const PCI8193_TRIGDIR_NEGATIVE = 0
    Public Const PCI8193_TRIGDIR_POSITIVE = 1
    Public Const PCI8193_TRIGDIR_POSIT_NEGAT = 2
    ''' <summary>
    ''' ClockSource and bClockOutput are separate fields, each with its own 0/1 codes.
    ''' </summary>
    Public Const PCI8193_CLOCKSRC_IN = 0
    Public Const PCI8193_CLOCKSRC_OUT = 1
    Public Const PCI8193_CLOCKOUT_DISABLE = 0
    Public Const PCI8193_CLOCKOUT_ENABLE = 1
    Public Const PCI8193_GNDMODE_SE = 0
    Public Const PCI8193_GNDMODE_DI = 1
    ''' <summary>
    ''' Passed to the native routines as a pointer through ByRef. A VB Structure uses sequential
    ''' layout by default, so these fourteen 4-byte Integer fields form a 56-byte block. Reordering,
    ''' adding or retyping a field shifts every later offset the library reads.
    ''' </summary>
    Public Structure PCI8193_PARA_AD
        Dim ADMode As Integer
        Dim FirstChannel As Integer
        Dim LastChannel As Integer
        Dim Frequency As Integer
        Dim GroupInterval As Integer
        Dim LoopsOfGroup As Integer
        Dim Gains As Integer
        Dim InputRange As Integer
        Dim TriggerMode As Integer
        Dim TriggerType As Integer
        Dim TriggerDir As Integer
        Dim ClockSource As Integer
        Dim bClockOutput As Integer
        Dim GroundingMode As Integer
    End Structure

    ''' <summary>
    ''' Filled by PCI8193_GetDevStatusProAD. Each flag is a 4-byte Integer, so test it against zero
    ''' rather than comparing it with True, which is -1 in VB.
    ''' </summary>
    Public Structure PCI8193_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bOverflow As Integer
    End Structure

    '/////////////////////////////////////////////////////////////////
    '//                定义DA相关的数据类型与控制参数
    '/////////////////////////////////////////////////////////////////
    Public Const PCI8193_OUTPUT_0_P5000mV = 0
    ''' <summary>
    ''' Codes for the OutputRange argument of PCI8193_WriteDeviceDA. That call sends a 16-bit Short
    ''' sample to one channel per call.
    ''' </summary>
    Public Const PCI8193_OUTPUT_0_P10000mV = 1
    Public Const PCI8193_OUTPUT_0_P10800mV = 2
    Public Const PCI8193_OUTPUT_N5000_P5000mV = 3
    Public Const PCI8193_OUTPUT_N10000_P10000mV = 4
    Public Const PCI8193_OUTPUT_N10800_P10800mV = 5

    '/////////////////////////////////////////////////////////////////
    '//                定义设备相关的功能函数
    '/////////////////////////////////////////////////////////////////

    Public Declare Function PCI8193_CreateDevice Lib "PCI8193_32" _
    (ByVal DeviceLgcID As Integer) As IntPtr

    ''' <summary>
    ''' Takes an existing handle rather than a logical ID, so a device must already be created
    ''' before the count can be queried.
    ''' </summary>
    Public Declare Function PCI8193_GetDeviceCount Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Integer

    ''' <summary>
    ''' Both IDs are written back through ByRef. Their values are meaningful only when the call
    ''' returns True.
    ''' </summary>
    Public Declare Function PCI8193_GetDeviceCurrentID Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, _
    ByRef DevicePhysID As Integer) As Boolean

    Public Declare Function PCI8193_ListDeviceDlg Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8193_ReleaseDevice Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    '/////////////////////////////////////////////////////////////////
    '//                定义AD相关的功能函数
    '/////////////////////////////////////////////////////////////////
    Public Declare Function PCI8193_InitDeviceProAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean

    Public Declare Function PCI8193_StartDeviceProAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8193_GetDevStatusProAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8193_STATUS_AD) As Boolean

    ''' <summary>
    ''' The array is marshaled as a pointer to its first element with no length. ADBuffer must
    ''' therefore hold at least nReadSizeWords elements, and nRetSizeWords reports how many were
    ''' actually filled.
    ''' </summary>
    Public Declare Function PCI8193_ReadDeviceProAD_Npt Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, _
    ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    ''' <summary>
    ''' Follows the same buffer rule as the Npt read: size the UInteger array to at least
    ''' nReadSizeWords.
    ''' </summary>
    Public Declare Function PCI8193_ReadDeviceProAD_Half Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, _
    ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    Public Declare Function PCI8193_StopDeviceProAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8193_ReleaseDeviceProAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' hEvent is the handle from PCI8193_CreateSystemEvent. nFifoHalfLength is unsigned, so a
    ''' negative Integer cannot be passed without an explicit conversion.
    ''' </summary>
    Public Declare Function PCI8193_InitDeviceIntAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal nFifoHalfLength As UInteger, _
    ByRef pADPara As PCI8193_PARA_AD) As Boolean

    Public Declare Function PCI8193_StartDeviceIntAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The native side writes into pADBuffer through a pointer. An array shorter than
    ''' nReadSizeWords leaves the write unbounded on the managed side.
    ''' </summary>
    Public Declare Function PCI8193_ReadDeviceIntAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInteger, _
    ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    Public Declare Function PCI8193_StopDeviceIntAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8193_ReleaseDeviceIntAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The structure passes by reference, so the native routine sees the caller's own copy rather
    ''' than a duplicate.
    ''' </summary>
    Public Declare Function PCI8193_SaveParaAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean

    ''' <summary>
    ''' Load and Reset write into the caller's PCI8193_PARA_AD through ByRef. Pass a variable, not a
    ''' property or expression, or the result is lost.
    ''' </summary>
    Public Declare Function PCI8193_LoadParaAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean

    Public Declare Function PCI8193_ResetParaAD Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pADPara As PCI8193_PARA_AD) As Boolean

    '/////////////////////////////////////////////////////////////////
    '//                定义DA相关的功能函数
    '/////////////////////////////////////////////////////////////////
    Public Declare Function PCI8193_WriteDeviceDA Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, _
    ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean

    '/////////////////////////////////////////////////////////////////
    '//                定义DIO相关的功能函数
    '/////////////////////////////////////////////////////////////////
    Public Declare Function PCI8193_SetDeviceDO Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean

    ''' <summary>
    ''' SetDeviceDO and GetDeviceDI both take a Byte array as a bare pointer. The caller decides its
    ''' length, and GetDeviceDI writes its results into that same array.
    ''' </summary>
    Public Declare Function PCI8193_GetDeviceDI Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Boolean

    '/////////////////////////////////////////////////////////////////
    '//                定义与操作寄存器相关的函数
    '/////////////////////////////////////////////////////////////////
    Public Declare Function PCI8193_GetDeviceBar Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPCIBar() As Integer) As Boolean

    ''' <summary>
    ''' Both version numbers come back through ByRef UInteger outputs.
    ''' </summary>
    Public Declare Function PCI8193_GetDevVersion Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, _
    ByRef pulDriverVersion As UInteger) As Boolean

    ''' <summary>
    ''' pbLinearAddr is a 32-bit Integer, matching the element type that PCI8193_GetDeviceBar fills,
    ''' and OffsetBytes is an unsigned byte offset. The Byte, Word and ULong variants differ only in
    ''' the width of Value.
    ''' </summary>
    Public Declare Function PCI8193_WriteRegisterByte Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean

    Public Declare Function PCI8193_WriteRegisterWord Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean

    Public Declare Function PCI8193_WriteRegisterULong Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' Register reads return the value directly with no success flag, so a failed read cannot be
    ''' told apart from a genuine value.
    ''' </summary>
    Public Declare Function PCI8193_ReadRegisterByte Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger) As Byte

    Public Declare Function PCI8193_ReadRegisterWord Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger) As UShort

    Public Declare Function PCI8193_ReadRegisterULong Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Integer, _
    ByVal OffsetBytes As UInteger) As UInteger

    '/////////////////////////////////////////////////////////////////
    '//                定义与操作I/O端口的函数
    '/////////////////////////////////////////////////////////////////
    Public Declare Function PCI8193_WritePortByte Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, _
    ByVal Value As Byte) As Boolean

    ''' <summary>
    ''' The port routines mirror the register routines, but take a port base in pbPort instead of a
    ''' linear address.
    ''' </summary>
    Public Declare Function PCI8193_WritePortWord Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, _
    ByVal Value As UShort) As Boolean

    Public Declare Function PCI8193_WritePortULong Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, ByVal OffsetBytes As UInteger, _
    ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' Like the register reads, port reads return only the value.
    ''' </summary>
    Public Declare Function PCI8193_ReadPortByte Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, _
    ByVal OffsetBytes As UInteger) As Byte

    Public Declare Function PCI8193_ReadPortWord Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, _
    ByVal OffsetBytes As UInteger) As UShort

    Public Declare Function PCI8193_ReadPortULong Lib "PCI8193_32" _
    (ByVal hDevice As IntPtr, ByVal pbPort As Integer, _
    ByVal OffsetBytes As UInteger) As UInteger

    '/////////////////////////////////////////////////////////////////
    '//                 定义事件相关的函数
    '/////////////////////////////////////////////////////////////////
    Private Declare Function PCI8193_CreateSystemEventNative Lib "PCI8193_32" _
    Alias "PCI8193_CreateSystemEvent" () As IntPtr

    ''' <summary>
    ''' The parameter is ignored. It exists only so callers can use a one-argument form, while the
    ''' private alias calls the parameterless native export.
    ''' </summary>
    Public Function PCI8193_CreateSystemEvent(ByVal [void] As Object) As IntPtr
        Return PCI8193_CreateSystemEventNative()
    End Function

    ''' <summary>
    ''' Releases a handle obtained from PCI8193_CreateSystemEvent. Release it only after the
    ''' interrupt AD routines that were given it are no longer in use.
    ''' </summary>
    Public Declare Function PCI8193_ReleaseSystemEvent Lib "PCI8193_32" _
    (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
