''' <summary>
''' Lets the user change a wakeup value. On load it copies MainForm.txt_wakeup into the
''' current-value field and parses it. On OK it accepts only a whole number from 0 to 65. A changed
''' value goes into byte 4 of a seven-byte frame, which gets a check byte from MainForm.calFCS and
''' is written through MainForm.port_write.
''' </summary>
Public Class ChangeTime
    Dim send_buffer() As Byte = {&HFC, &H6, &H19, &H0, &H0, &H0, &HFF}
    Private user_channel_str As String      '用户输入的通道值
    Private modify_wakeup_int As Byte '用户修改的唤醒值
    Private current_wakeup_int As Byte '系统当前的唤醒值
    Dim temp As Byte = 0
    Dim temp_Index As Byte = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0
        If txt_modifyTime.Text = "" Then
            MessageBox.Show("输入的数值为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Return
        Else
            Try
                ' CByte throws on non-numeric text or values above 255, and values over 65 are
                ' sent to the same Catch, so one message covers all bad input; e.g. "70" is
                ' rejected and "65" is accepted.
                temp = CByte(txt_modifyTime.Text.Trim)
                If temp > 65 Then
                    Throw New System.Exception()
                End If
            Catch ex As Exception
                MessageBox.Show("输入的数值有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
                Return
            End Try
        End If
        modify_wakeup_int = temp
        ' An unchanged value sends nothing, but the dialog still closes with OK.
        If modify_wakeup_int <> current_wakeup_int Then
            send_buffer(4) = modify_wakeup_int
            send_buffer(5) = 0
            send_buffer(6) = MainForm.calFCS(send_buffer, 6)
            MainForm.port_write(send_buffer, send_buffer.Length, 7)
        End If
        MsgBox(modify_wakeup_int.ToString())
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As IntPtr, ByVal lParam As Byte()) As Int32
    Public Const EM_SETCUEBANNER As Int32 = &H1501
    Private Sub ChangeTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The hint appears as grey placeholder text while the box is empty; it is passed as
        ' Unicode bytes ending in a null.
        SendMessage(txt_modifyTime.Handle, EM_SETCUEBANNER, IntPtr.Zero, System.Text.Encoding.Unicode.GetBytes("最大不超过65秒" & vbNullChar))
        temp_Index = 0
        txt_CurrentTime.Text = MainForm.txt_wakeup.Text '加载该值
        Dim temp_curTime() As Char = txt_CurrentTime.Text.Trim.ToCharArray()
        ' An empty field leaves temp unchanged, which is 0 for a new form, so any nonzero entry
        ' then counts as a change.
        If temp_curTime.Length > 0 Then
            temp = CByte(txt_CurrentTime.Text.Trim())
        End If
        current_wakeup_int = temp
    End Sub


End Class
