Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        '启动时打开的主窗体
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Sys.Form1
        End Sub
    End Class
End Namespace
