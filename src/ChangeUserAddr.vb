''' <summary>
''' Dialog that lets the user enter a new two-byte network address in hex and writes it out through
''' MainForm. On load it parses the address MainForm currently shows into current_addr_int. On OK it
''' parses the typed text with the same digit-pairing loop into temp and dev_address_int. Only when
''' the two values differ does it fill bytes 4 and 5 of send_buffer, set the last byte from
''' MainForm.calFCS and pass the frame to MainForm.port_write. Both buttons close the dialog with a
''' matching DialogResult.
''' </summary>
Public Class ChangeUserAddr

    ''' <summary>
    ''' Seven-byte frame in which only bytes 4 and 5 (the address) and byte 6 (from calFCS) change
    ''' per send; the other bytes stay fixed.
    ''' </summary>
    Dim send_buffer() As Byte = {&HFC, 6, &HD, 0, 0, 0, &HFF}
    Dim dev_address_str As String
    Dim dev_address_int As UInt16
    Dim current_addr_int As UInt16
    ''' <summary>
    ''' Parsed address, with the high byte in element 0 and the low byte in element 1. Load and OK
    ''' share it, so OK overwrites the value Load parsed.
    ''' </summary>
    Dim temp(1) As Byte
    ''' <summary>
    ''' Count of hex digits accepted so far; digit n goes into temp(n \ 2). It is reset at the start
    ''' of each parse because the field outlives each call.
    ''' </summary>
    Dim temp_Index As Byte = 0
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        temp_Index = 0
        If (ChangeAddr.Text.Trim = "") Then
            MessageBox.Show("输入的网络地址为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If
        ' Fewer than four digits are padded with leading zeros, so both bytes are written.
        Dim str() As Char = ChangeAddr.Text.Trim.Replace(" ", "").PadLeft(4, "0"c).ToCharArray '把得到的字符串存放在数组中  
        For i As Byte = 0 To str.Length - 1
            ' Checked before each character: once four digits are in, Fix(4 / 2) = 2 exceeds 1, so
            ' a fifth digit is refused.
            If Fix(temp_Index / 2) > 1 Then
                MessageBox.Show("输入的PANID超过了FFFF!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Select Case str(i)
                Case "0" To "9"
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        ' Second digit of a pair: the first digit moves to the high nibble and
                        ' this one is added, e.g. "1" then "A" gives 0x1A.
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                Case "A" To "F"
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                Case "a" To "f"
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                    End If
                    temp_Index += 1
                Case " "
                Case Else
                    MessageBox.Show("输入的地址有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select
        Next i
        ' Rebuild the 16-bit value high byte first, e.g. input 1A2B gives temp = {0x1A, 0x2B} and
        ' 0x1A2B.
        dev_address_int = temp(0)
        dev_address_int <<= 8
        dev_address_int += temp(1)
        ' An unchanged address sends nothing but still closes the dialog with OK.
        If dev_address_int <> current_addr_int Then
            ' The frame carries the low byte first: for 0x1A2B, byte 4 is 0x2B and byte 5 is 0x1A.
            send_buffer(4) = temp(1)
            send_buffer(5) = temp(0)
            ' Computed only after the address bytes are set, since calFCS is given the buffer with
            ' 6 as its count.
            send_buffer(6) = MainForm.calFCS(send_buffer, 6)
            MainForm.port_write(send_buffer, send_buffer.Length, 7)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeUserAddr_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        temp_Index = 0
        ' Unlike OK, this parse has no padding or length check, and characters that are not hex
        ' digits are skipped.
        UserAddr.Text = MainForm.nwkUserAddr_id.Text
        Dim str() As Char = UserAddr.Text.Trim.ToCharArray '把得到的字符串存放在数组中  
        If str.Length > 0 Then
            For i As Byte = 0 To str.Length - 1
                Select Case str(i)
                    Case "0" To "9"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                        End If
                        temp_Index += 1
                    Case "A" To "F"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                        End If
                        temp_Index += 1
                    Case "a" To "f"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str(i), 16)
                        End If
                        temp_Index += 1
                End Select
            Next i

        End If
        ' Baseline that OK compares against to decide whether to send the frame.
        current_addr_int = temp(0)
        current_addr_int <<= 8
        current_addr_int += temp(1)

    End Sub
End Class
