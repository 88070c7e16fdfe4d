' Declares managed entry points into the native library named in each Lib clause, along with the
' integer codes and the parameter structure those calls expect. A create call returns an Integer
' handle, and that handle is the first argument of most other device calls. The AD calls pass a
' USB5834_PARA_AD by reference, so the caller's own copy is what the native side reads. Nothing is
' cached in this module. Each function forwards its arguments straight to the native code and
' returns that code's result unchanged.
Namespace Sys
Module USB5834
#Region "constant"
#Region "AD Paramter"
    ''' <summary>
    ''' These two codes go into CheckStsMode and choose what the onboard controller watches before
    ''' it hands over data.
    ''' </summary>
    Public Const USB5834_CHKSTSMODE_HALF As Integer = 0                  '单片机检查半满状态
    Public Const USB5834_CHKSTSMODE_NPT As Integer = 1                   '单片机检查HRDY

    Public Const USB5834_ADMODE_SEQUENCE As Integer = 0                  '序列扫描
    Public Const USB5834_ADMODE_GROUP As Integer = 1                     '多通道组扫描

    ''' <summary>
    ''' These codes go into InputRange. The switch settings in each comment are physical
    ''' preconditions, so the hardware must be set to match the code chosen.
    ''' </summary>
    Public Const USB5834_INPUT_N10000_P10000mV As Integer = 0            '-10000mV~+10000mV，此时要求电流全拨ON
    Public Const USB5834_INPUT_N5000_P5000mV As Integer = 1             '-5000mV~+5000mV，此时要求电流大拨OFF，小拨ON
    Public Const USB5834_INPUT_N2500_P2500mV As Integer = 2              '-2500mV~+2500mV，此时要求电流大拨OFF，小拨OFF
    Public Const USB5834_INPUT_0_P10000mV As Integer = 3                 '0~+10000mV，此时要求电流大拨ON

    ''' <summary>
    ''' A gain code is an exponent of two: code n gives 2^n times gain, so code 3 gives 8 times.
    ''' </summary>
    Public Const USB5834_GAINS_1MULT As Integer = 0                      '增益1倍
    Public Const USB5834_GAINS_2MULT As Integer = 1                      '增益2倍
    Public Const USB5834_GAINS_4MULT As Integer = 2                      '增益4倍
    Public Const USB5834_GAINS_8MULT As Integer = 3                      '增益8倍

    Public Const USB5834_TRIGMODE_SOFT As Integer = 0                    '软件触发模式
    Public Const USB5834_TRIGMODE_POST As Integer = 1                    '普通触发模式

    Public Const USB5834_TRIGSOURCE_ATR As Integer = 0                   '触发源为ATR
    Public Const USB5834_TRIGSOURCE_DTR As Integer = 1                   '触发源为DTR

    Public Const USB5834_TRIGTYPE_EDGE As Integer = 0                    '边沿触发
    Public Const USB5834_TRIGTYPE_PULSE As Integer = 1                   '脉冲触发

    Public Const USB5834_TRIGDIR_NEGATIVE As Integer = 0                 '下降沿触发
    Public Const USB5834_TRIGDIR_POSITIVE As Integer = 1                 '上升沿触发
    ''' <summary>
    ''' With TriggerDir set to this value, the trigger fires on both rising and falling edges.
    ''' </summary>
    Public Const USB5834_TRIGDIR_POSIT_NEGAT As Integer = 2              '上升/下降沿触发

    Public Const USB5834_GNDMODE_SE As Integer = 0                       '采用SE接地
    Public Const USB5834_GNDMODE_DI As Integer = 1                       '采用DI接地

    Public Const USB5834_GATEMODE_POSITIVE_0 As Integer = 0              '正高电平0
    Public Const USB5834_GATEMODE_RISING_1 As Integer = 1                '上升沿1
    Public Const USB5834_GATEMODE_POSITIVE_2 As Integer = 2              '正高电平2
    Public Const USB5834_GATEMODE_POSITIVE_3 As Integer = 3              '正高电平3
    Public Const USB5834_GATEMODE_POSITIVE_4 As Integer = 4              '正高电平4
    Public Const USB5834_GATEMODE_RISING_5 As Integer = 5                '上升沿5

    Public Const USB5834_MAX_AD_CHANNELS As Integer = 30                '模数最大通道数
#End Region

#Region "define fifo length"
    ''' <summary>
    ''' Each depth is the multiple of 256 given in its comment, for example 4*256 = 1024. The depth
    ''' doubles from one code to the next, from 1024 for 7202 up to 32768 for 7207.
    ''' </summary>
    Public Const FIFO_IDT7202_LENGTH As Integer = 1024                   'FIFO的深度为4*256
    Public Const FIFO_IDT7203_LENGTH As Integer = 2048                   'FIFO的深度为8*256
    Public Const FIFO_IDT7204_LENGTH As Integer = 4096                   'FIFO的深度为16*256
    Public Const FIFO_IDT7205_LENGTH As Integer = 8192                   'FIFO的深度为32*256
    Public Const FIFO_IDT7206_LENGTH As Integer = 16384                  'FIFO的深度为64*256
    Public Const FIFO_IDT7207_LENGTH As Integer = 32768                  'FIFO深度为128*256
#End Region
#End Region

