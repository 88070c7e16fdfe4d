' Declares the entry points of the native PCI8522B_64 library for a two-channel acquisition card,
' along with the integer codes and the two structures it exchanges. The handle returned by
' PCI8522B_CreateDevice or PCI8522B_CreateDeviceEx is the hDevice argument of every other device
' call. PCI8522B_PARA_AD carries settings into InitDeviceAD, SaveParaAD, LoadParaAD and
' ResetParaAD. PCI8522B_STATUS_AD receives state from GetDevStatusAD. Most constants are the
' values allowed in the PARA_AD fields, so the constants and the structure layout must stay in
' step with the native side.
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' Module members are shared, so code inside namespace Sys, or code that imports it, calls these
''' functions and reads these constants without naming PCI8522B.
''' </summary>
Module PCI8522B


#Region "Functions"

    '建立设备对像，获得句柄 
    Declare Function PCI8522B_CreateDevice Lib "PCI8522B_64" (Optional ByVal DeviceID As Integer = 0) As Integer

    '建立设备对像，并赋予物理ID   
    Declare Function PCI8522B_CreateDeviceEx Lib "PCI8522B_64" (ByVal DevicePhysID As Integer) As Integer

    '获取当前板卡数
    Declare Function PCI8522B_GetDeviceCount Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '设置设备物理ID   
    Declare Function PCI8522B_SetDevicePhysID Lib "PCI8522B_64" (ByVal hDevice As Integer, ByVal DevicePhysID As Integer) As Integer

    '获得设备ID     
    Declare Function PCI8522B_GetDeviceCurrentID Lib "PCI8522B_64" (ByVal hDevice As Integer, ByVal DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer

    '列出有效设备信息（弹出对话框） 
    Declare Function PCI8522B_ListDeviceDlg Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '释放设备对像 
    Declare Function PCI8522B_ReleaseDevice Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '初始化设备--AD采集 
    Declare Function PCI8522B_InitDeviceAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer

    '启动设备--AD采集 
    Declare Function PCI8522B_StartDeviceAD Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '触发采集  
    Declare Function PCI8522B_SetDeviceTrigAD Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '获取设备状态--AD采集 
    Declare Function PCI8522B_GetDevStatusAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pADStatus As PCI8522B_STATUS_AD) As Integer

    '获取卡上缓存大小（字）     
    Declare Function PCI8522B_GetSDRAMSize Lib "PCI8522B_64" (ByVal hDevice As Integer) As UInt32

    '从卡上缓存读AD数据   
    Declare Function PCI8522B_ReadDeviceAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByVal pADBuffer() As UInt16, ByVal nReadSizeWords As UInt32, ByRef nRetSizeWords As Integer) As Integer

    '停止采集   
    Declare Function PCI8522B_StopDeviceAD Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '释放采集（解锁）   
    Declare Function PCI8522B_ReleaseDeviceAD Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '校准AD     
    Declare Function PCI8522B_ADCalibration Lib "PCI8522B_64" (ByVal hDevice As Integer) As Integer

    '保存AD参数到文件     
    Declare Function PCI8522B_SaveParaAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer

    '从文件载入AD参数     
    Declare Function PCI8522B_LoadParaAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer

    '恢复AD默认参数        
    Declare Function PCI8522B_ResetParaAD Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pADPara As PCI8522B_PARA_AD) As Integer

    '获得设备参数-访问内存空间BAR和IO空间BAR 
    Declare Function PCI8522B_GetDeviceBar Lib "PCI8522B_64" (ByVal hDevice As Integer, ByVal pbPCIBar() As Byte) As Integer

    '获得固件版本和动态库版本  
    Declare Function PCI8522B_GetDevVersion Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Integer

    '修改寄存器 
    Declare Function PCI8522B_WriteRegisterByte Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' The Word and ULong writes take the same hDevice, ByRef base byte and OffsetBytes as the Byte
    ''' write. They differ only in value width: 8, 16 or 32 bits. Because the offset counts bytes,
    ''' the fourth 32-bit register sits at offset 12, not 3.
    ''' </summary>
    Declare Function PCI8522B_WriteRegisterWord Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Integer
    ''' <summary>
    ''' Value is UInt32, so bit patterns above Int32.MaxValue, such as &amp;H80000000UI, pass
    ''' without an overflow conversion.
    ''' </summary>
    Declare Function PCI8522B_WriteRegisterULong Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Integer

    '读寄存器 
    Declare Function PCI8522B_ReadRegisterByte Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32) As Byte
    ''' <summary>
    ''' Register reads return the value itself as the function result, whereas the writes return an
    ''' Integer status.
    ''' </summary>
    Declare Function PCI8522B_ReadRegisterWord Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32) As UInt16
    ''' <summary>
    ''' The UInt32 result keeps the top bit as data. Converting it to Integer with CInt throws an
    ''' overflow error once that bit is set.
    ''' </summary>
    Declare Function PCI8522B_ReadRegisterULong Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbLinearAddr As Byte, ByVal OffsetBytes As UInt32) As UInt32

    '写PORT      
    Declare Function PCI8522B_WritePortByte Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' Port writes take no offset argument, unlike register writes. Only hDevice, the ByRef port
    ''' byte and the value are passed.
    ''' </summary>
    Declare Function PCI8522B_WritePortWord Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As UInt16) As Integer
    Declare Function PCI8522B_WritePortULong Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte, ByVal Value As UInt32) As Integer

    '读PORT 
    Declare Function PCI8522B_ReadPortByte Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte) As Byte
    ''' <summary>
    ''' As with register reads, the port value comes back as the return value in the declared width.
    ''' </summary>
    Declare Function PCI8522B_ReadPortWord Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte) As UInt16
    Declare Function PCI8522B_ReadPortULong Lib "PCI8522B_64" (ByVal hDevice As Integer, ByRef pbPort As Byte) As UInt32

    'Win32 API for Event Create
    Declare Function PCI8522B_CreateSystemEvent Lib "PCI8522B_64" (ByVal [void] As Object) As Integer

    'Win32 API for Event Close
    Declare Function PCI8522B_ReleaseSystemEvent Lib "PCI8522B_64" (ByVal hEvent As Integer) As Integer


