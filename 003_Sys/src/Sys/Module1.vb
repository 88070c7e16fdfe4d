' Configures one counter channel of a device reached through the DAM3000M library over a serial
' port, then shows its live count until a key is pressed. Main reads the port, baud index and
' device address, opens and initialises the device, and then writes the channel's control, limit,
' initial-value and alarm registers in order. Each 32-bit value for channel Chn sits at a block
' base plus 2*(Chn-1). Counting is enabled before the live count register is loaded. The same
' enable register is written again to stop counting before the handle is released.
Namespace Sys
Module Module1

#Region "外部函数声明"
    'kbhit()函数：判断键盘缓冲区是否有键按下
    '返回值：0代表无按键，1代表有按键
    Declare Function _kbhit Lib "msvcrt" Alias "_kbhit" () As Integer

    '_getch()函数：得到正在按的键，用于停止信息显示

    Declare Function _getch Lib "msvcrt" Alias "_getch" () As Integer
#End Region

#Region "主函数"

    '用于计数的例子，使用CH1-8通道

    '计数器初始为0，设定好上限值和下限值，进行加法计数
    '超过上限时，如果停止计数，再下限超访数值上行加法计数，计数停止；如果重新计数，将达到下限
    '报警输出，然后计数值重置为0，重新加法计数

    Sub Main()

        '设备句柄
        Dim btDevHnd As IntPtr

        ' Holds the result of each device call in turn; it is a success flag, not an exit request.
        Dim bIsExit As Boolean
        Dim nUpCount, nDownCount, nInitialValue, nLowerLimit, nUpperLimit As Integer

        '选择串口
        Console.WriteLine("请选择串口")
        Dim Port As Integer = Convert.ToInt32(Console.ReadLine())

        '请选择波特率
        Console.WriteLine(" 0: 1200 bps")
        Console.WriteLine(" 1: 2400 bps")
        Console.WriteLine(" 2: 4800 bps")
        Console.WriteLine(" 3: 9600 bps")
        Console.WriteLine(" 4: 19200 bps")
        Console.WriteLine(" 5: 38400 bps")
        Console.WriteLine(" 6: 57600 bps")
        Console.WriteLine(" 7: 115200 bps")
        Dim Baud As Integer
        Console.WriteLine("请选择波特率")
        ' The number typed is the menu index 0 to 7, and it is passed as is to
        ' DAM3000M_InitDevice, not as the bit rate itself.
        Baud = Convert.ToInt32(Console.ReadLine())
        '请选择设备地址
        Console.WriteLine("请输入设备地址")
        Dim DevAddress As Integer = Convert.ToInt32(Console.ReadLine())

        ' The returned handle is needed by every later device call.
        btDevHnd = DAM3000M.DAM3000M_CreateDevice(Port)

        '初始化设备
        bIsExit = DAM3000M.DAM3000M_InitDevice(btDevHnd, Baud, 8, 0, 0, 100, 0)
        If (bIsExit = False) Then
            Console.WriteLine("初始化失败！")
            DAM3000M.DAM3000M_ReleaseDevice(btDevHnd)
            Return
        End If

        '***********使能计数寄存器***********
        Console.WriteLine("请输入使能的通道号:")
        ' Chn is 1-based, and every register address below assumes a value from 1 to 8.
        Dim Chn As Integer = Convert.ToInt32(Console.ReadLine())
        ' Starts as 0 so the first writes select the default gate and edge mode; it gains the
        ' overflow bit further down.
        Dim CountControl As UInt16 = 0
        'CH1-CH8的门控引脚为DIO0-DIO7，选择脉冲上升沿启动计数
        DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 80 + Chn - 1, CountControl)
        '1、3、5、7通道只有1个计数，2、4、6、8通道有16位计数和32位计数
        '2、4、6、8通道将32位计数器的D15置1
        If ((Chn Mod 2) = 0) Then
            ' For an even channel such as Chn=4 this writes register 85; for an odd one such as
            ' Chn=3 the line below writes register 76.
            DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 81 + Chn, CountControl)
        Else
            DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 73 + Chn, CountControl)
        End If

        '***********设置溢出控制方式***********
        '计数器状态寄存器80-87，高5位为16位计数控制，第七位为溢出方式
        Console.WriteLine("请选择溢出控制：（0：溢出重开；1：溢出停止)")
        Dim OverFlowControl As UInt16 = System.Convert.ToUInt16(Console.ReadLine())
        ' Shifting the choice into bit 2 turns an input of 1 into the value 4, while 0 leaves
        ' CountControl at 0.
        CountControl = CountControl Or (OverFlowControl << 2)
        ' The same status register as the first write is written again, now with the overflow bit
        ' included.
        DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 80 + Chn - 1, CountControl)

        '***********设置计数值的最小值，最大值，初值***********
        '设置最小值
        Console.WriteLine("请输入计数值最小值：")
        Dim DownCount As Integer = Convert.ToInt32(Console.ReadLine())


        ' Each channel's 32-bit value takes two 16-bit registers, hence the 2*(Chn-1) stride; with
        ' Chn=3 the minimum goes to register 68.
        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 64 + 2 * (Chn - 1), 1, DownCount)
        If (bIsExit = False) Then
            Console.WriteLine("设置计数值最小值失败！")
            Return
        End If

        ' The read back replaces the typed value with what the device holds, so later code sees
        ' the stored minimum.
        bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 64 + 2 * (Chn - 1), 1, DownCount)
        If (bIsExit = False) Then
            Console.WriteLine("获取计数值最小值失败！")
            Return
        End If
        '设置最大值
        Console.WriteLine("请输入计数值最大值：")
        Dim UpCount As Integer = Convert.ToInt32(Console.ReadLine())

        ' The maximum block starts at 32; Chn=3 gives register 36.
        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 32 + 2 * (Chn - 1), 1, UpCount)
        If (bIsExit = False) Then
            Console.WriteLine("设置计数值最大值失败！")
            Return
        End If

        bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 32 + 2 * (Chn - 1), 1, UpCount)
        If (bIsExit = False) Then
            Console.WriteLine("获取计数值最大值失败！")
            Return
        End If

        '设置计数初值,将初值存入计数寄存器
        Console.WriteLine("请输入计数初值：")
        Dim InitialValue As Integer = Convert.ToInt32(Console.ReadLine())

        ' The initial-value block starts at 16; Chn=3 gives register 20.
        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 16 + 2 * (Chn - 1), 1, InitialValue)
        If (bIsExit = False) Then
            Console.WriteLine("设置计数初值失败！")
            Return
        End If

        ' This read-back value is the one later loaded into the live count register once counting
        ' is enabled.
        bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 16 + 2 * (Chn - 1), 1, InitialValue)
        If (bIsExit = False) Then
            Console.WriteLine("获取计数初值失败！")
            Return
        End If


        '***********设置报警方式，负的报警值或0为关闭报警，正数为有报警时计数停止***********

        '设置上限报警值
        Dim UpAlarmEnable As UInt16 = 1 << (Chn - 1)
        ' The enable mask has one bit per channel, so Chn=3 writes 4. An alarm setup failure is
        ' only reported, and setup goes on.
        bIsExit = DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 99, UpAlarmEnable)
        If (bIsExit = False) Then
            Console.WriteLine("设置上限报警使能失败")
        End If

        Console.WriteLine("请输入上限报警值：")
        ' Read as a signed Int32; per the section note, zero or a negative value turns this alarm
        ' off.
        Dim UpAlarmValue As Integer = Convert.ToInt32(Console.ReadLine())

        ' The upper alarm block starts at 160 and the lower one at 192; Chn=3 gives 164 and 196.
        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 160 + ((Chn - 1) * 2), 1, UpAlarmValue)
        If (bIsExit = False) Then
            Console.WriteLine("设置上限报警值失败")
        End If

        bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 160 + ((Chn - 1) * 2), 1, UpAlarmValue)
        If (bIsExit = False) Then
            Console.WriteLine("获取上限报警值失败")
        End If

        '设置下限报警值
        Dim DownAlarmEnable As UInt16 = 1 << (Chn - 1)
        ' Both alarm enables use the same one-bit-per-channel mask, written to registers 99 and
        ' 100.
        bIsExit = DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 100, DownAlarmEnable)
        If (bIsExit = False) Then
            Console.WriteLine("设置下限报警使能失败")
        End If

        Console.WriteLine("请输入下限报警值：")
        Dim DownAlarmValue As Integer = Convert.ToInt32(Console.ReadLine())

        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 192 + ((Chn - 1) * 2), 1, DownAlarmValue)
        If (bIsExit = False) Then
            Console.WriteLine("设置下限报警值失败")
        End If

        bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 192 + ((Chn - 1) * 2), 1, DownAlarmValue)
        If (bIsExit = False) Then
            Console.WriteLine("获取下限报警值失败")
        End If

        '设置输出模式寄存器,如果为0的话，则是设备上的LD引脚会输出一个脉冲，如果是1的话，则会输出一个状态，
        '直到下次方向改变，操作之后才会改变
        bIsExit = DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 101, 0)
        ' Like the other alarm steps, a failure here is only printed and setup continues.
        If (bIsExit = False) Then
            Console.WriteLine("设置报警方式失败")
        End If

        '***********计数使能***********
        Dim CountEnable As UInt16 = 1 << (Chn - 1)
        ' Only this channel's bit is set, so Chn=3 writes 4 and other channels stay disabled.
        bIsExit = DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 98, CountEnable)
        If (bIsExit = True) Then
            Console.WriteLine("计数开始：")
        Else
            Console.WriteLine("设置失败！")
            Return
        End If

        ' This is written after counting is enabled, so the live count register at 2*(Chn-1) starts
        ' from the initial value.
        bIsExit = DAM3000M.DAM3000M_WriteMultiRegsUInt32(btDevHnd, DevAddress, 0 + (2 * (Chn - 1)), 1, InitialValue)
        If (bIsExit = False) Then
            Console.WriteLine("重置计数值失败！")
            Return
        End If

        ' _kbhit does not remove the key from the buffer, so the loop polls and prints as fast as
        ' the device answers until any key arrives.
        While (0 = _kbhit())
            '读取某一通道的计数值
            bIsExit = DAM3000M.DAM3000M_ReadMultiRegsUInt32(btDevHnd, DevAddress, 0 + (2 * (Chn - 1)), 1, nInitialValue)
            ' A failed read returns from Main at once, before the stop write below.
            If (bIsExit = False) Then
                Console.WriteLine("获取计数值失败！")
                Return
            End If
            ' Prints a line such as "ch3:120" for Chn=3 and a count of 120.
            Console.WriteLine("ch{0}:{1}", Chn, nInitialValue)
        End While
        '***********停止计数***********
        CountEnable = 0
        '! ! ! ! ! !计数使能寄存器,写0还是1还是无所谓，只要有写这个寄存器操作，就关闭计数使能
        bIsExit = DAM3000M.DAM3000M_WriteSingleReg(btDevHnd, DevAddress, 98, CountEnable)
        If (bIsExit = True) Then
            Console.WriteLine("计数停止！")
        Else
            Console.WriteLine("设置失败！")
            Return
        End If

        '释放设备句柄
        DAM3000M.DAM3000M_ReleaseDevice(btDevHnd)


        ' Reads the key that ended the polling loop, which _kbhit left in the keyboard buffer.
        _getch()
    End Sub

#End Region

End Module
End Namespace