#Region "Type"
    ''' <summary>
    ''' Structure fields declared with Dim are public, and the structure uses sequential layout. Its
    ''' sixteen 4-byte Integer fields make a 64-byte block, so the native side depends on both the
    ''' field order and the field types staying exactly as declared.
    ''' </summary>
    Public Structure USB5834_PARA_AD                                                 ' 模数参数
        Dim CheckStsMode As Integer                                        '检查状态方式：单片机检查半满或HRDY
        Dim ADMode As Integer                                              'AD的采样方式：序列扫描,多通道组扫描
        Dim FirstChannel As Integer                                        'AD的采样首通道0~31
        Dim LastChannel As Integer                                         'AD的采样末通道0~31
        Dim Frequency As Integer                                           '采样频率
        Dim InputRange As Integer                                          '输入范围
        Dim GroupInterval As Integer
        Dim LoopsOfGroup As Integer                                        '重复次数
        Dim Gains As Integer                                               '增益
        Dim TriggerMode As Integer                                         '触发模式：软件触发，普通触发
        Dim TriggerSource As Integer                                       '触发源，ATR，DTR
        Dim TriggerType As Integer                                         '触发方式
        Dim TriggerDir As Integer                                          '触发方向
        Dim TrigLevelVolt As Integer                                       '触发门槛
        Dim TrigWindow As Integer                                          '触发窗口
        Dim GroundingMode As Integer                                       '接地方式
    End Structure
#End Region

#Region "exported function declaration"

#Region "ini function"
    ''' <summary>
    ''' If the argument is omitted it takes the value Nothing, which for an Integer is 0, so the
    ''' call opens logical ID 0.
    ''' </summary>
    Public Declare Function USB5834_CreateDevice Lib "USB5834_64" (Optional ByVal DeviceLgcID As Integer = Nothing) As Integer
    Declare Function USB5834_CreateDeviceEx Lib "USB5834_64" (Optional ByVal DevicePhysID As Integer = Nothing) As Integer
    Public Declare Function USB5834_GetDeviceCount Lib "USB5834_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs come back to the caller through the ByRef parameters, not through the return value.
    ''' </summary>
    Public Declare Function USB5834_GetDeviceCurrentID Lib "USB5834_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Public Declare Function USB5834_ListDeviceDlg Lib "USB5834_64" () As Integer
    Public Declare Function USB5834_ResetDevice Lib "USB5834_64" (ByVal hDevice As Integer) As Integer
    Public Declare Function USB5834_ReleaseDevice Lib "USB5834_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Because the structure is passed ByRef, the native code receives the address of the caller's
    ''' structure rather than a copy.
    ''' </summary>
    Public Declare Function USB5834_InitDeviceAD Lib "USB5834_64" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

    ''' <summary>
    ''' The UShort array is marshaled as a pointer to its first element. It must therefore hold at
    ''' least nReadSizeWords elements, and the count is written back through nRetSizeWords.
    ''' </summary>
    Public Declare Function USB5834_ReadDeviceAD Lib "USB5834_64" (ByVal hDevice As Integer, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Public Declare Function USB5834_ReleaseDeviceAD Lib "USB5834_64" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' Save, Load and Reset all take the structure ByRef, so Load and Reset can write into the
    ''' caller's structure.
    ''' </summary>
    Public Declare Function USB5834_SaveParaAD Lib "USB5834_64" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer
    Public Declare Function USB5834_LoadParaAD Lib "USB5834_64" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer
    Public Declare Function USB5834_ResetParaAD Lib "USB5834_64" (ByVal hDevice As Integer, ByRef pADPara As USB5834_PARA_AD) As Integer

#End Region

#Region "CNT function"
    ''' <summary>
    ''' The control mode, counter value and channel are all passed as unsigned 32-bit values. The
    ''' matching read call writes the counter value back through pCNTVal.
    ''' </summary>
    Public Declare Function USB5834_SetDeviceCNT Lib "USB5834_64" (ByVal hDevice As Integer, _
                                           ByVal ContrlMode As UInt32, _
                                           ByVal CNTVal As UInt32, _
                                           ByVal ulChannel As UInt32) As Integer

    Public Declare Function USB5834_GetDeviceCNT Lib "USB5834_64" (ByVal hDevice As Integer, _
                                               ByRef pCNTVal As UInt32, _
                                               ByVal ulChannel As UInt32) As Integer

#End Region

#Region "DIO function"
    ''' <summary>
    ''' The caller allocates these Byte arrays, and the arrays are passed as pointers to their
    ''' elements.
    ''' </summary>
    Public Declare Function USB5834_GetDeviceDI Lib "USB5834_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Integer
    Public Declare Function USB5834_SetDeviceDO Lib "USB5834_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Integer
#End Region

#Region "version function"
    ''' <summary>
    ''' The firmware version and the driver version are both returned through the ByRef UInt32
    ''' parameters.
    ''' </summary>
    Declare Function USB5834_GetDevVersion Lib "USB5834_64" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Integer
#End Region

    ''' <summary>
    ''' The Long value returned here is the handle type that ReleaseSystemEvent accepts, and the
    ''' release call reports its outcome as a Boolean.
    ''' </summary>
    Declare Function USB5834_CreateSystemEvent Lib "USB5834_64" (ByVal [void] As Object) As Long
    Declare Function USB5834_ReleaseSystemEvent Lib "USB5834_64" (ByVal hEvent As Long) As Boolean

#End Region

End Module
End Namespace
