''' <summary>
''' Lets the user edit three 8-bit GPIO port values and writes each changed port to the device
''' through MainForm. Load fills three checkbox groups from MainForm.GPIO and disables masked bits.
''' OK packs the checkboxes back into bytes and, if any port differs, starts a timer. Each tick
''' frames and writes one port, and the form closes after the third tick. gpio_value and
''' change_gpio_value hold the before and after bytes shared by these handlers.
''' </summary>
Public Class ChangeGPIO

    Dim send_buffer() As Byte = {&HFC, &H6, &HE, &H0, &H0, &H0, &HFF}     '协议头，长度，CMDA，CMD0
    Dim gpio_value(2) As Byte                                               '保存初始gpio配置
    Dim change_gpio_value(2) As Byte                                        '保存更改gpio配置
    Dim WithEvents gpio_timer As New Timer
    ''' <summary>
    ''' Port handled by the next timer tick, from 0 to 2; it is reset to 0 on each OK.
    ''' </summary>
    Dim index As Byte = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim count As Byte

        DialogResult = Windows.Forms.DialogResult.OK

        '获取更改的gpio值
        For i = 0 To 2 Step 1
            For j = 0 To 7 Step 1
                If i = 0 Then
                    ' Control 0 is shifted in first, so it ends up as bit 7. The eight shifts also
                    ' push out anything an earlier click left in the byte. For example, checking
                    ' only controls 0 and 7 gives &H81.
                    change_gpio_value(i) = change_gpio_value(i) << 1
                    change_gpio_value(i) += Convert.ToByte(CType(GPIO_P0.Controls.Item(j), CheckBox).Checked)
                ElseIf i = 1 Then
                    change_gpio_value(i) = change_gpio_value(i) << 1
                    change_gpio_value(i) += Convert.ToByte(CType(GPIO_P1.Controls.Item(j), CheckBox).Checked)

                Else
                    change_gpio_value(i) = change_gpio_value(i) << 1
                    change_gpio_value(i) += Convert.ToByte(CType(GPIO_P2.Controls.Item(j), CheckBox).Checked)
                End If
            Next

        Next

        '判断gpio值是否有更改
        For n As Byte = 0 To 2 Step 1
            ' count stops at the first differing port, so it reaches 3 only when no port changed.
            If gpio_value(n) <> change_gpio_value(n) Then
                Exit For
            End If

            count += 1
        Next

        If count = 3 Then
            ' Nothing changed, so the form closes with OK and nothing is sent.
            Close()
            Exit Sub
        End If

        index = 0
        ' Each 500 ms tick handles one port, so three ticks cover all ports.
        gpio_timer.Interval = 500
        gpio_timer.Start()
    End Sub

    Private Sub gpio_tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gpio_timer.Tick

        send_buffer(0) = &HFC
        send_buffer(1) = &H6
        send_buffer(2) = &HE
        send_buffer(3) = &H0
        ' Byte 4 carries the port number and byte 5 its new value. Byte 6 is the checksum
        ' MainForm.calFCS returns for the buffer with length 6.
        send_buffer(4) = index
        send_buffer(5) = change_gpio_value(index)
        send_buffer(6) = MainForm.calFCS(send_buffer, 6)
        '更改的gpio有效
        If change_gpio_value(index) <> gpio_value(index) Then
            ' An unchanged port is not written, but it still uses up its tick.
            MainForm.port_write(send_buffer, send_buffer.Length, 7)
        End If

        index += 1

        If index = 3 Then
            gpio_timer.Stop()
            gpio_timer.Dispose()
            Me.Close()
        End If


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChangeGPIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bit_state As Byte

        For i = 0 To 2 Step 1
            gpio_value(i) = MainForm.GPIO(i).port_in_out

            For j = 0 To 7 Step 1
                bit_state = 1 << j
                If i = 0 Then
                    ' Item(7 - j) pairs bit j with control 7 - j, the same order OK packs in. A
                    ' set maskbit bit disables its checkbox.
                    With CType(GPIO_P0.Controls.Item(7 - j), CheckBox)
                        .Checked = IIf((gpio_value(i) And bit_state) > 0, True, False)
                        .Enabled = IIf((MainForm.GPIO(0).maskbit And bit_state) <> 0, False, True)
                    End With

                ElseIf i = 1 Then
                    With CType(GPIO_P1.Controls.Item(7 - j), CheckBox)
                        .Checked = IIf((gpio_value(i) And bit_state) > 0, True, False)
                        .Enabled = IIf((MainForm.GPIO(1).maskbit And bit_state) <> 0, False, True)
                    End With
                Else
                    With CType(GPIO_P2.Controls.Item(7 - j), CheckBox)
                        .Checked = IIf((gpio_value(i) And bit_state) > 0, True, False)
                        .Enabled = IIf((MainForm.GPIO(2).maskbit And bit_state) <> 0, False, True)
                    End With
                End If
            Next
        Next
    End Sub

End Class
