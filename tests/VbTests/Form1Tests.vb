Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>001's own DA window, shown under Xvfb, writing to the CPCI8302 stand-in.</summary>
Public Class Form1Tests
    ''' <summary>
    ''' These libc calls let the test point descriptor 2 at a file and restore it afterwards.
    ''' </summary>
    Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ''' <summary>
    ''' The last case expects 50000 mV in range 0 to give the same code as 12000 mV in range 1.
    ''' </summary>
    <Theory>
    <InlineData(0, 1, "2500", 2048)>
    <InlineData(3, 2, "-5000", 0)>
    <InlineData(1, 3, "12000", 4095)>
    <InlineData(0, 0, "50000", 4095)>
    Public Sub StartWritesAndShowsTheCodeOfTheVoltageInTheRange(range As Integer, channel As Integer, mV As String, code As Integer)
        ' The stand-in reports on standard error, which is this process's: it goes to a file meanwhile.
        Dim received = Path.GetTempFileName()
        ' Keeps a duplicate of the real standard error so it can be put back in the Finally block.
        Dim saved = dup(2)
        Using file As New FileStream(received, FileMode.Create)
            dup2(CInt(file.SafeFileHandle.DangerousGetHandle()), 2)
            Try
                Using form As New Sys.Form1()
                    form.Show()
                    ' Controls are found by name, so renaming one in the form breaks this test.
                    CType(form.Controls("SelectOutputRange"), ComboBox).SelectedIndex = range
                    CType(form.Controls("DAChannel"), ComboBox).SelectedIndex = channel
                    form.Controls("TextBox_MV").Text = mV
                    CType(form.Controls("Button_Start"), Button).PerformClick()
                    Assert.Equal(code.ToString(), form.Controls("TextBox2").Text)
                End Using
            Finally
                ' Standard error is restored before the file is read, and the duplicate is closed
                ' so it does not leak.
                dup2(saved, 2)
                close(saved)
            End Try
        End Using
        ' The file is read only after its stream has been closed.
        Assert.Contains($"channel {channel} range {range} code {code}", File.ReadAllText(received))
    End Sub
End Class
