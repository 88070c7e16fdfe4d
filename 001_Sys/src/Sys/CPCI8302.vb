' Declares managed bindings to the native CPCI8302_32 library for a data acquisition board. Two
' sequential structures carry analog input settings and FIFO status across the call boundary.
' Integer codes fill those structure fields and call arguments. Declare functions cover device
' handles, analog input in a polled form and an event-driven form, analog output, register and
' port access, file objects and saved parameters. Most functions take the IntPtr returned by
' CPCI8302_CreateDevice as their first argument, while the file read, write, offset, length and
' release functions take the IntPtr from CPCI8302_CreateFileObject. The module holds no state of
' its own, so handles and buffers belong to the caller.
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' Module members are shared and are reached without qualifying the module name wherever the Sys
''' namespace is imported.
''' </summary>
Module CPCI8302

    '驱动程序函数 声明
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure CPCI8302_PARA_AD
        ''' <summary>
        ''' Sequential layout makes the native side read this structure field by field in
        ''' declaration order. All 16 fields are 32-bit Integer, so the structure occupies 64 bytes,
        ''' and reordering, removing or retyping any field shifts every field after it.
        ''' </summary>
        Public ADMode As Integer   '0:按通道序列采样；1:按组循环采样
        Public FirstChannel As Integer   '首通道号，采样顺序从FirstChannel到LastChannel
        ''' <summary>
        ''' With FirstChannel 0 and LastChannel 7, the difference is 7, which is the widest group
        ''' the field comment allows, giving eight channels. LastChannel 8 would exceed that bound.
        ''' </summary>
        Public LastChannel As Integer    '末通道号,组循环时最大采样通道=LastChannel-FirstChannel<8
        Public Frequency As Integer '频率单位赫芝，依采样模式，此频率为组循环或通道序列频率
        ''' <summary>
        ''' Example: GroupInterval 5 adds 5 × 0.4 = 2.0 us between samples inside a group.
        ''' </summary>
        Public GroupInterval As Integer     '组循环时组中采样间隔0:最大频率采样,以后每增一间隔加0.4us,如0--0us,1--0.4us,2--0.8us
        Public LoopsOfGroup As Integer      '组循环次数
        ''' <summary>
        ''' Gains takes the CPCI8302_GAINS_ codes, where code n multiplies by 2^n, so 3 gives 8
        ''' times.
        ''' </summary>
        Public Gains As Integer         '0--1倍,1--2倍,2--4倍,3--8倍放大
        ''' <summary>
        ''' Takes the CPCI8302_INPUT_ codes, 0 to 3.
        ''' </summary>
        Public InputRange As Integer         '0~3,0--±10V,1--±5V,2--±2.5V,3--0~10V
        Public TriggerMode As Integer         '触发模式：0－软件触发，1－外部触发
        Public TriggerType As Integer         '1:脉冲触发；
        '0:边沿触发,其触发方向选择:0--负边沿触发,1--正边沿触发,2--正负边沿均可触发
        Public TriggerDir As Integer
        Public ClockSource As Integer         '时钟源选择：0 -- 内部时钟源, 1 -- PXI时钟源
        Public bClockOutput As Integer         '是否允许时钟输出到PXI 总线 0 -- 禁止, 1 -- 允许
        Public bPXIClockSourceDir As Integer         '选择时钟输入源; 0:输入; 1:输出
        ''' <summary>
        ''' Takes the CPCI8302_OUTCLOCKSRC_ codes: CLKIN is 0 and TRIGGERn is n + 1, so TRIGGER3 is
        ''' 4.
        ''' </summary>
        Public PXIClockSource As Integer         '0:CLKIN;1:TRIGGER0;2:TRIGGER1;
        '3:TRIGGER2;4:TRIGGER3;5:TRIGGER4;6:TRIGGER5;
        '7:TRIGGER6;8:TRIGGER7
        Public GroundingMode As Integer         '0: SE 模式;1: DI 模式
    End Structure

    ''' <summary>
    ''' Filled through the ByRef argument of CPCI8302_GetDevStatusProAD. Its three 32-bit fields
    ''' make 12 bytes, and it follows the same ordering rule as the parameter structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
   Public Structure CPCI8302_STATUS_AD
        ''' <summary>
        ''' Each flag is a 4-byte Integer holding 0 or 1, so test it against those values rather
        ''' than treating it as a managed Boolean.
        ''' </summary>
        Public bNotEmpty As Integer  '0:Full;1:Not Empty
        Public bHalf As Integer  '0:Not Half;1:Half full
        Public bOverflow As Integer  '0:Not Overflowed;1:Overflowed
    End Structure

    '设置信号输入模式选择
    Public Const CPCI8302_ADMODE_SEQUENCE As Integer = 0   '输入信号按通道序列采样
    ''' <summary>
    ''' Group mode is the case where GroupInterval, LoopsOfGroup and the eight-channel span bound
    ''' apply.
    ''' </summary>
    Public Const CPCI8302_ADMODE_GROUP As Integer = 1        '输入信号按组循环采样
    '模拟量输入,AD量程选择
    Public Const CPCI8302_INPUT_N10000_P10000mV As Integer = 0
    Public Const CPCI8302_INPUT_N5000_P5000mV As Integer = 1
    Public Const CPCI8302_INPUT_N2500_P2500mV As Integer = 2
    ''' <summary>
    ''' Code 3 is the only unipolar input range; the other codes are symmetric around zero.
    ''' </summary>
    Public Const CPCI8302_INPUT_0_P10000mV As Integer = 3
    '设置放大器增益的常数
    Public Const CPCI8302_GAINS_1MULT As Integer = 0   '放大倍数为1
    Public Const CPCI8302_GAINS_2MULT As Integer = 1   '放大倍数为2
    Public Const CPCI8302_GAINS_4MULT As Integer = 2   '放大倍数为4
    Public Const CPCI8302_GAINS_8MULT As Integer = 3   '放大倍数为8
    '设置软件触发或外部触发的常数
    Public Const CPCI8302_TRIGMODE_SOFT As Integer = 0  '软件触发
    ''' <summary>
    ''' Value 1 is the value the TriggerMode field documents as external trigger.
    ''' </summary>
    Public Const CPCI8302_TRIGMODE_POST As Integer = 1  '后触发
    ''设置软件触发或外部触发的触发类型的常数
    Public Const CPCI8302_TRIGTYPE_EDGE As Integer = 0  '边沿触发
    Public Const CPCI8302_TRIGTYPE_PULSE As Integer = 1  '脉冲触发
    '设置边沿触发方向的常数
    Public Const CPCI8302_TRIGDIR_NEGATIVE As Integer = 0  '负边沿触发
    Public Const CPCI8302_TRIGDIR_POSITIVE As Integer = 1  '正边沿触发
    Public Const CPCI8302_TRIGDIR_POSIT_NEGAT As Integer = 2  '正负边沿均可触发
    '设置时钟源的常数
    Public Const CPCI8302_CLOCKSRC_IN As Integer = 0 '0 -- 内部时钟源
    ''' <summary>
    ''' Value 1 is what the ClockSource field documents as the PXI clock source, not as an output.
    ''' </summary>
    Public Const CPCI8302_CLOCKSRC_OUT As Integer = 1 '1 -- PXI时钟源
    '设置是否允许时钟输出到PXI总线的常数
    Public Const CPCI8302_CLOCKOUT_DISABLE As Integer = 0 '禁止
    Public Const CPCI8302_CLOCKOUT_ENABLE As Integer = 1 '允许
    ''选择时钟输入源的常数
    Public Const CPCI8302_OUTCLOCKSRC_CLKIN As Integer = 0
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER0 As Integer = 1
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER1 As Integer = 2
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER2 As Integer = 3
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER3 As Integer = 4
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER4 As Integer = 5
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER5 As Integer = 6
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER6 As Integer = 7
    ''' <summary>
    ''' TRIGGER7 is 8, the largest PXIClockSource code.
    ''' </summary>
    Public Const CPCI8302_OUTCLOCKSRC_TRIGGER7 As Integer = 8
    ''AD模式的常数
    Public Const CPCI8302_GNDMODE_SE As Integer = 0 'SE 模式
    Public Const CPCI8302_GNDMODE_DI As Integer = 1 'DI 模式
    '模拟量输出,DA量程选择
    Public Const CPCI8302_OUTPUT_0_P5000mV As Integer = 0
    ''' <summary>
    ''' DA range codes 0 to 5 are numbered separately from the AD input codes, so the same number
    ''' means a different range. For example, 3 is 0 to 10 V as an input code but ±5 V as an output
    ''' code.
    ''' </summary>
    Public Const CPCI8302_OUTPUT_0_P10000mV As Integer = 1
    Public Const CPCI8302_OUTPUT_0_P10800mV As Integer = 2
    Public Const CPCI8302_OUTPUT_N5000_P5000mV As Integer = 3
    Public Const CPCI8302_OUTPUT_N10000_P10000mV As Integer = 4
    Public Const CPCI8302_OUTPUT_N10800_P10800mV As Integer = 5
    ''SaveParamString LoadParamString 函数参数部分常数定义
    Public Const CPCI8302_modeRead As Integer = 0  '只读方式  0  
    Public Const CPCI8302_modeWrite As Integer = 1  '只写方式  1 
    Public Const CPCI8302_modeReadWrite As Integer = 2  '2 读写方式
    ''' <summary>
    ''' The access values 0 to 2 are plain numbers, while modeCreate and typeText are single bits
    ''' above them, so they combine by Or. For example, modeWrite Or modeCreate Or typeText = 1 +
    ''' 4096 + 16384 = 20481.
    ''' </summary>
    Public Const CPCI8302_modeCreate As Int32 = &H1000   '4096 需要创建文件时指定此标志
    Public Const CPCI8302_typeText As Int32 = &H4000   '16384 指定为文本文件，缺省打开为二进制文件

    ''' <summary>
    ''' The returned IntPtr handle is passed to the device functions below and finally to
    ''' CPCI8302_ReleaseDevice.
    ''' </summary>
    Declare Function CPCI8302_CreateDevice Lib "CPCI8302_32" (ByVal DeviceLgcID As Integer) As IntPtr
    Declare Function CPCI8302_GetDeviceCount Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are ByRef, so the library writes them into the caller's variables.
    ''' </summary>
    Declare Function CPCI8302_GetDeviceCurrentID Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function CPCI8302_ListDeviceDlg Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8302_ReleaseDevice Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Returns a UInt32 rather than the 4-byte Boolean the other calls marshal.
    ''' </summary>
    Declare Function CPCI8302_SetDevFrequencyAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As UInt32
    ''' <summary>
    ''' ByRef passes the address of the caller's structure, so whatever the library writes into it
    ''' stays visible to the caller.
    ''' </summary>
    Declare Function CPCI8302_InitDeviceProAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8302_PARA_AD) As Boolean
    Declare Function CPCI8302_StartDeviceProAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Passing an array element such as buffer(0) ByRef passes that element's address. The array
    ''' must therefore hold at least nReadSizeWords UInt16 elements from that index onward.
    ''' </summary>
    Declare Function CPCI8302_ReadDeviceProAD_Npt Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef ADBufferas As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8302_GetDevStatusProAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADStatus As CPCI8302_STATUS_AD) As Boolean
    ''' <summary>
    ''' Follows the same buffer rule. For example, nReadSizeWords 8192 needs 8192 UInt16 elements,
    ''' which is 16384 bytes.
    ''' </summary>
    Declare Function CPCI8302_ReadDeviceProAD_Half Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef ADBuffer As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8302_StopDeviceProAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8302_ReleaseDeviceProAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' hEvent takes an IntPtr such as the one from CPCI8302_CreateSystemEvent. nFifoHalfLength is
    ''' UInt32, so AD_FIFO_HALF_LENGTH, a Double, must be converted, e.g. CUInt(8192.0) = 8192.
    ''' </summary>
    Declare Function CPCI8302_InitDeviceIntAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal nFifoHalfLength As UInt32, ByRef pADPara As CPCI8302_PARA_AD) As Boolean
    Declare Function CPCI8302_StartDeviceIntAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Follows the same buffer-size rule as the polled reads.
    ''' </summary>
    Declare Function CPCI8302_ReadDeviceIntAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADBuffer As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function CPCI8302_StopDeviceIntAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function CPCI8302_ReleaseDeviceIntAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Save, Load and Reset all take the structure ByRef, so the library can fill the caller's copy
    ''' in place.
    ''' </summary>
    Declare Function CPCI8302_SaveParaAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8302_PARA_AD) As Boolean
    Declare Function CPCI8302_LoadParaAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8302_PARA_AD) As Boolean
    Declare Function CPCI8302_ResetParaAD Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8302_PARA_AD) As Boolean
    ''' <summary>
    ''' nDADataa is a signed 16-bit value, and OutputRange takes the CPCI8302_OUTPUT_ codes.
    ''' </summary>
    Declare Function CPCI8302_WriteDeviceDA Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDADataa As Int16, ByVal nDAChannel As Integer) As Boolean

    ''' <summary>
    ''' pulPCIBar is an Int64, the same type as the LinearAddr arguments below.
    ''' </summary>
    Declare Function CPCI8302_GetDeviceBar Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Int64) As Boolean
    Declare Function CPCI8302_GetDevVersion Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean
    ''' <summary>
    ''' The variants differ only in width: Byte is 1 byte, Word is 2 bytes (UInt16) and ULong is 4
    ''' bytes (UInt32). OffsetBytes counts bytes, so the third 32-bit slot past the base is at
    ''' offset 12.
    ''' </summary>
    Declare Function CPCI8302_WriteRegisterByte Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Declare Function CPCI8302_WriteRegisterWord Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function CPCI8302_WriteRegisterULong Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    ''' <summary>
    ''' The read variants return the value itself rather than a Boolean, so they give the caller no
    ''' success flag.
    ''' </summary>
    Declare Function CPCI8302_ReadRegisterByte Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32) As Byte
    Declare Function CPCI8302_ReadRegisterWord Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32) As UInt16
    Declare Function CPCI8302_ReadRegisterULong Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Int64, ByVal OffsetBytes As UInt32) As UInt32

    ''' <summary>
    ''' Port access mirrors the register calls with the same widths, taking a base in pbPort.
    ''' </summary>
    Declare Function CPCI8302_WritePortByte Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32, ByVal Value As Byte) As Boolean
    Declare Function CPCI8302_WritePortWord Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function CPCI8302_WritePortULong Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32, ByVal Value As UInt32) As Boolean
    Declare Function CPCI8302_ReadPortByte Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32) As Byte
    Declare Function CPCI8302_ReadPortWord Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32) As UInt16
    Declare Function CPCI8302_ReadPortULong Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal pbPort As Int64, ByVal offserBytes As UInt32) As UInt32

    ''' <summary>
    ''' A Declare without Ansi, Unicode or Auto marshals strings as ANSI, so characters outside the
    ''' system code page are converted lossily.
    ''' </summary>
    Declare Function CPCI8302_CreateFileObject Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal strFileName As String, ByVal Mode As Integer) As IntPtr
    ''' <summary>
    ''' File calls count bytes, unlike the AD reads, which count words. Writing 8192 UInt16 samples
    ''' needs nWriteSizeBytes 16384.
    ''' </summary>
    Declare Function CPCI8302_WriteFile Lib "CPCI8302_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nWriteSizeBytes As Integer) As Boolean
    Declare Function CPCI8302_ReadFile Lib "CPCI8302_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nOffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Declare Function CPCI8302_SetFileOffset Lib "CPCI8302_32" (ByVal hFileObject As IntPtr, ByVal nOffsetBytes As Integer) As Boolean
    Declare Function CPCI8302_GetFileLength Lib "CPCI8302_32" (ByVal hFileObject As IntPtr) As UInt32
    Declare Function CPCI8302_ReleaseFile Lib "CPCI8302_32" (ByVal hFileObject As IntPtr) As Boolean
    ''' <summary>
    ''' Takes no device handle and returns a 64-bit byte count.
    ''' </summary>
    Declare Function CPCI8302_GetDiskFreeBytes Lib "CPCI8302_32" (ByVal strDiskName As String) As UInt64

    ''' <summary>
    ''' FIFO lengths double at each step, from 1024 to 32768.
    ''' </summary>
    Public Const FIFO_IDT7202_LENGTH As Integer = 1024
    Public Const FIFO_IDT7203_LENGTH As Integer = 2048
    Public Const FIFO_IDT7204_LENGTH As Integer = 4096
    Public Const FIFO_IDT7205_LENGTH As Integer = 8192
    Public Const FIFO_IDT7206_LENGTH As Integer = 16384
    Public Const FIFO_IDT7207_LENGTH As Integer = 32768

    ''' <summary>
    ''' Equals FIFO_IDT7206_LENGTH, 16384.
    ''' </summary>
    Public Const AD_FIFO_FULL_LENGTH As Integer = 16384
    ''' <summary>
    ''' The VB / operator always divides in floating point, so this constant is the Double 8192.0
    ''' rather than an Integer.
    ''' </summary>
    Public Const AD_FIFO_HALF_LENGTH As Double = AD_FIFO_FULL_LENGTH / 2

    ''' <summary>
    ''' Takes no device handle; release the returned IntPtr with CPCI8302_ReleaseSystemEvent.
    ''' </summary>
    Declare Function CPCI8302_CreateSystemEvent Lib "CPCI8302_32" () As IntPtr
    Declare Function CPCI8302_ReleaseSystemEvent Lib "CPCI8302_32" (ByVal hEvent As IntPtr) As Boolean
    Declare Function CPCI8302_DelayTimeUs Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean

    Declare Function CPCI8302_SaveParaInt Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal strParaName As String, ByVal nValue As Integer) As Boolean
    ''' <summary>
    ''' The default is passed as an Integer but the result comes back as a UInt32. A default of -1
    ''' therefore returns as 4294967295, and CInt on that value overflows.
    ''' </summary>
    Declare Function CPCI8302_LoadParaInt Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal strParaName As String, ByVal nDefaultVal As Integer) As UInt32

    Declare Function CPCI8302_SaveParaString Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal strParaName As String, ByVal strParaVal As String) As Boolean
    ''' <summary>
    ''' All three strings are passed ByVal and marshaled as ANSI.
    ''' </summary>
    Declare Function CPCI8302_LoadParaString Lib "CPCI8302_32" (ByVal hDevice As IntPtr, ByVal strParaName As String, ByVal strParaVal As String, ByVal strDefaultVal As String) As Boolean

    ''' <summary>
    ''' Returns the error code as a UInt32, with both names passed as ANSI strings.
    ''' </summary>
    Declare Function CPCI8302_GetLastErrorEx Lib "CPCI8302_32" (ByVal strFuncName As String, ByVal strErrorMsg As String) As UInt32
    Declare Function CPCI8302_RemoveLastErrorEx Lib "CPCI8302_32" (ByVal strFuncName As String) As Boolean

    Public Const CPCI8302_REG_MEM_PLXCHIP As Integer = &H0
    Public Const CPCI8302_REG_IO_PLXCHIP As Integer = &H1

End Module
End Namespace
