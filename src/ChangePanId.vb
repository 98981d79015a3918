''' <summary>
''' Lets the user enter a new PAN ID as hex digits and, if it differs from the one MainForm shows,
''' sends it through MainForm.port_write as a seven-byte frame. On load, the current ID is read from
''' MainForm.nwkPan_id and packed into current_panid_int. On OK, the entered text is parsed by the
''' same nibble-packing loop into the shared temp bytes and compared with it. Both handlers reset
''' temp_Index first, because temp and temp_Index are fields reused by both.
''' </summary>
Public Class ChangePanId
    ''' <summary>
    ''' Frame template: bytes 4 and 5 receive the new ID and byte 6 the result of MainForm.calFCS,
    ''' while the other bytes stay fixed.
    ''' </summary>
    Private send_buffer() As Byte = {&HFC, &H6, &H2, &H0, &H0, &H0, &HFF}
    Private user_panid_str As String
    Private user_panid_int As UInt16
    Private current_panid_int As UInt16
    ''' <summary>
    ''' Two bytes packed from hex digits, high byte first; temp_Index counts the digits consumed, so
    ''' digit n lands in temp(n \ 2).
    ''' </summary>
    Dim temp(1) As Byte
    Dim temp_Index As Byte = 0
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        temp_Index = 0
        If Change_Panid.Text.Trim = "" Then
            MessageBox.Show("输入的PANID为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        Dim array_panid() As Char
        ' Fewer than four digits are padded with leading zeros, so both bytes are written.
        array_panid = Change_Panid.Text.Trim.Replace(" ", "").PadLeft(4, "0"c).ToCharArray
        Dim x As Byte
        For x = 0 To array_panid.Length - 1
            ' Checked before each digit: after four digits temp_Index is 4 and Fix(4/2) is 2, so a
            ' fifth digit is rejected as exceeding FFFF.
            If Fix(temp_Index / 2) > 1 Then
                MessageBox.Show("输入的PANID超过了FFFF!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Select Case array_panid(x)
                Case "0" To "9"
                    ' An even count starts a byte with its high nibble; an odd count shifts that
                    ' up and adds the low nibble, e.g. "A2" gives &HA, then &HA0 + 2 = &HA2.
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                    End If
                    temp_Index += 1
                Case "A" To "F"
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                    End If
                    temp_Index += 1
                Case "a" To "f"
                    If temp_Index Mod 2 = 0 Then
                        temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                    Else
                        temp(Fix(temp_Index / 2)) <<= 4
                        temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                    End If
                    temp_Index += 1
                ' Spaces were already removed above, so this case matches nothing here.
                Case " "
                Case Else
                    MessageBox.Show("输入的PANID有错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
            End Select
        Next
        ' Recombines the high and low bytes, e.g. "1A2" padded to "01A2" gives temp = {&H01, &HA2}
        ' and &H01A2.
        user_panid_int = temp(0)
        user_panid_int <<= 8
        user_panid_int += temp(1)
        ' An unchanged ID sends nothing, but the dialog still closes with OK.
        If Not (user_panid_int = current_panid_int) Then
            ' The ID is written low byte first: &H01A2 puts &HA2 at index 4 and &H01 at index 5.
            send_buffer(4) = temp(1)
            send_buffer(5) = temp(0)
            ' Must run after the ID bytes are placed, since it is passed the updated buffer and
            ' its result fills the final byte.
            send_buffer(6) = MainForm.calFCS(send_buffer, 6)
            MainForm.port_write(send_buffer, send_buffer.Length, 7)

        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without sending anything.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangePanId_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        temp_Index = 0
        Current_PanId.Text = MainForm.nwkPan_id.Text

        Dim array_panid() As Char
        ' Unlike OK, this text is not padded or length-checked, and characters that are not hex
        ' digits are skipped, so digits are packed from the left as shown.
        array_panid = Current_PanId.Text.Trim.ToCharArray
        If array_panid.Length > 0 Then
            Dim x As Byte
            For x = 0 To array_panid.Length - 1
                Select Case array_panid(x)
                    Case "0" To "9"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                        End If
                        temp_Index += 1
                    Case "A" To "F"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                        End If
                        temp_Index += 1
                    Case "a" To "f"
                        If temp_Index Mod 2 = 0 Then
                            temp(Fix(temp_Index / 2)) = Convert.ToByte(array_panid(x), 16)
                        Else
                            temp(Fix(temp_Index / 2)) <<= 4
                            temp(Fix(temp_Index / 2)) += Convert.ToByte(array_panid(x), 16)
                        End If
                        temp_Index += 1
                End Select
            Next
        End If
        ' Sets the value OK compares against; if the shown text is empty, temp keeps whatever it
        ' already held.
        current_panid_int = temp(0)
        current_panid_int <<= 8
        current_panid_int += temp(1)
    End Sub
End Class
