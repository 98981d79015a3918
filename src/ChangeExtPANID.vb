' Shows a dialog where the user types a new 8-byte extended PAN ID as hex text, packs it into
' bytes, and sends it as a command frame through MainForm.port_write. On load, the current value
' shown on the main form is parsed into Cur_panid_temp. On OK, the entry is parsed the same way
' and compared with that value, and a frame is written only when they differ. The frame is
' send_buffer with the eight bytes at positions 4 to 11 and a checksum from MainForm.calFCS at
' position 12. The KeyPress filter limits typing, while the OK handler re-checks the whole text.
Imports System.Text.RegularExpressions

Public Class ChangeExtPANID

    ''' <summary>
    ''' Fixed 13-byte frame. Bytes 4 to 11 are overwritten with the new ID and byte 12 with the
    ''' checksum before each send, and the other bytes stay as declared.
    ''' </summary>
    Dim send_buffer() As Byte = {&HFC, &H6, &H3, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &HFF}
    Dim user_panid_str As String
    Dim user_panid_int(7) As Byte
    ''' <summary>
    ''' Holds the current ID bytes parsed at load, so OK can skip sending a value equal to it.
    ''' </summary>
    Dim Cur_panid_temp(7) As Byte
    ''' <summary>
    ''' Counts the hex digits consumed so far; digit n goes into byte Fix(n / 2). Both parse
    ''' routines share it and reset it first.
    ''' </summary>
    Dim temp_Index As Byte = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0
        Dim loopA As Byte  '--Send用的循环变量--
        If txt_changed_panid.Text.Trim() = "" Then
            MessageBox.Show("输入的PANID为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Return
        End If
        Dim TempChar() As Char = txt_changed_panid.Text.Trim().ToCharArray()
        Dim TempArr(7) As Byte
        ' The limit is checked before spaces are skipped, so spaces count toward the 16
        ' characters.
        If TempChar.Length > 16 Then
            MessageBox.Show("输入的PANID超过了8个字节!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        For loopA = 0 To TempChar.Length - 1
            Select Case TempChar(loopA)
                Case "0"c To "9"c
                    ' An even index starts a byte with the digit's value, and the following odd
                    ' digit shifts it left four bits and adds itself. For example, "A5" gives 10,
                    ' then (10 << 4) + 5 = 165, which is &HA5. The value is at most 15 before the
                    ' shift, so no bits are lost.
                    If temp_Index Mod 2 = 0 Then
                        TempArr(Fix(temp_Index / 2)) = Convert.ToByte(TempChar(loopA), 16)
                    Else
                        TempArr(Fix(temp_Index / 2)) <<= 4
                        TempArr(Fix(temp_Index / 2)) += Convert.ToByte(TempChar(loopA), 16)
                    End If
                    temp_Index += 1
                Case "A"c To "F"c
                    If temp_Index Mod 2 = 0 Then
                        TempArr(Fix(temp_Index / 2)) = Convert.ToByte(TempChar(loopA), 16)
                    Else
                        TempArr(Fix(temp_Index / 2)) <<= 4
                        TempArr(Fix(temp_Index / 2)) += Convert.ToByte(TempChar(loopA), 16)
                    End If
                    temp_Index += 1
                Case "a"c To "f"c
                    If temp_Index Mod 2 = 0 Then
                        TempArr(Fix(temp_Index / 2)) = Convert.ToByte(TempChar(loopA), 16)
                    Else
                        TempArr(Fix(temp_Index / 2)) <<= 4
                        TempArr(Fix(temp_Index / 2)) += Convert.ToByte(TempChar(loopA), 16)
                    End If
                    temp_Index += 1
                ' Spaces are skipped without advancing temp_Index, so "A5 01" packs the same as
                ' "A501".
                Case " "c
                Case Else
                    MessageBox.Show("输入的PANID有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
            End Select
        Next
        ' Exactly 16 digits are required. An odd count such as 15 gives Fix(7.5) = 7 and is also
        ' rejected.
        If Fix(temp_Index / 2) <> 8 Then
            MessageBox.Show("输入的EXT_PANID不足8个字节！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        user_panid_int = TempArr
        ' Stops at the first differing byte. If all eight match, loopA ends at 8, nothing is sent
        ' and the dialog stays open.
        For loopA = 0 To user_panid_int.Length - 1
            If user_panid_int(loopA) <> Cur_panid_temp(loopA) Then
                Exit For
            End If
        Next
        If loopA <> user_panid_int.Length Then
            send_buffer(4) = user_panid_int(0)
            send_buffer(5) = user_panid_int(1)
            send_buffer(6) = user_panid_int(2)
            send_buffer(7) = user_panid_int(3)
            send_buffer(8) = user_panid_int(4)
            send_buffer(9) = user_panid_int(5)
            send_buffer(10) = user_panid_int(6)
            send_buffer(11) = user_panid_int(7)
            ' The checksum covers the first 12 bytes, so it has to be computed after the ID bytes
            ' are written.
            send_buffer(12) = MainForm.calFCS(send_buffer, 12)
            MainForm.port_write(send_buffer, send_buffer.Length, 13)
            MainForm.ExtPanidFlag = True
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing anything to the port.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeExtPANID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cutr_panid_char() As Char
        Dim Cur_panid_value(7) As Byte
        temp_Index = 0
        ' Unlike the OK handler, this parse silently ignores characters that are not hex digits,
        ' and if there are fewer than 16 digits the trailing bytes stay zero.
        txt_cur_panid.Text = MainForm.nwkMacPan_id.Text
        cutr_panid_char = txt_cur_panid.Text.Trim().ToCharArray()
        If cutr_panid_char.Length > 0 Then
            Dim submit_Index As Byte
            For submit_Index = 0 To cutr_panid_char.Length - 1
                Select Case cutr_panid_char(submit_Index)
                    Case "0"c To "9"c
                        If temp_Index Mod 2 = 0 Then
                            Cur_panid_value(Fix(temp_Index / 2)) = Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        Else
                            Cur_panid_value(Fix(temp_Index / 2)) <<= 4
                            Cur_panid_value(Fix(temp_Index / 2)) += Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        End If
                        temp_Index += 1
                    Case "A"c To "F"c
                        If temp_Index Mod 2 = 0 Then
                            Cur_panid_value(Fix(temp_Index / 2)) = Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        Else
                            Cur_panid_value(Fix(temp_Index / 2)) <<= 4
                            Cur_panid_value(Fix(temp_Index / 2)) += Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        End If
                        temp_Index += 1
                    Case "a"c To "f"c
                        If temp_Index Mod 2 = 0 Then
                            Cur_panid_value(Fix(temp_Index / 2)) = Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        Else
                            Cur_panid_value(Fix(temp_Index / 2)) <<= 4
                            Cur_panid_value(Fix(temp_Index / 2)) += Convert.ToByte(cutr_panid_char(submit_Index), 16)
                        End If
                        temp_Index += 1
                End Select
            Next
        End If
        ' Becomes the baseline that OK_Button_Click compares the entered bytes against.
        Cur_panid_temp = Cur_panid_value
    End Sub

    Private Sub txt_changed_panid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_changed_panid.KeyPress
        ' Every key is rejected by default and allowed again only if it is a hex digit, whitespace
        ' or backspace (code 8); any other key beeps. Pasted text does not pass through this
        ' handler, which is why OK validates again.
        e.Handled = True
        If Regex.IsMatch(e.KeyChar, "^[0-9]|[a-f]|[A-F]|\s") OrElse Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            Beep()
        End If
    End Sub
End Class
