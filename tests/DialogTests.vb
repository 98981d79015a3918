Imports zigbee_module_set

''' <summary>
''' Jobs 6 to 17: each "更改" button's dialog writes its value to the module, and the main window
''' shows it after the next poll cycle; then the checks the dialogs make on what is typed.
''' </summary>
<Collection("module")>
Public Class DialogTests

    ''' <summary>
    ''' Searches the dialog and all its nested controls and takes the first match. An unknown name
    ''' throws instead of returning Nothing, and the match is converted to TextBox implicitly.
    ''' </summary>
    Private Shared Function Entry(ByVal dialog As Form, ByVal name As String) As TextBox
        Return dialog.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Waits out a whole poll cycle before reading, so the text comes from a fresh read of the
    ''' module after the write, not from a value the program set when OK was pressed.
    ''' </summary>
    Private Shared Function Shown(ByVal box As TextBox) As String
        WaitCycle()
        Return Run(Function() box.Text)
    End Function

    ''' <summary>
    ''' Types each input into the open dialog's entry and presses OK; each gets its message, and the
    ''' dialog stays open for a correction. Then it is cancelled.
    ''' </summary>
    Private Shared Sub Refused(ByVal dialog As Form, ByVal name As String, ByVal ParamArray inputsAndMessages() As String)
        ' Inputs and messages come in pairs, so the array must have an even length. An odd one
        ' reads past its end on the last pair.
        For pair As Integer = 0 To inputsAndMessages.Length - 1 Step 2
            Dim input As String = inputsAndMessages(pair)
            ' The text is set directly rather than typed, so it bypasses any key filter in the
            ' dialog. This is how characters such as G reach the OK handler's own checks.
            Run(Sub() Entry(dialog, name).Text = input)
            ' Click posts the press without waiting, because the handler opens a modal message box
            ' that would block a synchronous call.
            Click(dialog.AcceptButton)
            Assert.Equal(inputsAndMessages(pair + 1), Answer())
            ' Gives a dialog that wrongly closes after its message time to hide before its
            ' visibility is checked.
            Thread.Sleep(300)
            Assert.True(Run(Function() dialog.Visible), dialog.Name & " closed after """ & input & """")
        Next
        Click(dialog.CancelButton)
        ' Waits until the dialog is neither visible nor modal, the same state Change waits for.
        ' This stops the next dialog from opening inside this one's ending modal loop.
        WaitFor(Function() Not (dialog.Visible OrElse dialog.Modal), dialog.Name & " to close")
    End Sub

    <Fact>
    Public Sub ChangeTypeWritesTheRole()
        Connect("A2")
        ' Index 2 of the role list is the end device, shown in the main window as 终端.
        Change(Of ChangeType)(Form.Button3, Sub(d) d.ComboBox1.SelectedIndex = 2)
        Assert.Equal("终端", Shown(Form.nwkType_id))
    End Sub

    <Fact>
    Public Sub ChangePanIdWritesThePanId()
        Connect("A2")
        Change(Of ChangePanId)(Form.Button4, Sub(d) d.Change_Panid.Text = "AB CD")
        Assert.Equal("AB CD", Shown(Form.nwkPan_id))
        ' Fewer than four digits are the low digits of the new value.
        Change(Of ChangePanId)(Form.Button4, Sub(d) d.Change_Panid.Text = "56")
        Assert.Equal("00 56", Shown(Form.nwkPan_id))
    End Sub

    <Fact>
    Public Sub ChangeExtPanIdWritesTheExtendedPanIdShowingItsEchoInTypedOrder()
        Connect("A2")
        Change(Of ChangeExtPANID)(Form.Button5, Sub(d) d.txt_changed_panid.Text = "1122334455667788")
        WaitFor(Function() Not Form.ExtPanidFlag, "the reply to the write")
        Assert.Equal("1122334455667788", Run(Function() Form.nwkMacPan_id.Text))
        Assert.Equal("1122334455667788", Shown(Form.nwkMacPan_id))
    End Sub

    <Fact>
    Public Sub ChangeDevAddrWritesTheNetworkAddress()
        Connect("A2")
        Change(Of ChangeDevAddr)(Form.Button6, Sub(d) d.Change_Addr.Text = "1A2B")
        Assert.Equal("1A 2B", Shown(Form.nwkDevice_id))
        ' Three digits are padded on the left: ABC is shown as 0A BC.
        Change(Of ChangeDevAddr)(Form.Button6, Sub(d) d.Change_Addr.Text = "ABC")
        Assert.Equal("0A BC", Shown(Form.nwkDevice_id))
    End Sub

    <Fact>
    Public Sub ChangeDevAddrIsRefusedWhileTheAddressIsFFFE()
        ' The A4 family is used here. The first change puts FFFE in the address so that the next
        ' change is refused.
        Connect("A4")
        Change(Of ChangeDevAddr)(Form.Button6, Sub(d) d.Change_Addr.Text = "FFFE")
        Assert.Equal("FF FE", Shown(Form.nwkDevice_id))
        ' The count is taken after Shown, so the echo of the FFFE write has already been recorded.
        Dim before As Integer = WrittenCount()
        Change(Of ChangeDevAddr)(Form.Button6, Sub(d) d.Change_Addr.Text = "1234")
        Assert.Equal("未加入网络不能进行网络地址设定！", Answer())
        Assert.Equal("FF FE", Shown(Form.nwkDevice_id))
        Assert.Equal(before, WrittenCount())
    End Sub

    <Fact>
    Public Sub ChangeUserAddrWritesTheUserAddress()
        Connect("A2")
        Change(Of ChangeUserAddr)(Form.Button7, Sub(d) d.ChangeAddr.Text = "BEEF")
        Assert.Equal("BE EF", Shown(Form.nwkUserAddr_id))
        Change(Of ChangeUserAddr)(Form.Button7, Sub(d) d.ChangeAddr.Text = "EF")
        Assert.Equal("00 EF", Shown(Form.nwkUserAddr_id))
    End Sub

    <Fact>
    Public Sub ChangeGpioSendsOneFramePerChangedPort()
        Connect("A2")
        Dim before As Integer = WrittenCount()
        ' Only ports 0 and 2 change, so two frames are expected and none for port 1.
        Dim dialog As ChangeGPIO = Change(Of ChangeGPIO)(Form.Button2, Sub(d)
                                                                          PortBox(d.GPIO_P0, 0, 1).Checked = True
                                                                          PortBox(d.GPIO_P2, 2, 0).Checked = True
                                                                      End Sub)
        WaitFor(Function() WrittenCount() >= before + 2, "the port frames to be sent")
        ' Byte 4 is the port and byte 5 its new direction byte. Port 0 starts at 81, and setting
        ' bit 1 gives 83. Port 2 starts at 04, and setting bit 0 gives 05. The check byte is the
        ' XOR of the rest: FC^06^0E^00^00^83 = 77, and FC^06^0E^00^02^05 = F3.
        Assert.Equal({"FC-06-0E-00-00-83-77", "FC-06-0E-00-02-05-F3"}, Written.Skip(before))
        WaitCycle()
        ' After a poll cycle, the main window's port tabs reflect the directions read back from
        ' the module.
        Assert.True(Run(Function() PortBox(Form.Port_config_ui.TabPages(0), 0, 1).Checked))
        Assert.True(Run(Function() PortBox(Form.Port_config_ui.TabPages(2), 2, 0).Checked))
    End Sub

    <Fact>
    Public Sub ChangeDataModeWritesTheMode()
        Connect("A2")
        Change(Of ChangeDataMode)(Form.change_data_mode, Sub(d) d.Set_data_mode.Text = "02")
        Assert.Equal("02", Shown(Form.data_trans_mode))
    End Sub

    <Fact>
    Public Sub ChangeBaudWritesTheBaudRate()
        Connect("A2")
        Change(Of ChangeBaud)(Form.btn_baud_changed, Sub(d) d.ComboBox1.SelectedIndex = 4)
        Assert.Equal("115200", Shown(Form.txt_buad_rate))
    End Sub

    <Fact>
    Public Sub ChangeChannelWritesTheChannel()
        Connect("A1")
        Change(Of ChangeChannel)(Form.BtnChCh, Sub(d) d.Change_Channel.Text = "20")
        ' For this family the channel dialog shows a message holding the typed channel, which must
        ' be answered before the poll.
        Assert.Equal("20", Answer())
        Assert.Equal("20", Shown(Form.nwkChannel_id))
    End Sub

    <Fact>
    Public Sub ChangleKeyWritesTheKey()
        Connect("A2")
        ' Spaces are skipped while parsing, and the 32 digits are packed two per byte. The key
        ' therefore comes back as 32 hex characters without spaces.
        Change(Of ChangleKey)(Form.btnKeyCh, Sub(d) d.txt_changed_key.Text = "FFEEDDCC BBAA9988 77665544 33221100")
        Assert.Equal("FFEEDDCCBBAA99887766554433221100", Shown(Form.txt_Key))
    End Sub

    <Fact>
    Public Sub ChangeTimeWritesTheWakeUpTimeOfAnEndDevice()
        Connect("A3")
        ' The wake-up time is refused for a coordinator, so the role is first changed to end
        ' device.
        Change(Of ChangeType)(Form.Button3, Sub(d) d.ComboBox1.SelectedIndex = 2)
        Assert.Equal("终端", Shown(Form.nwkType_id))
        Change(Of ChangeTime)(Form.btn_wakeup, Sub(d) d.txt_modifyTime.Text = "30")
        ' The time dialog answers OK with a message holding the typed value.
        Assert.Equal("30", Answer())
        Assert.Equal("30", Shown(Form.txt_wakeup))
    End Sub

    <Fact>
    Public Sub FactoryResetRestoresTheStartingValuesAfterConfirmation()
        Connect("A2")
        Change(Of ChangePanId)(Form.Button4, Sub(d) d.Change_Panid.Text = "ABCD")
        Assert.Equal("AB CD", Shown(Form.nwkPan_id))
        Click(Form.ResetNwk)
        ' Button 1 declines the confirmation, so nothing is sent and the changed PAN ID survives
        ' the next cycle.
        Assert.Equal("确定要恢复出厂设置吗？", Answer(1))
        Assert.Equal("AB CD", Shown(Form.nwkPan_id))
        Click(Form.ResetNwk)
        Answer(0)
        Assert.Equal("12 34", Shown(Form.nwkPan_id))
    End Sub

    <Fact>
    Public Sub HexEntriesRefuseEmptyBadTooLongAndTooShortInput()
        Connect("A2")
        ' button, dialog, entry, then each input with the message it gets
        Dim rows()() As Object = {
            New Object() {Form.Button4, "ChangePanId", "Change_Panid", "", "输入的PANID为空！", "12G4", "输入的PANID有错！", "12345", "输入的PANID超过了FFFF!"},
            New Object() {Form.Button6, "ChangeDevAddr", "Change_Addr", "  ", "输入的网络地址为空！", "12G4", "输入的地址有错！", "12345", "输入的PANID超过了FFFF!"},
            New Object() {Form.Button7, "ChangeUserAddr", "ChangeAddr", "", "输入的网络地址为空！", "12G4", "输入的地址有错！", "12345", "输入的PANID超过了FFFF!"},
            New Object() {Form.change_data_mode, "ChangeDataMode", "Set_data_mode", "", "输入的数据传输方式为空！", "12G4", "输入的十六进制数据有错！", "12345", "输入的PANID超过了FFFF!"},
            New Object() {Form.Button5, "ChangeExtPANID", "txt_changed_panid", "", "输入的PANID为空！", "11223344556677GG", "输入的PANID有错！",
                          "11223344556677889", "输入的PANID超过了8个字节!", "112233445566778", "输入的EXT_PANID不足8个字节！"},
            New Object() {Form.btnKeyCh, "ChangleKey", "txt_changed_key", " ", "输入的密钥为空！", "00112233445566778899AABBCCDDEEFG", "输入的密钥有错！",
                          "00112233445566778899AABBCCDDEEFF0", "输入的密钥超过了16个字节!", "00112233445566778899AABBCCDDEEF", "输入的密钥不足16个字节！"}}
        ' One count covers every row, so a single stray frame from any refused input fails the
        ' test.
        Dim before As Integer = WrittenCount()
        For Each row As Object() In rows
            Click(row(0))
            ' Each row opens its dialog by name, and everything after the entry name becomes the
            ' input and message pairs. For the key, a G in place of the 32nd digit fails the hex
            ' check before any length check. Thirty-three digits hit the limit at the 33rd, and
            ' thirty-one leave the count at 31, which is below 32.
            Refused(OpenDialog(row(1)), row(2), row.Skip(3).Cast(Of String)().ToArray())
        Next
        Assert.Equal(before, WrittenCount())
    End Sub

    <Fact>
    Public Sub ChannelAndTimeOutOfRangeAreRefused()
        Connect("A3")
        ' The wake-up time is offered only to an end device.
        Click(Form.btn_wakeup)
        ' The module still reports a coordinator here, so the wake-up button answers with a
        ' refusal instead of a dialog.
        Assert.Equal("不能进行相关操作！", Answer())
        Change(Of ChangeType)(Form.Button3, Sub(d) d.ComboBox1.SelectedIndex = 2)
        Assert.Equal("终端", Shown(Form.nwkType_id))
        Dim before As Integer = WrittenCount()
        Click(Form.BtnChCh)
        ' Channels 10 and 27 fall outside the accepted range, and so does text that is not a
        ' number.
        Refused(Opened(Of ChangeChannel)(), "Change_Channel", "10", "输入的数值有错！", "27", "输入的数值有错！", "x", "输入的数值有错！", "", "输入的信道为空！")
        Click(Form.btn_wakeup)
        ' The time dialog has no separate message for text that is not a number, so both 66 and x
        ' get the same one.
        Refused(Opened(Of ChangeTime)(), "txt_modifyTime", "66", "输入的数值有错！", "x", "输入的数值有错！", "", "输入的数值为空！")
        Assert.Equal(before, WrittenCount())
    End Sub

    <Fact>
    Public Sub UnchangedValuesSendNothing()
        Connect("A2")
        Dim before As Integer = WrittenCount()
        Change(Of ChangeType)(Form.Button3, Sub(d) d.ComboBox1.SelectedIndex = 0)
        Change(Of ChangePanId)(Form.Button4, Sub(d) d.Change_Panid.Text = "1234")
        ' No role chosen.
        Change(Of ChangeType)(Form.Button3, Sub(d) d.ComboBox1.SelectedIndex = -1)
        Dim extPanId As ChangeExtPANID = Change(Of ChangeExtPANID)(Form.Button5, Sub(d) d.txt_changed_panid.Text = "0102030405060708")
        ' This dialog stays open when nothing changed.
        Thread.Sleep(500)
        ' Unlike the others, this dialog does not close when OK finds nothing changed, so it is
        ' cancelled by hand.
        Assert.True(Run(Function() extPanId.Visible))
        Click(extPanId.CancelButton)
        Change(Of ChangeDevAddr)(Form.Button6, Sub(d) d.Change_Addr.Text = "0000")
        Change(Of ChangeUserAddr)(Form.Button7, Sub(d) d.ChangeAddr.Text = "0001")
        Change(Of ChangeGPIO)(Form.Button2, Sub(d)
                                            End Sub)
        Change(Of ChangeDataMode)(Form.change_data_mode, Sub(d) d.Set_data_mode.Text = "01")
        Change(Of ChangeBaud)(Form.btn_baud_changed, Sub(d) d.ComboBox1.SelectedIndex = 2)
        Change(Of ChangeChannel)(Form.BtnChCh, Sub(d) d.Change_Channel.Text = "11")
        ' The channel message appears even when the channel is unchanged.
        Assert.Equal("11", Answer())
        ' The key equals the current one, so ChangleKey skips the send but still closes with OK.
        Change(Of ChangleKey)(Form.btnKeyCh, Sub(d) d.txt_changed_key.Text = "00112233445566778899AABBCCDDEEFF")
        Thread.Sleep(1000)
        Assert.Equal(before, WrittenCount())
    End Sub

    <Fact>
    Public Sub EveryButtonNeedsAConnectedPort()
        Disconnect()
        Run(Sub()
                ' The role field and the made-visible buttons let every click reach its handler.
                ' The only refusal expected is then the one for the closed port.
                Form.nwkType_id.Text = "终端"
                Form.btnKeyCh.Visible = True
                Form.btn_wakeup.Visible = True
            End Sub)
        For Each button As Button In {Form.Button3, Form.Button4, Form.Button5, Form.Button6, Form.Button7, Form.Button2,
                                      Form.change_data_mode, Form.btn_baud_changed, Form.BtnChCh, Form.btnKeyCh, Form.btn_wakeup, Form.ResetNwk}
            Click(button)
            Assert.Equal("当前串口没有连接！", Answer())
        Next
    End Sub
End Class
