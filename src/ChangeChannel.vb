''' <summary>
''' Dialog that reads a new channel number and writes a command packet through MainForm's port when
''' it differs from the current one. Load copies MainForm's displayed channel into
''' current_channel_int, and OK compares the user's value against it. On a change, OK patches the
''' shared send_buffer and passes it to MainForm.port_write.
''' </summary>
Public Class ChangeChannel
    Dim send_buffer() As Byte = {&HFC, &H6, &H9, 0, &HB, 0, &HFF}

    Dim user_channel_str As String
    Dim user_channel_int As Byte
    Dim current_channel_int As Byte

    Dim temp As Byte = 0
    Dim temp_Index As Byte = 0

    Public Const EM_SETCUEBANNER As Integer = &H1501
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" ( _
     ByVal hwnd As IntPtr, _
     ByVal wMsg As Integer, _
     ByVal wParam As IntPtr, _
     ByVal lParam As Byte() _
     ) As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0

        If Change_Channel.Text = "" Then
            MessageBox.Show("输入的信道为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Return
        End If

        Try
            temp = CByte(Change_Channel.Text.Trim())
            ' Accepts only 11 to 26 decimal. A non-numeric entry, a negative value or one above
            ' 255 makes CByte throw, and the explicit Throw routes an out-of-range value to the
            ' same message.
            If (temp < &HB) Or (temp > &H1A) Then
                Throw New Exception
            End If
        Catch ex As Exception
            MessageBox.Show("输入的数值有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Return
        End Try
        user_channel_int = temp

        ' When the channel is unchanged, nothing is sent, but the dialog still closes with OK.
        If user_channel_int <> current_channel_int Then
            send_buffer(4) = user_channel_int
            send_buffer(5) = &H0
            ' Byte 6 is set last, so calFCS sees bytes 0 to 5 with the new channel already written
            ' in.
            send_buffer(6) = MainForm.calFCS(send_buffer, 6)
            MainForm.port_write(send_buffer, send_buffer.Length, 7)
        End If

        MsgBox(user_channel_int.ToString)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeChannel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EM_SETCUEBANNER reads a null-terminated UTF-16 string, so Unicode bytes are passed even
        ' through SendMessageA.
        SendMessage(Me.Change_Channel.Handle, EM_SETCUEBANNER, IntPtr.Zero, System.Text.Encoding.Unicode.GetBytes("11到26十进制数据" & vbNullChar))

        temp_Index = 0

        Current_Channel.Text = MainForm.nwkChannel_id.Text
        Dim temp_channel_text() As Char = Current_Channel.Text.Trim.ToCharArray
        ' If the displayed channel is blank, temp is not updated, so current_channel_int keeps
        ' temp's existing value (0 on first load).
        If temp_channel_text.Length > 0 Then
            temp = CByte(Current_Channel.Text.Trim)
        End If
        current_channel_int = temp
    End Sub
End Class