#End Region


#Region "Define"
    ''' <summary>
    ''' Codes for InputRange0 and InputRange1 in PCI8522B_PARA_AD: 0 is the ±1000 mV range and 1 is
    ''' the ±5000 mV range.
    ''' </summary>
    Public Const PCI8522B_INPUT_N1000_P1000mV As Integer = 0
    Public Const PCI8522B_INPUT_N5000_P5000mV As Integer = 1

    'AD input coupling type
    Public Const PCI8522B_COUPLING_AC As Integer = 0
    ''' <summary>
    ''' Codes for CouplingType0 and CouplingType1; AC is 0 and DC is 1.
    ''' </summary>
    Public Const PCI8522B_COUPLING_DC As Integer = 1

    'Operate Mode
    Public Const PCI8522B_TRIGMODE_MIDL As Integer = 0         '中零
    ''' <summary>
    ''' The four TriggerMode codes run 0 to 3 with no gaps, so a selector index can map straight
    ''' onto them.
    ''' </summary>
    Public Const PCI8522B_TRIGMODE_POST As Integer = 1         '后段
    Public Const PCI8522B_TRIGMODE_PRE As Integer = 2         '前段
    Public Const PCI8522B_TRIGMODE_DELAY As Integer = 3         '前后

    ' 当选择前段或者后段采集时，ATR触发通道选择。前后段采集中的环形数据缓存长度是256KB，按双通道50MHz计算，可保存Trig附近的2.5ms的波形数据；如果用户仅用一路通道采样，则前后段采集的波形显示长度可达5ms。
    Public Const PCI8522B_ATRTRIG_CH0 As Integer = 0         '通道 0  
    ''' <summary>
    ''' Codes for the ATRTriggerChannel field, one for each of the two channels.
    ''' </summary>
    Public Const PCI8522B_ATRTRIG_CH1 As Integer = 1         '通道 1  
    ' Trigger Mode
    Public Const PCI8522B_TRIGMODE_SOFT As Integer = 0         '单次软件触发
    ''' <summary>
    ''' Codes 0 to 3 for the TriggerSource field. Code 0 is the constant named
    ''' PCI8522B_TRIGMODE_SOFT, declared just above, which completes the sequence.
    ''' </summary>
    Public Const PCI8522B_TRIGSRC_DTR As Integer = 1         '其他卡的触发(同步使用)
    Public Const PCI8522B_TRIGSRC_ATR As Integer = 2         '信号源
    Public Const PCI8522B_TRIGSRC_TRIGGER As Integer = 3         '外部TTL触发信号

    ' Trigger Direction
    Public Const PCI8522B_TRIGDIR_NEGATIVE As Integer = 0         '负方向触发
    ''' <summary>
    ''' Codes for TriggerDir: 0 is negative, 1 is positive and 2 arms both directions.
    ''' </summary>
    Public Const PCI8522B_TRIGDIR_POSITIVE As Integer = 1         '正方向触发
    Public Const PCI8522B_TRIGDIR_NEGAT_POSIT As Integer = 2         '正负方向触发

    ' Clock Source Select
    Public Const PCI8522B_CLOCKSRC_IN As Integer = 0         '内部时钟
    ''' <summary>
    ''' ClockSource codes run 0 to 2. The external 10M code is declared under the name
    ''' PCI8522B_CLOKCSRC_PXI10M and must be referenced with exactly that spelling.
    ''' </summary>
    Public Const PCI8522B_CLOKCSRC_PXI10M As Integer = 1         '外部10M
    ' Clock Source Select
    Public Const PCI8522B_CLOCKSRC_OUT As Integer = 2         '输出时钟


    '自定义用户状态值
    Public Const PCI8522B_STS_TRIGGER0 As Integer = 0         '软件触发0
    ''' <summary>
    ''' Status codes 0 to 7, one per trigger kind named beside each constant, numbered in the same
    ''' sequence as the constants above.
    ''' </summary>
    Public Const PCI8522B_STS_TRIGGER1 As Integer = 1         '软件触发1
    Public Const PCI8522B_STS_TRIGGER2 As Integer = 2         '信号源触发0
    Public Const PCI8522B_STS_TRIGGER3 As Integer = 3         '信号源触发1
    Public Const PCI8522B_STS_TRIGGER4 As Integer = 4         '前段触发
    Public Const PCI8522B_STS_TRIGGER5 As Integer = 5         '后段触发
    Public Const PCI8522B_STS_TRIGGER6 As Integer = 6         '前后段触发
    Public Const PCI8522B_STS_TRIGGER7 As Integer = 7         '中零触发

#End Region

#Region "中转DLL"
    ''' <summary>
    ''' Read, Write and ReadWrite are the values 0, 1 and 2. Create (&amp;H1000) and typeText
    ''' (16384, which is &amp;H4000) each occupy a separate bit, so they can be combined with one of
    ''' the first three. For example, ReadWrite Or Create gives &amp;H1002.
    ''' </summary>
    Public Const PCI8522B_modeRead As Integer = &H0
    Public Const PCI8522B_modeWrite As Integer = &H1
    Public Const PCI8522B_modeReadWrite As Integer = &H2
    Public Const PCI8522B_modeCreate As Integer = &H1000
    Public Const PCI8522B_typeText As Integer = 16384
