Namespace Sys
''' <summary>
''' Declarations of the DAM3000M serial (COM port) I/O module's driver library, DAM3000M_32.dll.
''' A handle comes from DAM3000M_CreateDevice, -1 on failure; every other call names the module by
''' its device address on that port. Boolean results are marshaled as 4-byte Win32 BOOL.
''' </summary>
Public Module DAM3000M

    ' 002的Sys.vb只声明了这三种结构的变量，未使用其成员
    Public Structure DAM3000M_DEVICE_INFO
        Dim DeviceType As Integer
    End Structure

    Public Structure DAM3000M_PARA_CNT
        Dim WorkMode As Integer
    End Structure

    Public Structure DAM3000M_PARA_DI
        Dim InputMode As Integer
    End Structure

    '创建设备句柄，lPortNum为串口号
    Declare Function DAM3000M_CreateDevice Lib "DAM3000M_32.dll" (ByVal lPortNum As Integer) As IntPtr

    '初始化串口，lBaud为波特率序号0～7
    Declare Function DAM3000M_InitDevice Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lBaud As Integer, ByVal bCheck As Boolean, ByVal lTimeOut As Integer) As Boolean
    Declare Function DAM3000M_InitDevice Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lBaud As Integer, ByVal lDataBits As Integer, ByVal lStopBits As Integer, ByVal lParity As Integer, ByVal lTimeOut As Integer, ByVal lReserved As Integer) As Boolean

    '设置DO，byDOSts为通道lFirstChannel～lLastChannel的状态数组的首元素
    Declare Function DAM3000M_SetDeviceDO Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lDeviceAddr As Integer, ByRef byDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '写一个16位寄存器
    Declare Function DAM3000M_WriteSingleReg Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lDeviceAddr As Integer, ByVal lRegAddr As Integer, ByVal wValue As UInt16) As Boolean

    '读写从lFirstReg起的lCount个32位值，每个占两个寄存器
    Declare Function DAM3000M_WriteMultiRegsUInt32 Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lDeviceAddr As Integer, ByVal lFirstReg As Integer, ByVal lCount As Integer, ByRef lValue As Integer) As Boolean
    Declare Function DAM3000M_ReadMultiRegsUInt32 Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr, ByVal lDeviceAddr As Integer, ByVal lFirstReg As Integer, ByVal lCount As Integer, ByRef lValue As Integer) As Boolean

    '释放设备句柄
    Declare Function DAM3000M_ReleaseDevice Lib "DAM3000M_32.dll" (ByVal hDevice As IntPtr) As Boolean

End Module
End Namespace
