''' <summary>
''' Shows the current type copied from MainForm and, when OK is pressed with a different item
''' chosen, sends a seven-byte frame through MainForm.port_write before closing.
''' </summary>
Public Class ChangeType
    Dim send_value() As Byte = {&HFC, 6, &H11, 0, 0, 0, &HFF}

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Nothing is sent when no role is chosen or the chosen role text matches the current one.
        If ComboBox1.SelectedItem Is Nothing OrElse ComboBox1.SelectedItem.ToString() = DeviveType_txt.Text Then
        Else
            ' The combo index, not its text, goes into byte 4; e.g. index 2 gives FC 06 11 00 02
            ' 00 plus the check byte.
            send_value(4) = ComboBox1.SelectedIndex
            send_value(5) = 0
            ' The check byte is computed last because calFCS covers the six bytes set before it.
            send_value(6) = MainForm.calFCS(send_value, 6)
            MainForm.port_write(send_value, send_value.Length, 7)
        End If

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DeviveType_txt.Text = MainForm.nwkType_id.Text

    End Sub
End Class
