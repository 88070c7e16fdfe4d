' Holds the two structures passed by reference to the native library: PCI8552_PARA_AD for the
' init, save, load and reset calls, and PCI8552_STATUS_AD for PCI8552_GetDevStatusAD. The library
' reads the fields by position, so their order and Int32 types must stay as declared.
Namespace Sys
Partial Module PCI8552


    ''' <summary>
    ''' 该结构描述了设备的AD寄存器
    ''' </summary>
    Public Structure PCI8552_PARA_AD
        Dim bChannelArray0 As Int32
        Dim bChannelArray1 As Int32
        Dim Frequency As Int32
        ''' <summary>
        ''' InputRange0 and InputRange1 each take one of the PCI8552_INPUT_ constants.
        ''' </summary>
        Dim InputRange0 As Int32
        Dim InputRange1 As Int32
        Dim CouplingType As Int32
        Dim M_Length As Int32
        Dim N_Length As Int32
        Dim TriggerMode As Int32
        Dim ATRTriggerChannel As Int32
        Dim TriggerSource As Int32
        Dim TriggerDir As Int32
        Dim TrigLevelVolt As Int32
        Dim TrigCount As Int32
        Dim ClockSource As Int32
        Dim OutClockSource As Int32
        Dim bClockSourceDir As Int32
    End Structure

    '该结构描述了AD设备的状态信息
    Public Structure PCI8552_STATUS_AD

        Dim bADEanble As Int32   '获取AD工作状态 0-AD停止，1-AD已启动
        Dim bTrigger As Int32      '获取AD触发信号状态 0-AD没有被触发 1-AD已触发
        Dim bComplete As Int32     '获取AD停止信号状态 0-AD没有停止 1-AD已停止
        Dim bAheadTrig As Int32    '获取AD前触发信号 0-AD没有触发 1-AD已触发
        Dim lEndAddr As Int32      '获取数据终止地址

    End Structure

End Module
End Namespace
