' Console program that opens a DAM3000M device on a chosen COM port, repeatedly reads a 16-bit
' value from the user and writes its bits to the device's digital outputs. Module-level fields
' hold the handle, settings and per-channel output bytes shared across the steps. The order is
' fixed: create the device, initialize it, set outputs in a loop, then release the handle.
Imports Sys.DAM3000M
Namespace Sys
Module Sys
    Dim hDevice As Integer          '句柄
    Dim lDeviceID As Integer        '设备地址
    Dim wDOValue As UInt16 = 0      'Do状态
    Dim lCOMID As Integer           '端口号
    Dim lBaud As Integer            '波特率
    Dim bRet As Boolean             '返回值
    ''' <summary>
    ''' Sixteen bytes, indexes 0 to 15, each holding 0 or 1 for one output channel.
    ''' </summary>
    Dim bDOSts(15) As Byte
    Dim nRemainder As Integer
    Dim nChannel As Integer
    Dim nIndex As Integer
    Dim strVolt As String
    Dim Info As DAM3000M_DEVICE_INFO
    Dim ChannelNum As Long
    Dim CNTPara As DAM3000M_PARA_CNT
    Dim lBufferSize As Long
    Dim CurrentVal As System.UInt64
    Dim DI_Para As DAM3000M_PARA_DI
    Dim lCount As System.UInt64

    Public Sub Main()
        lDeviceID = 1
        lCOMID = 1
        ' The baud rate is a menu code from 0 to 7, not a bps value; the default 3 stands for 9600
        ' bps in the menu.
        lBaud = 3
        Console.WriteLine("Please select COM ID")
        ' The typed text is converted implicitly to Integer, so non-numeric input throws.
        lCOMID = Console.ReadLine()
        Console.WriteLine("Please select Baud Rate")
        Console.WriteLine(" 0: 1200 bps")
        Console.WriteLine(" 1: 2400 bps")
        Console.WriteLine(" 2: 4800 bps")
        Console.WriteLine(" 3: 9600 bps")
        Console.WriteLine(" 4: 19200 bps")
        Console.WriteLine(" 5: 38400 bps")
        Console.WriteLine(" 6: 57600 bps")
        Console.WriteLine(" 7: 115200 bps")
        lBaud = Console.ReadLine()
        Console.WriteLine("Please input device address")
        lDeviceID = Console.ReadLine()
        'create your dam3000 device,you can use and device control only after create successfully
        hDevice = DAM3000M_CreateDevice(lCOMID)
        If (hDevice = -1) Then
            MsgBox("DAM3000M_CreateDevice error")
            Exit Sub
        End If
        'init your device,then the recently created device can be used by other control
        bRet = DAM3000M_InitDevice(hDevice, lBaud, True, 100)
        ' Creation succeeded by this point, so the handle is released before leaving.
        If bRet = False Then
            Console.WriteLine("initinalize device failed")
            DAM3000M_ReleaseDevice(hDevice)
            Exit Sub
        End If
        Console.WriteLine("Please input Channel count")
        lCount = Console.ReadLine()
        While (Common._kbhit() = 0)
            Console.WriteLine("Please input DO output value!")
            ' Input outside 0 to 65535 makes Convert.ToUInt16 throw.
            wDOValue = Convert.ToUInt16(Console.ReadLine())
            ' Each line masks one bit and shifts it down to 0 or 1, e.g. 5 (binary 101) gives
            ' channels 0 and 2 the value 1 and the rest 0.
            bDOSts(0) = Convert.ToByte((wDOValue And 1) >> 0)
            bDOSts(1) = Convert.ToByte((wDOValue And 2) >> 1)
            bDOSts(2) = Convert.ToByte((wDOValue And 4) >> 2)
            bDOSts(3) = Convert.ToByte((wDOValue And 8) >> 3)
            bDOSts(4) = Convert.ToByte((wDOValue And &H10) >> 4)
            bDOSts(5) = Convert.ToByte((wDOValue And &H20) >> 5)
            bDOSts(6) = Convert.ToByte((wDOValue And &H40) >> 6)
            bDOSts(7) = Convert.ToByte((wDOValue And &H80) >> 7)
            bDOSts(8) = Convert.ToByte((wDOValue And &H100) >> 8)
            bDOSts(9) = Convert.ToByte((wDOValue And &H200) >> 9)
            bDOSts(10) = Convert.ToByte((wDOValue And &H400) >> 10)
            bDOSts(11) = Convert.ToByte((wDOValue And &H800) >> 11)
            bDOSts(12) = Convert.ToByte((wDOValue And &H1000) >> 12)
            bDOSts(13) = Convert.ToByte((wDOValue And &H2000) >> 13)
            bDOSts(14) = Convert.ToByte((wDOValue And &H4000) >> 14)
            bDOSts(15) = Convert.ToByte((wDOValue And &H8000) >> 15)
            ' The channel range runs from 0 to lCount - 1, so a count of 8 writes channels 0 to 7.
            DAM3000M_SetDeviceDO(hDevice, lDeviceID, bDOSts(0), 0, Convert.ToInt32(lCount - 1))
            Console.WriteLine("Press any key to continue, press ESC exit")
            ' 27 is the Escape key code.
            If (Common._getch() = 27) Then
                Exit While
            End If
        End While
        DAM3000M_ReleaseDevice(hDevice)
        ' Waits for one more key before the console closes.
        Common._getch()
    End Sub
End Module
End Namespace
