Imports Xunit

''' <summary>002's DO program and 003's counter program, run as their user runs them, on the DAM3000M stand-in.</summary>
Public Class Dam3000MTests
    ''' <summary>
    ''' Both paths are relative to Run.Root, the folder that holds stubs/.
    ''' </summary>
    Const DoProgram = "002_Sys/src/bin/Debug/net48/Sys002.exe"
    Const CounterProgram = "003_Sys/src/bin/Debug/net48/Sys003.exe"

    <Fact>
    Public Sub TheDoProgramSetsEachLineFromABitOfTheTypedValueUntilEsc()
        Using run As New Run(DoProgram)
            run.Answer("Please select COM ID", "1")
            run.Answer("Please select Baud Rate", "3")
            run.Answer("Please input device address", "1")
            run.Answer("Please input Channel count", "4")
            ' With four channels, 5 is binary 0101, which the assertion below expects as DO0=1,
            ' DO1=0, DO2=1 and DO3=0.
            run.Answer("Please input DO output value!", "5")
            run.WaitFor("press ESC exit")
            run.Type(ChrW(27))
            run.Type("x") ' the key that it waits for before it ends
            Assert.Equal(0, run.Exit())
            Assert.Contains("DAM3000M COM1 address 1: DO0=1 DO1=0 DO2=1 DO3=0" & Environment.NewLine, run.Errors)
        End Using
    End Sub

    ''' <summary>
    ''' The expected control value follows the overflow answer: 0 leaves the register at 0, and 1
    ''' sets bit 2, giving 4.
    ''' </summary>
    <Theory>
    <InlineData("3", "0", 0)>
    <InlineData("8", "1", 4)>
    Public Sub TheCounterProgramCountsFromTheInitialValueUntilAKey(channel As String, overflow As String, control As Integer)
        Using run As New Run(CounterProgram)
            run.Answer("请选择串口", "1")
            run.Answer("请选择波特率", "3")
            run.Answer("请输入设备地址", "1")
            run.Answer("请输入使能的通道号", channel)
            run.Answer("请选择溢出控制", overflow)
            run.Answer("请输入计数值最小值", "10")
            run.Answer("请输入计数值最大值", "1000")
            run.Answer("请输入计数初值", "100")
            run.Answer("请输入上限报警值", "900")
            run.Answer("请输入下限报警值", "20")
            ' Seeing the initial value 100 on the chosen channel shows that counting has started
            ' before a key is typed.
            run.WaitFor("ch" & channel & ":100")
            run.Type("x")
            run.WaitFor("计数停止！")
            Assert.Equal(0, run.Exit())
            ' Any message containing the failure word means one of the driver calls returned
            ' False.
            Assert.DoesNotContain("失败", run.Output)
            ' Channel n's control register, 80 + n - 1, holds the overflow mode in bit 2.
            Dim registers = IO.File.ReadAllBytes(IO.Path.Combine(run.Registers, "DAM3000M-COM1-1.reg"))
            ' Each register takes two bytes of the file, so channel 8 reads register 87 at byte
            ' offset 174.
            Assert.Equal(control, BitConverter.ToUInt16(registers, (79 + CInt(channel)) * 2))
        End Using
    End Sub

    <Theory>
    <InlineData(DoProgram, "Please select COM ID", "Please select Baud Rate", "Please input device address", "initinalize device failed")>
    <InlineData(CounterProgram, "请选择串口", "请选择波特率", "请输入设备地址", "初始化失败！")>
    Public Sub ABaudIndexPastSevenFailsTheInitialisation(program As String, portPrompt As String, baudPrompt As String, addressPrompt As String, failure As String)
        Using run As New Run(program)
            run.Answer(portPrompt, "1")
            ' The baud index must be 0 to 7, so 9 has to make initialisation fail.
            run.Answer(baudPrompt, "9")
            run.Answer(addressPrompt, "1")
            run.WaitFor(failure)
            ' After reporting the failure, each program still ends with exit code 0.
            Assert.Equal(0, run.Exit())
        End Using
    End Sub
End Class
