''' <summary>
''' Lets the user replace a device's two-byte network address. On load, the current address text
''' from MainForm is read as hexadecimal into current_addr_int. On OK, the typed hex digits are
''' parsed the same way into dev_address_int. Both parses share the temp byte pair and the
''' temp_Index counter, so each handler resets the counter first. Only a changed address is patched
''' into the command buffer, given its last byte from MainForm.calFCS and written with
''' MainForm.port_write.
''' </summary>
Public Class ChangeDevAddr

    ''' <summary>
    ''' Only bytes 4 and 5 (the address) and byte 6 (from calFCS) are rewritten per send; the other
    ''' bytes stay as declared.
    ''' </summary>
    Dim send_buffer As Byte() = {&HFC, &H6, &H4, &H0, &H0, &H0, &HFF}
    '设备地址
    Dim dev_address_str As String
    Dim dev_address_int As UInt16
    Dim current_addr_int As UInt16

    ''' <summary>
    ''' Parsed address, high byte in temp(0) and low byte in temp(1); hex digit n is stored in
    ''' temp(Fix(n / 2)).
    ''' </summary>
    Dim temp(1) As Byte
    ''' <summary>
    ''' Number of hex digits parsed so far: an even count starts a byte, an odd count finishes it.
    ''' </summary>
    Dim temp_Index As Byte = 0

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim i As Byte
        temp_Index = 0

        ' For software ids A2 and A4, a loaded address of 65534 blocks the change; setting
        ' DialogResult closes the modal dialog with OK though nothing is sent.
        If MainForm.software_id.Text.Trim.Equals("A2") Or MainForm.software_id.Text.Trim.Equals("A4") Then
            If current_addr_int = 65534 Then
                MessageBox.Show("未加入网络不能进行网络地址设定！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Exit Sub
            End If
        End If

        If Change_Addr.Text.Trim = "" Then
            MessageBox.Show("输入的网络地址为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        Else

            ' Fewer than four digits are padded with leading zeros, so both bytes are written.
            Dim str_array As Char() = Change_Addr.Text.Trim.Replace(" ", "").PadLeft(4, "0"c).ToCharArray

            For i = 0 To str_array.Length - 1
                ' Checked before each digit is stored, so a fifth digit (temp_Index 4, byte index
                ' 2) is rejected before it could index past temp.
                If Fix(temp_Index / 2) > 1 Then   '判断PANID是否过大  限制PANID为2字节
                    MessageBox.Show("输入的PANID超过了FFFF!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Select Case str_array(i)
                    Case "0"c To "9"c
                        If temp_Index Mod 2 = 0 Then
                            ' An even index starts a new byte, discarding its old value; the next
                            ' digit shifts it up a nibble and adds. With the padding, "ABC"
                            ' gives &H0ABC.
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            ' The byte holds at most &HF here, so the shift loses nothing and
                            ' adding the next digit stays within 255.
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                    Case "A"c To "F"c
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                    Case "a"c To "f"c
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                    Case " "c
                        Continue For
                    ' Any other character, such as "G" or "-", aborts without sending and leaves
                    ' the dialog open.
                    Case Else
                        MessageBox.Show("输入的地址有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                End Select
            Next

            ' For "1A2B", temp is {&H1A, &H2B} and dev_address_int becomes &H1A2B.
            dev_address_int = temp(0)
            dev_address_int <<= 8
            dev_address_int += temp(1)

            ' An unchanged address sends nothing but still closes with OK.
            If dev_address_int <> current_addr_int Then
                ' Low byte goes first, so &H1A2B puts &H2B in byte 4 and &H1A in byte 5; calFCS is
                ' called only after both are set.
                send_buffer(4) = temp(1)
                send_buffer(5) = temp(0)
                send_buffer(6) = MainForm.calFCS(send_buffer, 6)
                MainForm.port_write(send_buffer, send_buffer.Length, 7)
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeDevAddr_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        temp_Index = 0
        ' Parsed without padding or space removal; characters outside the hex ranges are skipped
        ' because the Select has no Case Else.
        Current_Addr.Text = MainForm.nwkDevice_id.Text

        Dim str_array As Char() = Current_Addr.Text.Trim.ToCharArray
        If (str_array.Length > 0) Then

            For i As Byte = 0 To str_array.Length - 1

                Select Case str_array(i)
                    Case "0"c To "9"c
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                    Case "A"c To "F"c
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                    Case "a"c To "f"c
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(str_array(i), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(str_array(i), 16)
                        End If
                        temp_Index += 1
                End Select
            Next

        End If
        ' With empty text no digit is parsed, so the comparison uses whatever bytes temp already
        ' holds.
        current_addr_int = temp(0)
        current_addr_int <<= 8
        current_addr_int += temp(1)
    End Sub
End Class
