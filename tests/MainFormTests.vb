Imports System.IO.Ports
Imports System.Reflection

''' <summary>
''' Jobs 1 to 5 and 18: start, the port list, connecting, polling and showing the module, the
''' product families and closing.
''' </summary>
<Collection("module")>
Public Class MainFormTests

    ''' <summary>
    ''' Reads a private instance field of MainForm by reflection. A wrong name makes GetField return
    ''' Nothing, and the GetValue call then throws.
    ''' </summary>
    Private Shared Function Field(ByVal window As Form, ByVal name As String) As Object
        Return GetType(zigbee_module_set.MainForm).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(window)
    End Function

    <Fact>
    Public Sub StartShowsThePortsAndTheDefaultBaudRate()
        Dim ports() As String = SerialPort.GetPortNames()
        ' The list must match the system's port names exactly and in the same order.
        Assert.Equal(ports, Run(Function() Form.SerialPort_id.Items.Cast(Of String)().ToArray()))
        Assert.Equal("38400", Run(Function() Form.cmb_baud_rate.Text))
        Assert.NotNull(Run(Function() Form.Icon))
    End Sub

    <Fact>
    Public Sub RefreshingThePortListFillsItAgainWithoutRepeats()
        Run(Sub() Form.SerialPort_id.Items.Add("old"))
        ' Two refreshes in a row show that the list is cleared each time. The added "old" entry is
        ' gone, and no name appears twice.
        Run(Sub() Form.btnSerialNew.PerformClick())
        Run(Sub() Form.btnSerialNew.PerformClick())
        Assert.Equal(SerialPort.GetPortNames(), Run(Function() Form.SerialPort_id.Items.Cast(Of String)().ToArray()))
    End Sub

    <Fact>
    Public Sub ConnectsDisconnectsAndConnectsAgain()
        Connect("A2")
        ' The port picker is locked while connected and unlocked after disconnecting.
        Assert.False(Run(Function() Form.SerialPort_id.Enabled))
        Disconnect()
        Assert.True(Run(Function() Form.SerialPort_id.Enabled))
        ' Open, with no reply until the module is back.
        StopModule()
        Click(Form.ConnectComBtn)
        WaitFor(Function() Form.ConnectComBtn.Text = "串口(open)", "the port to open")
        StartModule("A2")
        WaitFor(Function() Form.ConnectComBtn.Text = "串口(connect)", "the first reply")
        Assert.Equal("12 34", Polled(Form.nwkPan_id))
    End Sub

    <Fact>
    Public Sub LosingThePortStopsPollingAndSaysSo()
        Connect("A2")
        ' Killing socat removes the pseudo-terminal under the open port, and the program reports
        ' access denied.
        StopLink()
        Try
            Assert.Equal("对端口的访问被拒绝", Answer())
            Assert.Equal("串口(close)", Run(Function() Form.ConnectComBtn.Text))
            Assert.True(Run(Function() Form.SerialPort_id.Enabled))
        Finally
            ' The pair is restarted even if an assertion fails, so later tests still have ports.
            StartLink()
        End Try
    End Sub

    <Fact>
    Public Sub APortThatCannotOpenShowsItsMessageAndStaysClosed()
        Disconnect()
        ' A missing port, then an empty name, as when no port is listed.
        For Each name As String In {Path.Combine(Folder, "missing"), ""}
            Run(Sub() Form.SerialPort_id.Text = name)
            Click(Form.ConnectComBtn)
            ' A missing path and an empty name give different messages. Either way the port stays
            ' closed and the picker stays usable.
            Assert.Equal(If(name = "", "端口名称不是以COM开始的", "此端口处于无效状态"), Answer())
            Assert.Equal("串口(close)", Run(Function() Form.ConnectComBtn.Text))
            Assert.True(Run(Function() Form.SerialPort_id.Enabled))
        Next
    End Sub

    <Fact>
    Public Sub EveryFieldShowsTheModulesValues()
        Connect("A2")
        Dim expected As New Dictionary(Of TextBox, String) From {
            {Form.software_id, "A2"}, {Form.sn_id, "66051"}, {Form.outtime_id, "2016-3-5"}, {Form.nwkType_id, "协调器"},
            {Form.nwkPan_id, "12 34"}, {Form.nwkMacPan_id, "0102030405060708"},
            {Form.nwkDevice_id, "00 00"}, {Form.nwkMac_id, "1122334455667788"},
            {Form.nwkParent_id, "00 00"}, {Form.nwkParentMac_id, "0000000000000000"},
            {Form.nwkDeviceStatus_id, "协调器启动"}, {Form.nwkChannel_id, "11"},
            {Form.nwkUserAddr_id, "00 01"}, {Form.data_trans_mode, "01"},
            {Form.txt_buad_rate, "38400"}, {Form.txt_Key, "00112233445566778899AABBCCDDEEFF"}}
        For Each pair In expected
            Assert.Equal(pair.Value, Run(Function() pair.Key.Text))
        Next
        ' Maker 1 and type number 7 are known names.
        Assert.NotEqual("未知", Run(Function() Form.company_id.Text))
        Assert.NotEqual("XXXX", Run(Function() Form.type_id.Text))
        ' The stand-in starts with the directions 81 02 04: P0_0, P0_7, P1_1 and P2_2 are outputs.
        Dim outputs() As Byte = {&H81, &H2, &H4}
        For port As Integer = 0 To 2
            For bit As Integer = 0 To 7
                Dim page As Control = Form.Port_config_ui.TabPages(port)
                Dim box As CheckBox = Run(Function() PortBox(page, port, bit))
                ' Shift binds tighter than And, so each bit is tested on its own. For port 0, bit
                ' 7, (81 >> 7) And 1 = 1, so P0_7 must be checked.
                Assert.Equal((outputs(port) >> bit And 1) = 1, Run(Function() box.Checked))
            Next
        Next
    End Sub

    <Fact>
    Public Sub ErrorRepliesAndBadCheckBytesShowTheirMessages()
        Connect("A1")
        ' With the stand-in gone, the frames this test writes on the module's end are the only
        ' replies. They are 13 bytes long, the longest reply the A1 poll list waits for.
        StopModule()
        Thread.Sleep(500)
        Using modulePortEnd As New FileStream(ModulePort, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            ' The check byte is FC^83^02 = 7D, so this frame passes the check and is reported as
            ' an error reply, type 83.
            Dim errorReply() As Byte = {&HFC, &H83, &H2, 0, 0, 0, 0, 0, 0, 0, 0, 0, &H7D}
            modulePortEnd.Write(errorReply, 0, errorReply.Length)
            Assert.Equal("error=80  83", Answer())
            ' The last byte should be the XOR of the others, so 0 is rejected with the FCS
            ' message.
            Dim badCheck() As Byte = {&HFC, &H3, &H3, 0, 1, 2, 3, 4, 5, 6, 7, 8, &H0}
            modulePortEnd.Write(badCheck, 0, badCheck.Length)
            Assert.Equal("error FCS", Answer())
        End Using
        ' The rejected frame carried new data for code 03, but the extended PAN ID keeps its
        ' earlier value.
        Assert.Equal("0102030405060708", Run(Function() Form.nwkMacPan_id.Text))
        Disconnect()
    End Sub

    <Fact>
    Public Sub EachProductFamilyGetsItsControlsAndPollList()
        ' software id: key row, channel button, wake-up row, P0_0..P0_3 locked, key polled, wake-up polled
        Dim families(,) As Object = {
            {"A2", True, True, False, False, True, False},
            {"B1", False, True, False, False, False, False},
            {"A0", False, False, False, False, False, False},
            {"A3", False, True, True, True, False, True},
            {"A4", False, True, False, False, True, True}}
        For row As Integer = 0 To families.GetLength(0) - 1
            Connect(families(row, 0))
            Run(Sub()
                    ' Both fields are cleared so that after the cycle, a non-empty text shows that
                    ' the row was polled for this family.
                    Form.txt_Key.Text = ""
                    Form.txt_wakeup.Text = ""
                End Sub)
            WaitCycle()
            Dim page As Control = Form.Port_config_ui.TabPages(0)
            Dim shown() As Boolean = Run(Function() New Boolean() {
                Form.lbl_key.Visible AndAlso Form.txt_Key.Visible AndAlso Form.btnKeyCh.Visible,
                Form.BtnChCh.Visible,
                Form.lbl_wakeup.Visible AndAlso Form.txt_wakeup.Visible AndAlso Form.btn_wakeup.Visible,
                Not (PortBox(page, 0, 0).Enabled OrElse PortBox(page, 0, 1).Enabled),
                Form.txt_Key.Text <> "",
                Form.txt_wakeup.Text <> ""})
            For column As Integer = 0 To 5
                ' The failure message names the family and the column of the table, counting from
                ' 1.
                Assert.True(families(row, column + 1) = shown(column), families(row, 0) & ", column " & (column + 1))
            Next
        Next
        ' The loop ends on A4, whose polled wake-up time comes back as 5.
        Assert.Equal("5", Run(Function() Form.txt_wakeup.Text))
    End Sub

    <Fact>
    Public Sub ClosingAsksFirstThenStopsPollingTheReaderAndThePort()
        Connect("A2")
        Dim closing As Form = Form
        Post(AddressOf closing.Close)
        ' Declining the question must leave the window open.
        Assert.Equal("你定要退出吗？", Answer(1))
        Assert.True(Run(Function() closing.Visible))
        Post(AddressOf closing.Close)
        Answer(0)
        WaitFor(Function() closing.IsDisposed, "the main window to close")
        ' The timer, the reader thread and the port are private fields, so they are read by
        ' reflection once the window is disposed.
        Assert.False(CType(Field(closing, "_zgbTimer"), System.Windows.Forms.Timer).Enabled)
        Assert.False(CType(Field(closing, "zgbCom_ReadThread"), Thread).IsAlive)
        Assert.False(CType(Field(closing, "zgbCom_serial"), SerialPort).IsOpen)
    End Sub

End Class
