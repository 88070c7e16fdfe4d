Imports System.Diagnostics
Imports System.IO
Imports System.Text
Imports System.Threading

''' <summary>
''' Starts one of the built programs as its user does: mono, with the stand-ins of stubs/, and a
''' folder of its own for the DAM3000M stand-in's register files.
''' </summary>
Friend NotInheritable Class Run
    Implements IDisposable

    ''' <summary>
    ''' Walks up from the test assembly's folder until it reaches a folder containing stubs/.
    ''' </summary>
    Public Shared ReadOnly Root As String = FindRoot()
    Private ReadOnly process As Process
    ''' <summary>The folder where the DAM3000M stand-in keeps the modules' registers.</summary>
    Public ReadOnly Registers As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly printed As New StringBuilder(), reported As New StringBuilder()
    ''' <summary>
    ''' Offset into printed up to which WaitFor has already searched, so each wait sees only later
    ''' output.
    ''' </summary>
    Private searched As Integer

    Private Shared Function FindRoot() As String
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            ' Trailing slash is trimmed so GetDirectoryName drops the last folder instead of
            ' returning the same path.
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        Return dir
    End Function

    Public Sub New(exe As String)
        Dim start As New ProcessStartInfo("mono", Path.Combine(Root, exe)) With {
            .UseShellExecute = False,
            .RedirectStandardInput = True,
            .RedirectStandardOutput = True,
            .RedirectStandardError = True,
            .StandardOutputEncoding = Encoding.UTF8
        }
        Directory.CreateDirectory(Registers)
        start.EnvironmentVariables("LD_LIBRARY_PATH") = Path.Combine(Root, "stubs", "lib")
        ' A UTF-8 locale lets the Chinese prompts match StandardOutputEncoding.
        start.EnvironmentVariables("LANG") = "C.UTF-8"
        start.EnvironmentVariables("TMPDIR") = Registers
        process = Process.Start(start)
        ' Both handlers run on other threads, which is why each buffer is locked in Append and in
        ' the properties.
        AddHandler process.OutputDataReceived, Sub(s, e) Append(printed, e.Data)
        AddHandler process.ErrorDataReceived, Sub(s, e) Append(reported, e.Data)
        ' The handlers are attached before reading starts, so no early line is missed.
        process.BeginOutputReadLine()
        process.BeginErrorReadLine()
    End Sub

    Private Shared Sub Append(text As StringBuilder, line As String)
        SyncLock text
            text.AppendLine(line)
        End SyncLock
    End Sub

    Public ReadOnly Property Output As String
        Get
            SyncLock printed
                Return printed.ToString()
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property Errors As String
        Get
            SyncLock reported
                Return reported.ToString()
            End SyncLock
        End Get
    End Property

    ''' <summary>Waits until the program prints text, after what the last wait saw; returns what it printed meanwhile.</summary>
    Public Function WaitFor(text As String) As String
        Dim clock = Stopwatch.StartNew()
        Do
            Dim exited = process.HasExited
            ' Once the process has ended, WaitForExit with no timeout also waits for the
            ' redirected output to drain, so the last lines are in printed.
            If exited Then process.WaitForExit()
            SyncLock printed
                ' For example, with searched at 40 and 100 characters printed, only the 60 new
                ' ones are searched.
                Dim fresh = printed.ToString(searched, printed.Length - searched)
                searched = printed.Length
                If fresh.Contains(text) Then Return fresh
            End SyncLock
            ' Stops after the program has exited or after 30 seconds, then fails with what was
            ' printed.
            If exited OrElse clock.ElapsedMilliseconds > 30000 Then Exit Do
            Thread.Sleep(20)
        Loop
        Dim seen = Output
        ' Only the last 2000 characters of output are shown, followed by all of standard error.
        Throw New Exception("never printed """ & text & """; it ended with:" & vbLf & seen.Substring(Math.Max(0, seen.Length - 2000)) & Errors)
    End Function

    Public Sub Type(keys As String)
        process.StandardInput.Write(keys)
        process.StandardInput.Flush()
    End Sub

    ''' <summary>Types a line at the prompt, once the program has printed it.</summary>
    Public Sub Answer(prompt As String, line As String)
        WaitFor(prompt)
        ' Sends a bare line feed as the line ending, then flushes it through Type.
        Type(line & vbLf)
    End Sub

    Public Function [Exit]() As Integer
        If Not process.WaitForExit(30000) Then Throw New Exception("the program did not end:" & vbLf & Output)
        ' The second wait, with no timeout, lets the redirected output finish after the timed wait
        ' succeeds.
        process.WaitForExit()
        Return process.ExitCode
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that fails early would otherwise leave the program running.
        If Not process.HasExited Then process.Kill()
        process.Dispose()
    End Sub
End Class
