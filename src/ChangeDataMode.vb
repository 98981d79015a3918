''' <summary>
''' Lets the user enter a new data transmission mode as hex text and sends it over the main form's
''' port only when it differs from the current mode. Load reads the current mode text from MainForm
''' and parses it with the same hex-pair routine the OK handler uses, keeping its first byte in
''' current_data_mode_int. On OK, the entered text is parsed into the shared temp array. Only
''' temp(0) is compared and, if changed, put into the frame, checksummed through MainForm.calFCS and
''' written through MainForm.port_write. Both handlers reset temp_Index first because temp and
''' temp_Index are shared fields.
''' </summary>
Public Class ChangeDataMode

    ''' <summary>
    ''' Seven-byte command frame. The OK handler overwrites only bytes 4 to 6 (mode value, a zero
    ''' byte, checksum) and keeps the leading bytes as set here.
    ''' </summary>
    Dim send_buffer() As Byte = {&HFC, 6, &H12, 0, 0, 0, &HFF}
    Dim user_data_mode_str As String
    Dim user_data_mode_int As UInt16 '用户输入的数值
    Dim current_data_mode_int As UInt16 '已有的数值
    ''' <summary>
    ''' Holds two bytes (indices 0 and 1), each filled high nibble first. Only element 0 is read
    ''' after parsing.
    ''' </summary>
    Private temp(1) As Byte '存储字符串转化为16进制数据
    ''' <summary>
    ''' Counts the hex digits consumed so far. Digit n goes to temp(n \ 2): an even n starts a byte
    ''' and an odd n completes it.
    ''' </summary>
    Private temp_Index As Byte = 0 '临时缓冲区的索引

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0
        If Set_data_mode.Text.Trim = "" Then
            MessageBox.Show("输入的数据传输方式为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        Dim str As Char() = Set_data_mode.Text.Trim.ToCharArray
        For i As Byte = 0 To str.Length - 1

            ' Once four digits are consumed, Fix(4 / 2) = 2 would point past temp's end, so any
            ' further character is rejected, including a space.
            If Fix(temp_Index / 2) > 1 Then
                MessageBox.Show("输入的PANID超过了FFFF!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If str(i) >= "0" AndAlso str(i) <= "9" Then '字符为0-9
                If temp_Index Mod 2 = 0 Then
                    ' An even index starts a new byte with this digit's value. The character is
                    ' converted as a one-character base-16 string.
                    temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                Else
                    ' An odd index shifts the stored nibble up and adds the new one. For "1A", '1'
                    ' sets temp(0) = 1, then 'A' gives 1 << 4 = 16, plus 10 = 26 (&H1A).
                    temp(Fix(temp_Index / 2)) <<= 4
                    temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                End If
                temp_Index += 1
            ElseIf str(i) >= "A" AndAlso str(i) <= "F" Then '字符为A-F
                If temp_Index Mod 2 = 0 Then
                    temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                Else
                    temp(Fix(temp_Index / 2)) <<= 4
                    temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                End If
                temp_Index += 1
            ElseIf str(i) >= "a" AndAlso str(i) <= "f" Then  '字符为a-f
                If temp_Index Mod 2 = 0 Then
                    temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                Else
                    temp(Fix(temp_Index / 2)) <<= 4
                    temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                End If
                temp_Index += 1
            ElseIf str(i) = " " Then  '是空格
            Else
                MessageBox.Show("输入的十六进制数据有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' Only the first byte counts, so "0102" yields 1, and a lone digit such as "5" yields 5.
        user_data_mode_int = temp(0)
        ' An unchanged value sends nothing, yet the dialog still closes with OK.
        If (user_data_mode_int = current_data_mode_int) Then '数值没有变化
        Else
            send_buffer(4) = temp(0)
            send_buffer(5) = 0
            ' The checksum is computed after bytes 4 and 5 are set, so the call sees the new mode
            ' value and the count of 6.
            send_buffer(6) = MainForm.calFCS(send_buffer, 6) '计算数据帧中的FCS
            MainForm.port_write(send_buffer, send_buffer.Length, 7) ''写之前的参数
        End If

        ' Set only here, so the early exits above leave the dialog open for a correction.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes with Cancel without sending anything.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ChangeDataMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        temp_Index = 0
        Current_data_mode.Text = MainForm.data_trans_mode.Text

        Dim str As Char() = Current_data_mode.Text.Trim.ToCharArray

        ' With empty text the loop is skipped, so temp(0) keeps whatever value it already holds.
        If str.Length > 0 Then '处Current_data_mode字符串长度有效

            ' Unlike the OK handler, this loop skips non-hex characters silently and checks no
            ' digit limit.
            For i As Byte = 0 To str.Length - 1
                If str(i) >= "0" AndAlso str(i) <= "9" Then '字符为0-9
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                ElseIf str(i) >= "A" AndAlso str(i) <= "F" Then '字符为A-F
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                ElseIf str(i) >= "a" AndAlso str(i) <= "f" Then  '字符为a-f
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                End If

            Next

        End If

        ' This becomes the baseline that the OK handler compares against. It is read once, when
        ' the dialog loads.
        current_data_mode_int = temp(0)

    End Sub

End Class
