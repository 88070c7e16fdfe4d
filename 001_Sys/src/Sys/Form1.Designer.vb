Namespace sys
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SelectOutputRange = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DAChannel = New System.Windows.Forms.ComboBox()
        Me.选择通道 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_MV = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_Start = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SelectOutputRange
        '
        Me.SelectOutputRange.FormattingEnabled = True
        Me.SelectOutputRange.Items.AddRange(New Object() {"０　～　５Ｖ", "０　～　１０Ｖ", "０　～　１０．８Ｖ", "－５Ｖ　～　５Ｖ", "－１０Ｖ　～　１０Ｖ", "－１０．８Ｖ　～　１０．８Ｖ"})
        Me.SelectOutputRange.Location = New System.Drawing.Point(94, 27)
        Me.SelectOutputRange.Name = "SelectOutputRange"
        Me.SelectOutputRange.Size = New System.Drawing.Size(158, 20)
        Me.SelectOutputRange.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "选择量程"
        '
        'DAChannel
        '
        Me.DAChannel.FormattingEnabled = True
        Me.DAChannel.Items.AddRange(New Object() {"０", "１", "２", "３"})
        Me.DAChannel.Location = New System.Drawing.Point(94, 69)
        Me.DAChannel.Name = "DAChannel"
        Me.DAChannel.Size = New System.Drawing.Size(159, 20)
        Me.DAChannel.TabIndex = 2
        '
        '选择通道
        '
        Me.选择通道.AutoSize = True
        Me.选择通道.Location = New System.Drawing.Point(19, 77)
        Me.选择通道.Name = "选择通道"
        Me.选择通道.Size = New System.Drawing.Size(53, 12)
        Me.选择通道.TabIndex = 3
        Me.选择通道.Text = "选择通道"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "输出恒定值（mV）"
        '
        'TextBox_MV
        '
        Me.TextBox_MV.Location = New System.Drawing.Point(142, 120)
        Me.TextBox_MV.Name = "TextBox_MV"
        Me.TextBox_MV.Size = New System.Drawing.Size(110, 21)
        Me.TextBox_MV.TabIndex = 5
        Me.TextBox_MV.Text = "0"
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(142, 167)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(110, 21)
        Me.TextBox2.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "输出码值（LSB）"
        '
        'Button_Start
        '
        Me.Button_Start.Location = New System.Drawing.Point(33, 221)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(219, 26)
        Me.Button_Start.TabIndex = 8
        Me.Button_Start.Text = "开始"
        Me.Button_Start.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(258, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "mV"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button_Start)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox_MV)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.选择通道)
        Me.Controls.Add(Me.DAChannel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SelectOutputRange)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectOutputRange As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DAChannel As System.Windows.Forms.ComboBox
    Friend WithEvents 选择通道 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MV As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button_Start As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
End Namespace
