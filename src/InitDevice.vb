Public Class InitDevice
    ''' <summary>
    ''' BtnGen copies this into NumSerial only when it is nonzero, so zero means no suggested
    ''' serial.
    ''' </summary>
    Public nextsn As Integer

    ''' <summary>
    ''' The value is clamped into NumSerial's range first because a NumericUpDown throws when given
    ''' a value outside Minimum..Maximum. Passing enable False also hides BtnGen.
    ''' </summary>
    Public Sub SetSerial(ByVal serial As Integer, ByVal enable As Boolean)
        If serial < NumSerial.Minimum Then serial = CInt(NumSerial.Minimum)
        If serial > NumSerial.Maximum Then serial = CInt(NumSerial.Maximum)
        NumSerial.Value = serial
        NumSerial.Enabled = enable
        BtnGen.Visible = enable
    End Sub

    Public Function GetSerial() As Integer
        Return CInt(NumSerial.Value)
    End Function

    Public Function GetModuleType() As String
        ' Keeps only the text before the first comma, so an item "A,B" yields "A".
        Return CStr(CbModuleType.SelectedItem).Split(","c)(0)
    End Function

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
        Return
    End Sub

    Private Sub BtnTransmitter_Click(sender As Object, e As EventArgs) Handles BtnTransmitter.Click
        ' Nothing compares equal to "" here, so having no selection also shows the prompt.
        If CbModuleType.SelectedItem = "" Then
            MessageBox.Show("select module type", "Hermes")
            CbModuleType.Focus()
            Return
        End If
        ' The caller tells the buttons apart by result: Yes means transmitter, No means receiver.
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Close()
        Return
    End Sub

    Private Sub BtnReceiver_Click(sender As Object, e As EventArgs) Handles BtnReceiver.Click
        If CbModuleType.SelectedItem = "" Then
            MessageBox.Show("select module type", "Hermes")
            CbModuleType.Focus()
            Return
        End If
        DialogResult = System.Windows.Forms.DialogResult.No
        Close()
        Return
    End Sub

    Private Sub BtnGen_Click(sender As Object, e As EventArgs) Handles BtnGen.Click
        If nextsn <> 0 Then
            NumSerial.Value = nextsn
        End If
    End Sub
End Class
