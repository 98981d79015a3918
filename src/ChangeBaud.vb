''' <summary>
''' Shows the current baud rate taken from MainForm and, on OK with a different rate picked, sends a
''' 7-byte command carrying the selection through MainForm.port_write.
''' </summary>
Public Class ChangeBaud
    Dim send_value() As Byte = {&HFC, &H6, &H13, &H0, &H0, &H0, &HFF}
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' With no selection or an unchanged rate, nothing is sent, but the result is still OK.
        If ComboBox1.SelectedItem Is Nothing OrElse ComboBox1.SelectedItem.ToString = txt_curent_rate.Text Then
        Else
            ' The list index is sent, not the rate text, so reordering the list items changes the
            ' byte sent.
            send_value(4) = ComboBox1.SelectedIndex
            send_value(5) = 0
            send_value(6) = MainForm.calFCS(send_value, 6)
            MainForm.port_write(send_value, send_value.Length, 7)
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ChangeBaud_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK compares the selection against this text.
        txt_curent_rate.Text = MainForm.txt_buad_rate.Text
    End Sub
End Class
