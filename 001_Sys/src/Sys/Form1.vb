' Writes one analog output value to a CPCI8302 card. The start button opens the card on first use,
' turns the typed value into a code from 0 to 4095 for the selected range, and writes that code
' with the range index and channel. The load handler preselects the first range and channel so
' both indexes start out valid.
Imports sys
Imports sys.CPCI8302
Namespace sys
Public Class Form1
    ''' <summary>
    ''' -1 means no device is open; the handle is created on the first click and reused by later
    ''' clicks.
    ''' </summary>
    Private hCard As IntPtr = New IntPtr(-1)

    Private Sub Button_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start.Click
        Dim ret As Boolean
        Dim iCardIndex As Integer
        Dim usOv_Data As Int16  '//Conversion Result
        Dim NRType As Integer
        Dim nDaChannel As Integer
        Dim DaVoltage As Single


        iCardIndex = 0
        If hCard = New IntPtr(-1) Then
            hCard = CPCI8302_CreateDevice(iCardIndex)
        End If
        If hCard = New IntPtr(-1) Then
            MsgBox("CPCI8302_CreateDevice Error...")
            Return
        End If
        NRType = SelectOutputRange.SelectedIndex
        nDaChannel = DAChannel.SelectedIndex
        If Not Single.TryParse(TextBox_MV.Text, DaVoltage) Then
            MsgBox("Invalid voltage value")
            Return
        End If
        ' Bipolar ranges add 2048, so zero maps to mid-scale; e.g. range 3 with input 1250 gives
        ' 1250 / 2.44140625 + 2048 = 2560. Indexes other than 0, 1, 3 and 4 end here.
        Select Case NRType
            Case 0 '0--5V
                ' e.g. 2500 / 1.220703125 = 2048; each result is clamped to 0..4095.
                usOv_Data = Math.Min(Math.Max(Int(DaVoltage / 1.220703125), 0), 4095)
            Case 1 '0--10V
                usOv_Data = Math.Min(Math.Max(Int(DaVoltage / 2.44140625), 0), 4095)
            Case 3 '-5--5V
                usOv_Data = Math.Min(Math.Max(Int(DaVoltage / 2.44140625 + 2048), 0), 4095)
            Case 4 '-10--10v
                usOv_Data = Math.Min(Math.Max(Int(DaVoltage / 4.8828125 + 2048), 0), 4095)
            Case Else
                MsgBox("错误的量程")
                Return
        End Select
        If usOv_Data > 4095 Then
            usOv_Data = 4095
        End If
        If usOv_Data < 0 Then
            usOv_Data = 0
        End If
        ret = CPCI8302_WriteDeviceDA(hCard, NRType, usOv_Data, nDaChannel)
        If ret = False Then
            MsgBox("CPCI8302_WriteDeviceDA is Error...")
            Return
        End If
        ' Shows the code that was written, after clamping.
        TextBox2.Text = usOv_Data
    End Sub
  
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectOutputRange.SelectedIndex = 0
        DAChannel.SelectedIndex = 0

    End Sub
End Class
End Namespace
