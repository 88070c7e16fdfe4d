' Declares the managed side of the PCI8504 acquisition card's native library: integer option
' codes, two parameter and status structures laid out field by field, and P/Invoke entry points
' into PCI8504_64. A caller gets a device handle from PCI8504_CreateDevice and passes it as the
' first argument to the device calls. AD acquisition settings go to and from the library as a
' PCI8504_PARA_AD passed by reference, and its fields take the constants defined above it.
' Run-time state comes back in a PCI8504_STATUS_AD, and samples come back in a caller-owned UShort
' array. Every entry point is declared with SetLastError, so after a False result
' Marshal.GetLastWin32Error can read the error the native side recorded.
Option Explicit On 

Imports System
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' The module has no access modifier, so it is Friend and its constants and declarations are
''' visible only inside this assembly. Its members are called unqualified, as PCI8504_InitDeviceAD,
''' with no instance.
''' </summary>
Module PCI8504
   '============== 从ADC_CNT板卡采集物理量的设置 ==============
   Public Const PCI8504_INPUT_N1000_P1000mV As Integer = 0
   ''' <summary>
   ''' These codes go into InputRange0 to InputRange3, one per channel.
   ''' </summary>
   Public Const PCI8504_INPUT_N5000_P5000mV As Integer = 1
   '--------------------------------------------------------------------
   Public Const PCI8504_COUPLING_AC As Integer = 0
   ''' <summary>
   ''' CouplingType takes one of these two codes.
   ''' </summary>
   Public Const PCI8504_COUPLING_DC As Integer = 1
   '--------------------------------------------------------------------
   '----触发的时候采样数据个数相关的设置
   ' Middle起始地址为0x00000000
   ' 如果触发采样个数为N，那么采样数据起始地址为0x00000000，终至地址为（PreLenth-1）
   Public Const PCI8504_TRIGMODE_MIDL As Integer = 0  'MID LEVEL TRIG
   '========================================================================
   ' Post起始地址为0x00000000
   ' 如果触发采样个数为N，那么采样数据起始地址为ATRlocalAddr，终至地址为（ATRlocalAddr+N-1)
   ' 先清零FIFO，但是不复位FIFO，原先就在FIFO里面的数据有效
   Public Const PCI8504_TRIGMODE_POST As Integer = 1  'POST TRIG
   '========================================================================
   ' Pre起始地址为(ATRlocalAddr-PreLenth+1)
   ' 如果触发采样个数为N，那么采样数据起始地址为(ATRlocalAddr-PreLenth+1)，终至地址为(ATRlocalAddr+N-PreLenth)
   ' 先清零FIFO，但是不复位FIFO，原先就在FIFO里面的数据有效
   Public Const PCI8504_TRIGMODE_PRE As Integer = 2   'PRE TRIG
   '========================================================================
   ' Pre起始地址为(ATRlocalAddr-PreLenth+1)
   ' 如果触发采样个数为N，那么采样数据起始地址为(ATRlocalAddr+1)，(ATRlocalAddr+N-PreLenth)
   ' 先清零FIFO，但是不复位FIFO，原先就在FIFO里面的数据有效
   ' ======================================================================
   ' 触发之后POST-ATRlocalAddr的数据，总字节数为PostLenth，其中剔除PreLenth
   ' 所以DELAY模式下面的时候，PostLenth的取值应该是（ATRlocalAddr*2 + PreLenth）
   ' 否则会有多余的数据
   Public Const PCI8504_TRIGMODE_DELAY As Integer = 3   'DELAY TRIG
   ''' <summary>
   ''' ATRTriggerChannel takes one of these, with the value matching the channel number 0 to 3.
   ''' </summary>
   Public Const PCI8504_ATRTRIG_CH0 As Integer = 0
   Public Const PCI8504_ATRTRIG_CH1 As Integer = 1
   Public Const PCI8504_ATRTRIG_CH2 As Integer = 2
   Public Const PCI8504_ATRTRIG_CH3 As Integer = 3
   '======== 触发方式的设置 =================================================
   Public Const PCI8504_TRIGMODE_SOFT As Integer = 0  'SOFT TRIG
   Public Const PCI8504_TRIGSRC_DTR As Integer = 1   'DTR TRIG
   Public Const PCI8504_TRIGSRC_ATR As Integer = 2   'ATR TRIG
   Public Const PCI8504_TRIGSRC_TRIGGER As Integer = 3  ' FRONT PANEL TRIG
   '======== 触发信号方向 ======
   Public Const PCI8504_TRIGDIR_NEGATIVE As Integer = 0   'Negative Edge
   ''' <summary>
   ''' TriggerDir takes one of these three codes.
   ''' </summary>
   Public Const PCI8504_TRIGDIR_POSITIVE As Integer = 1   'Positive Edge
   Public Const PCI8504_TRIGDIR_NEGAT_POSIT As Integer = 2  '或者两者都触发
   '======== 时钟信号源 ======
   ' 内部时钟【从66M Crystal产生】
   Public Const PCI8504_CLOCKSRC_IN As Integer = 0 ' 内部时钟CLOCK
   ' 高速时钟产生采样时钟或者数据转移时钟【从带外机箱的高速时钟产生】
   Public Const PCI8504_CLOCKSRC_OUT As Integer = 1

   '==============================================================
   ' 用来进行输出的clock source
   '================== output clock类型 ==========
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER0 As Integer = 0
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER1 As Integer = 1
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER2 As Integer = 2
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER3 As Integer = 3
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER4 As Integer = 4
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER5 As Integer = 5
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER6 As Integer = 6
   Public Const PCI8504_OUTCLOCKSRC_TRIGGER7 As Integer = 7
   ' PXI_STAR
   Public Const PCI8504_OUTCLOCKSRC_PXISTAR As Integer = 8    '从PXI_STAR触发总线输出外部时钟clock
   '==============================================================
   Public Const PCI8504_modeRead As Integer = &H0
   Public Const PCI8504_modeWrite As Integer = &H1
   Public Const PCI8504_modeReadWrite As Integer = &H2
   Public Const PCI8504_modeCreate As Integer = &H1000
   Public Const PCI8504_typeText As Integer = &H4000
   '========================================================================
   ' AD 的参数结构体的定义
   Public Structure PCI8504_PARA_AD
      ''' <summary>
      ''' Field order and types must match the native structure exactly, because the marshaler
      ''' copies fields in declaration order. All 17 fields are 4-byte Integers, 68 bytes in all, so
      ''' adding, removing or reordering one shifts every later field on the native side. For
      ''' multi-trigger capture with M_Length 1024, segment i = 2 spans 2048 to 3071, and N_Length
      ''' segments together cover M_Length × N_Length samples.
      ''' </summary>
      Public Frequency As Integer   'AD采样率
      '================== AD通道量程设置通道 ==========
      Public InputRange0 As Integer 'Input Range 0
      ''' <summary>
      ''' Each range field is set separately for its channel, while CouplingType is a single field
      ''' shared by all four channels.
      ''' </summary>
      Public InputRange1 As Integer 'Input Range 1
      Public InputRange2 As Integer 'Input Range 2
      Public InputRange3 As Integer 'Input Range 3
      '================== 选择交流或者直流耦合 ========
      Public CouplingType As Integer '使用交流AC或者直流DC
      '================== 多次触发采集 ================ 
      Public M_Length As Integer   ' 多次触发采集每次采集的数据个数：【单位采样点】
      ' 第i次采样的起始段数为 (M_Length*i)
      ' 第i次采样的截止段数为 (M_Length*(i+1) - 1)
      Public N_Length As Integer   ' 采样的次数
      ''' <summary>
      ''' Takes PCI8504_TRIGMODE_MIDL, POST, PRE or DELAY (0 to 3). For PRE with ATRlocalAddr 1000,
      ''' PreLenth 200 and N 500, the notes above give start 1000-200+1 = 801 and end 1000+500-200 =
      ''' 1300. For DELAY with ATRlocalAddr 100 and PreLenth 10, PostLenth should be 100*2+10 = 210.
      ''' </summary>
      Public TriggerMode As Integer ' 软件触发，外部触发
      Public ATRTriggerChannel As Integer ' 多通道采集的时候用来控制那个通道为通道短路触发功能（不需要初始化）
      ''' <summary>
      ''' Takes PCI8504_TRIGSRC_* codes, with PCI8504_TRIGMODE_SOFT as its zero value. TriggerMode
      ''' and TriggerSource both use 0 to 3 and every code is a plain Integer, so a constant from
      ''' the wrong group compiles and is sent unchanged.
      ''' </summary>
      Public TriggerSource As Integer  ' ATR，DTR，软件触发
      Public TriggerDir As Integer 'Trigger Direction: 上升沿，下降沿
      Public bAvailableTrig As Integer 'Trig level available [ +/- 5000 ]
      Public TrigLevelVolt As Integer
      '==============================================================
      '    设置时钟源模式：头三位时钟源，001外部时钟、000内部时钟；
      '    011设置采样时钟作为输出到外部时钟、
      '    001设置data-out-block作为输出外部时钟、期间不能够有采样动作（外部采样时钟随着output-enable进行输出控制）
      Public ClockSource As Integer ' 内部时钟:0--》外部时钟:1
      ''' <summary>
      ''' The values 0 to 8 correspond to PCI8504_OUTCLOCKSRC_TRIGGER0 through
      ''' PCI8504_OUTCLOCKSRC_PXISTAR.
      ''' </summary>
      Public OutClockSource As Integer ' 外部时钟触发到0-7，以及star-trig，一共9个选择
      Public bClockSourceDir As Integer ' 0输出--》1输入（目前只有内部时钟输出的选项）
   End Structure

   '==========================================================================
   ' AD 设备运行时候状态参数
   Public Structure PCI8504_STATUS_AD
      ''' <summary>
      ''' PCI8504_GetDevStatusAD fills this structure, which has five Integer fields (20 bytes) that
      ''' must keep this order. The b-prefixed fields are Integer flags, so test them against zero.
      ''' Comparing them with True converts True to -1, so a flag holding 1 would not match.
      ''' </summary>
      Public bADEanble As Integer
      Public bTrigger As Integer
      Public bComplete As Integer 'AD采样完成标志
      Public bAheadTrig As Integer ' DELAY TRIG时候，AD提前完成触发条件
      Public lEndAddr As Integer ' AD 采样终至地址，正好是ReadAddr前面一个地址
   End Structure

   ''' <summary>
   ''' Returns an opaque IntPtr handle for the card with the given DeviceID. The same handle is the
   ''' first argument of every function below except the two system-event functions, and it is
   ''' finally handed to PCI8504_ReleaseDevice.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_CreateDevice(DeviceID As Integer) As IntPtr
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDeviceCount(hDevice As IntPtr) As Integer
   End Function
   ''' <summary>
   ''' Both IDs are written back through ByRef parameters, so pass variables. A literal or
   ''' expression is copied to a temporary, and the result is lost.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDeviceCurrentID(hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ListDeviceDlg(hDevice As IntPtr) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReleaseDevice(hDevice As IntPtr) As Boolean
   End Function

   '============== 从ADC_CNT板卡采集物理量 函数声明 ==============
   '在采集卡初始化的时候，通过这个函数将表征DDR2的大小告知软件系统，
   '  软件系统在申请虚拟内存的时候，通过这个函数以确定缓冲空间大小。
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDDR2Length(hDevice As IntPtr, ByRef pulDDR2Length As UInteger) As Boolean
   End Function

   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ADCalibration(hDevice As IntPtr) As Boolean
   End Function

   ''' <summary>
   ''' The structure is passed ByRef, so the library receives a pointer to the caller's
   ''' PCI8504_PARA_AD. PCI8504_LoadParaAD or PCI8504_ResetParaAD, which receive it the same way,
   ''' can fill it before this call.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_InitDeviceAD(hDevice As IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_StartDeviceAD(hDevice As IntPtr) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_SetDeviceTrigAD(hDevice As IntPtr) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDevStatusAD(hDevice As IntPtr, ByRef pADStatus As PCI8504_STATUS_AD) As Boolean
   End Function
   ''' <summary>
   ''' pADBuffer is a blittable UShort array, so the marshaler pins it and passes a pointer to its
   ''' first element, and native code writes samples straight into it. Keep nReadSizeWords no larger
   ''' than its Length. nRetSizeWords receives the count written, and only that many entries should
   ''' be read. ulStartAddr takes a start address such as those the trigger-mode notes derive.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadDeviceAD(hDevice As IntPtr, pADBuffer As UShort(), nReadSizeWords As UInteger, ulStartAddr As UInteger,
                                                                  ByRef nRetSizeWords As Integer) As Boolean
   End Function
   ''' <summary>
   ''' PCI8504_StopDeviceAD and PCI8504_ReleaseDeviceAD take only the handle. The settings given to
   ''' PCI8504_InitDeviceAD are not passed again.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_StopDeviceAD(hDevice As IntPtr) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReleaseDeviceAD(hDevice As IntPtr) As Boolean
   End Function

   ''' <summary>
   ''' Save, Load and Reset all take the structure by reference, so Load and Reset can overwrite the
   ''' caller's copy in place.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_SaveParaAD(hDevice As IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_LoadParaAD(hDevice As IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ResetParaAD(hDevice As IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
   End Function
   '========================================================================
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDeviceBar(hDevice As IntPtr, ByRef pulPCIBar As UInteger) As Boolean
   End Function
   ''' <summary>
   ''' Firmware and driver versions come back through two separate ByRef UInteger outputs.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_GetDevVersion(hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
   End Function

   ''' <summary>
   ''' The register writers differ only in value width: Byte, UShort and UInteger give 8-, 16- and
   ''' 32-bit accesses at the given LinearAddr and OffsetBytes.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WriteRegisterByte(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger, Value As Byte) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WriteRegisterWord(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger, Value As UShort) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WriteRegisterULong(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger, Value As UInteger) As Boolean
   End Function
   ''' <summary>
   ''' Register and port reads return the value itself instead of a Boolean, so the return alone
   ''' cannot tell a failed read apart from a genuine value.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadRegisterByte(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger) As Byte
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadRegisterWord(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger) As UShort
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadRegisterULong(hDevice As IntPtr, LinearAddr As UInteger, OffsetBytes As UInteger) As UInteger
   End Function
   ''' <summary>
   ''' Port accessors take only a port number and come in the same three widths as the register
   ''' accessors.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WritePortByte(hDevice As IntPtr, nPort As UInteger, Value As Byte) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WritePortWord(hDevice As IntPtr, nPort As UInteger, Value As UShort) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_WritePortULong(hDevice As IntPtr, nPort As UInteger, Value As UInteger) As Boolean
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadPortByte(hDevice As IntPtr, nPort As UInteger) As Byte
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadPortWord(hDevice As IntPtr, nPort As UInteger) As UShort
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReadPortULong(hDevice As IntPtr, nPort As UInteger) As UInteger
   End Function

   ''' <summary>
   ''' Takes no device handle, and the returned IntPtr is given back through
   ''' PCI8504_ReleaseSystemEvent.
   ''' </summary>
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_CreateSystemEvent() As IntPtr
   End Function
   <DllImport("PCI8504_64", ExactSpelling:=True, SetLastError:=True)> Public Function PCI8504_ReleaseSystemEvent(hEvent As IntPtr) As Boolean
   End Function

End Module
End Namespace
