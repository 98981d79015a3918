Imports System.Text.RegularExpressions

Public Class ChangleKey

    ''' <summary>
    ''' Bytes 4 to 19 are overwritten with the new key in typed order and byte 20 with the checksum
    ''' on every send; bytes 0 to 3 stay fixed.
    ''' </summary>
    Dim send_buffer(20) As Byte
    ''' <summary>
    ''' Counts hex digits parsed so far, skipping spaces.
    ''' </summary>
    Dim temp_Index As Byte = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0
        If txt_changed_key.Text.Trim() = "" Then
            MessageBox.Show("输入的密钥为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Return
        End If
        Dim TempArr(15) As Byte
        ' Two digits are packed into each byte, high nibble first, as in ChangeExtPANID.
        For Each TempChar As Char In txt_changed_key.Text.Trim()
            If TempChar = " "c Then
                Continue For
            End If
            If Not Uri.IsHexDigit(TempChar) Then
                MessageBox.Show("输入的密钥有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            If temp_Index >= 32 Then
                MessageBox.Show("输入的密钥超过了16个字节!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            TempArr(temp_Index \ 2) = (TempArr(temp_Index \ 2) << 4) + Convert.ToByte(TempChar, 16)
            temp_Index += 1
        Next
        If temp_Index < 32 Then
            MessageBox.Show("输入的密钥不足16个字节！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' The current key is shown as 32 hex characters, so the new one is compared in that form.
        If BitConverter.ToString(TempArr).Replace("-", "") <> txt_cur_key.Text.Trim() Then
            send_buffer(0) = &HFC
            send_buffer(1) = &H6
            send_buffer(2) = &H15
            TempArr.CopyTo(send_buffer, 4)
            send_buffer(20) = MainForm.calFCS(send_buffer, 20)
            MainForm.port_write(send_buffer, send_buffer.Length, 21)
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangleKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txt_cur_key.Text = MainForm.txt_Key.Text
    End Sub

    Private Sub txt_changed_key_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_changed_key.KeyPress
        e.Handled = True
        ' Only hex digits, whitespace and backspace (8) get through, and anything else beeps.
        If Regex.IsMatch(e.KeyChar, "^[0-9]|[a-f]|[A-F]|\s") OrElse Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Beep()
        End If
    End Sub
End Class