#End Region


    ''' <summary>
    ''' Sequential layout keeps the fields in declaration order, so the native side sees 18
    ''' consecutive 32-bit integers, 72 bytes in all. Adding, removing or reordering a field shifts
    ''' every later offset and corrupts the parameters passed ByRef.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure PCI8522B_PARA_AD
        Public Frequency As Integer
        Public bChannelArray0 As Integer    '通道0
        Public bChannelArray1 As Integer     '通道1
        ''' <summary>
        ''' InputRange0 and InputRange1 take the PCI8522B_INPUT codes, one range per channel.
        ''' </summary>
        Public InputRange0 As Integer   '增益
        Public InputRange1 As Integer   '增益
        ''' <summary>
        ''' CouplingType0 and CouplingType1 take the PCI8522B_COUPLING codes independently per
        ''' channel.
        ''' </summary>
        Public CouplingType0 As Integer  '耦合
        Public CouplingType1 As Integer  '耦合
        Public M_Length As Integer  '前段长度
        Public N_Length As Integer  '中间长度
        ''' <summary>
        ''' Takes one of the PCI8522B_TRIGMODE codes 0 to 3.
        ''' </summary>
        Public TriggerMode As Integer      '触发方式
        Public TriggerCNT As Integer      '触发次数
        ''' <summary>
        ''' Takes PCI8522B_ATRTRIG_CH0 or PCI8522B_ATRTRIG_CH1.
        ''' </summary>
        Public ATRTriggerChannel As Integer      '触发通道 
        ''' <summary>
        ''' Takes one of the four trigger-source codes 0 to 3.
        ''' </summary>
        Public TriggerSource As Integer      '触发源
        ''' <summary>
        ''' Takes a PCI8522B_TRIGDIR code from 0 to 2.
        ''' </summary>
        Public TriggerDir As Integer      '触发方向(上升，下降，两者)
        Public TrigLevelVolt As Integer    '触发电平
        ''' <summary>
        ''' Takes a clock-source code from 0 to 2.
        ''' </summary>
        Public ClockSource As Integer      '时钟内外
        Public bMasterEn As Integer   '主从
        Public SyncTrigSignal As Integer   '外触发长度
    End Structure

    ''' <summary>
    ''' Five sequential 32-bit integers, 20 bytes, filled in place by PCI8522B_GetDevStatusAD
    ''' through its ByRef argument. The field order must match what the library writes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure PCI8522B_STATUS_AD
        Public bADEanble As Integer
        Public bTrigger As Integer
        Public bComplete As Integer
        Public bAheadTrig As Integer
        Public lCanReadPoint As Integer
    End Structure

End Module
End Namespace
