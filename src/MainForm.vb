' Reads configuration values from a serially attached module and shows them on a form. Opening the
' port starts a background reader and a timer. Each tick sends the next read request from a list
' chosen by the module's software id, and records in the shared receive buffer how many reply
' bytes to wait for. The reader waits for that many bytes, then hands off to the UI thread, where
' Handle_serial_Data checks the XOR check byte, picks the field by the reply's command code and
' fills the text boxes. Reply code 16 sets the software id, which changes both the command list
' used by later ticks and which controls are shown.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' MainForm polls the module over one serial port. A UI timer writes one read command per tick,
''' a background thread collects the reply, and Handle_serial_Data decodes it on the UI thread
''' into the text boxes.
''' </summary>
Public Class MainForm
    ''' <summary>
    ''' Filled from SerialPort.GetPortNames at load and on refresh; the combo box items mirror it in
    ''' the same order.
    ''' </summary>
    Private SeriesPortName() As String
    ''' <summary>
    ''' One port instance is reused across connects; serial_port_init closes it first if it is still
    ''' open, then applies the new settings.
    ''' </summary>
    Private zgbCom_serial As SerialPort = New SerialPort()
    ''' <summary>
    ''' Loop condition for port_read. serial_port_init sets it True only after a successful Open,
    ''' and zgb_Thread_abort clears it before aborting, so the reader must be started after the port
    ''' is opened.
    ''' </summary>
    Private SERIAL_PORT_CONTINUE_FLAG As Boolean = False
    ''' <summary>
    ''' port_write refuses to send while this is False and shows a message instead.
    ''' </summary>
    Private SERIAL_OPEN_FLAG As Boolean = False
    ''' <summary>
    ''' Shared by the reader thread, which fills it, and the UI thread, which sets Expire_len in
    ''' port_write and decodes the bytes. It is created in Form1_Load, before any thread can use it.
    ''' </summary>
    Private zgb_serialReceive_buffer As SERIAL_BUFFER
    ''' <summary>
    ''' This thread is never started, so IsAlive is False for it; the first zgb_Thread_start
    ''' therefore skips the abort and replaces it with a fresh thread.
    ''' </summary>
    Private zgbCom_ReadThread As Thread = New Thread(AddressOf port_read)
    ''' <summary>
    ''' Drives polling. Form1_Load gives the first tick a 1000 ms delay, each tick then drops the
    ''' interval to 200 ms, and the settings buttons raise it to 3000 ms so polling pauses after a
    ''' dialog closes.
    ''' </summary>
    Private WithEvents zgbTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Set True as soon as the port opens, before any reply arrives, and checked by every settings
    ''' button before it opens its dialog.
    ''' </summary>
    Public ZGB_CONNECT_FLAG As Boolean = False
    ''' <summary>
    ''' When True, the next code-3 reply is shown in received byte order instead of reversed, and
    ''' the flag is then cleared, so it affects one reply only.
    ''' </summary>
    Public ExtPanidFlag As Boolean = False
    ''' <summary>
    ''' existInProduct looks these four lists up with workType 0, 1, 2 and 3. Entries are
    ''' compared, trimmed, against the two-character software id from reply 16.
    ''' </summary>
    Private SECURITY_PRODUCT() As String = {"A2", "B2", "C2", "V2"}
    ''' <summary>
    ''' The four lists share no entry, so the first three branches of A2ControlDisplay exclude each
    ''' other. "A4" is in none of them and is matched on its own in zgbTimer_Tick.
    ''' </summary>
    Private CHANNAL_PRODUCT() As String = {"A1", "B1", "C1", "V1"}
    Private THREE_IN_ONE_PRODUCT() As String = {"A3", "B3", "C3", "V3", "D3"}
    Private RAW_PRODUCT() As String = {"A0", "B0", "C0"}
    ''' <summary>
    ''' Per-port state for the three GPIO tabs. port_in_out keeps the last byte read with reply code
    ''' 14, and maskbit marks the bits whose check boxes are disabled.
    ''' </summary>
    Public Class GPIO_t
        Public port_in_out As Byte = &H0
        Public maskbit As Byte
        Public Sub New(ByVal A As Byte)
            maskbit = A
        End Sub
    End Class
    ''' <summary>
    ''' Masks &amp;HC, &amp;H13 and &amp;HF8 lock bits 2–3 of port 0, bits 0, 1 and 4 of port 1, and
    ''' bits 3–7 of port 2. A2ControlDisplay rewrites port 0's mask to &amp;HF or &amp;HC depending
    ''' on the product.
    ''' </summary>
    Public GPIO() As GPIO_t = {New GPIO_t(&HC), New GPIO_t(&H13), New GPIO_t(&HF8)}
    ''' <summary>
    ''' Each row is one 7-byte read request: FC, 03, a command code, three zero bytes, then an
    ''' XOR check byte over the first six. For example FC xor 03 xor 11 = EE. The reply carries
    ''' the code in bytes 2 and 3, and Handle_serial_Data switches on it. Rows are addressed by
    ''' index, not by code.
    ''' </summary>
    Private Command_id(,) As Byte = { _
    {&HFC, &H3, &H11, &H0, &H0, &H0, &HEE}, _
    {&HFC, &H3, &H2, &H0, &H0, &H0, &HFD}, _
    {&HFC, &H3, &H3, &H0, &H0, &H0, &HFC}, _
    {&HFC, &H3, &H4, &H0, &H0, &H0, &HFB}, _
    {&HFC, &H3, &H5, &H0, &H0, &H0, &HFA}, _
    {&HFC, &H3, &H6, &H0, &H0, &H0, &HF9}, _
    {&HFC, &H3, &H7, &H0, &H0, &H0, &HF8}, _
    {&HFC, &H3, &H8, &H0, &H0, &H0, &HF7}, _
    {&HFC, &H3, &H9, &H0, &H0, &H0, &HF6}, _
    {&HFC, &H3, &HA, &H0, &H0, &H0, &HF5}, _
    {&HFC, &H3, &HB, &H0, &H0, &H0, &HF4}, _
    {&HFC, &H3, &HC, &H0, &H0, &H0, &HF3}, _
    {&HFC, &H3, &HD, &H0, &H0, &H0, &HF2}, _
    {&HFC, &H3, &HE, &H0, &H0, &H0, &HF1}, _
    {&HFC, &H3, &HF, &H0, &H0, &H0, &HF0}, _
    {&HFC, &H3, &H10, &H0, &H0, &H0, &HEF}, _
    {&HFC, &H3, &H12, &H0, &H0, &H0, &HED}, _
    {&HFC, &H3, &H13, &H0, &H0, &H0, &HEC}, _
    {&HFC, &H3, &H15, &H0, &H0, &H0, &HEA}, _
    {&HFC, &H3, &H19, &H0, &H0, &H0, &HE6}}
    ''' <summary>
    ''' Expected reply length for each Command_id row, indexed by row, not by code. port_write
    ''' stores it so port_read waits for that many bytes. Row 18 (code 15h) expects 21 bytes: four
    ''' header bytes, the 16 key bytes that defaultKeyString reads from offsets 4–19, and the check
    ''' byte. Row 2 (code 3) expects 13 bytes: 4 header, 8 data and 1 check byte.
    ''' </summary>
    Private Command_expire_len() As Byte = {7, 7, 13, 7, 13, 7, 13, 7, _
                                               7, 7, 8, 8, 7, 8, 8, 8, _
                                               7, 7, 21, 7}
    ''' <summary>
    ''' Row numbers into Command_id, polled in order by zgbTimer_Tick. This list, used for the
    ''' THREE_IN_ONE ids, has 19 entries. It leaves out row 18 (the key read, code 15h) but includes
    ''' row 19 (code 19h, the wake-up value).
    ''' </summary>
    Private command_index_A3() As Byte = {&H0, &H1, &H2, &H3, &H4, &H5, _
                                          &H6, &H7, &H8, &H9, &HA, &HB, _
                                          &HC, &HD, &HE, &HF, &H10, &H11, &H13}
    ''' <summary>
    ''' Used only when the software id is exactly "A4". It holds all 20 rows, so both the key and
    ''' the wake-up reads are included.
    ''' </summary>
    Private command_index_A4() As Byte = {&H0, &H1, &H2, &H3, &H4, &H5, _
                                          &H6, &H7, &H8, &H9, &HA, &HB, _
                                          &HC, &HD, &HE, &HF, &H10, &H11, &H12, &H13}
    ''' <summary>
    ''' Used for SECURITY_PRODUCT ids. It holds rows 0–18, so the key is read but the wake-up value
    ''' is not.
    ''' </summary>
    Private command_index_A2() As Byte = {&H0, &H1, &H2, &H3, &H4, &H5, _
                                              &H6, &H7, &H8, &H9, &HA, &HB, _
                                              &HC, &HD, &HE, &HF, &H10, &H11, &H12}
    ''' <summary>
    ''' Fallback for every other id, including an empty one before reply 16 has arrived. It holds
    ''' rows 0–17. Row 15 (code 10h, decoded as reply 16) is in it, so the software id is still
    ''' learned and a later tick can switch lists.
    ''' </summary>
    Private command_index_A1_A0() As Byte = {&H0, &H1, &H2, &H3, &H4, &H5, _
                                             &H6, &H7, &H8, &H9, &HA, &HB, _
                                             &HC, &HD, &HE, &HF, &H10, &H11}
    ''' <summary>
    ''' Asks for confirmation. On OK the timer is stopped before application_exit, so no tick writes
    ''' to a port that is being closed; otherwise Cancel keeps the form open.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As DialogResult = MessageBox.Show("你定要退出吗？", "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If (result = DialogResult.OK) Then
            zgbTimer.Stop()
            application_exit()
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SeriesPortName = SerialPort.GetPortNames()
            For Index As Integer = 0 To SeriesPortName.Length - 1
                SerialPort_id.Items.Insert(Index, SeriesPortName(Index))
                ' Set on every pass, which leaves the first port selected. With no ports the loop
                ' does not run and nothing is selected.
                SerialPort_id.SelectedIndex = 0
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
        ' The selected index is what serial_port_init receives; index 2 maps there to 38400 baud.
        cmb_baud_rate.SelectedIndex = 2
        ' Must exist before the reader thread starts, since port_read reads Expire_len on every
        ' pass.
        zgb_serialReceive_buffer = New SERIAL_BUFFER()
        ' Only the first tick waits this long; zgbTimer_Tick shortens the interval to 200 ms.
        zgbTimer.Interval = 1000
    End Sub
    ''' <summary>
    ''' The button text doubles as the connection state. "串口(close)" means closed, "串口(open)"
    ''' means the port is open with no reply yet, and "串口(connect)" is set by Handle_serial_Data
    ''' on the first reply. These strings must stay identical everywhere they are compared.
    ''' </summary>
    Private Sub ConnectComBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConnectComBtn.Click
        Dim result As Boolean = False
        If ConnectComBtn.Text = "串口(close)" Then
            ' Passes the combo index, not a rate; serial_port_init converts it.
            result = serial_port_init(SerialPort_id.Text, cmb_baud_rate.SelectedIndex)
            If Not result Then
                SERIAL_OPEN_FLAG = False
                Exit Sub
            Else
                SERIAL_OPEN_FLAG = True
                ConnectComBtn.Text = "串口(open)"
                ConnectComBtn.BackColor = Color.Orange
                SerialPort_id.Enabled = False
            End If
            ' The thread is started only after a successful open. serial_port_init sets the loop
            ' flag that port_read checks, so starting the thread earlier would let its loop exit
            ' at once.
            zgb_Thread_start()
            If SERIAL_OPEN_FLAG Then
                zgbTimer.Start()
                ZGB_CONNECT_FLAG = True
            End If
        ElseIf ConnectComBtn.Text = "串口(open)" Or ConnectComBtn.Text = "串口(connect)" Then
            ' Stopping the timer first keeps a tick from writing while the thread and port are
            ' being torn down.
            zgbTimer.Stop()
            application_exit()
            SERIAL_OPEN_FLAG = False
            ZGB_CONNECT_FLAG = False
            ConnectComBtn.Text = "串口(close)"
            ConnectComBtn.BackColor = Color.Gray
            SerialPort_id.Enabled = True
        End If
    End Sub
    Private Sub zgbTimer_Tick(sender As Object, e As System.EventArgs) Handles zgbTimer.Tick
        ' Static keeps the row position across ticks, so the commands rotate one per tick.
        Static ReadCount As Byte = 0
        Dim command_index() As Byte
        Dim data(6) As Byte
        Dim max_index As Byte
        Dim result As Boolean = False
        Dim i As Byte
        ' The order matters. Three-in-one ids are tested first, then the literal "A4", then
        ' security ids. Anything else, an empty id included, gets the fallback list.
        If existInProduct(software_id.Text.Trim(), 3) Then
            max_index = command_index_A3.Length - 1
            command_index = command_index_A3
        ElseIf software_id.Text.Trim().Equals("A4") Then
            max_index = command_index_A4.Length - 1
            command_index = command_index_A4
        ElseIf existInProduct(software_id.Text.Trim(), 0) Then
            max_index = command_index_A2.Length - 1
            command_index = command_index_A2
        Else
            max_index = command_index_A1_A0.Length - 1
            command_index = command_index_A1_A0
        End If

        ' Wraps when the end of the list is passed. It also wraps when a switch to a shorter list
        ' leaves the position beyond its end: at position 18, moving to the 18-entry fallback list
        ' (max 17) restarts at 0.
        If ReadCount > max_index Then
            ReadCount = 0
        End If
        ' Copies the selected 7-byte row, check byte included, into a one-dimensional array for
        ' the write.
        For i = 0 To data.Length - 1
            data(i) = Command_id(command_index(ReadCount), i)
        Next
        ' The expected length is looked up by the same row number, so each request tells the
        ' reader how long its reply will be.
        result = port_write(data, data.Length, Command_expire_len(command_index(ReadCount)))
        ' A failed write is treated as a lost port. Everything is torn down the same way as a
        ' manual disconnect, and an error message is shown.
        If Not result Then
            zgbTimer.Stop()
            application_exit()
            SERIAL_OPEN_FLAG = False
            ZGB_CONNECT_FLAG = False
            ConnectComBtn.Text = "串口(close)"
            ConnectComBtn.BackColor = Color.Gray
            SerialPort_id.Enabled = True
            MessageBox.Show("对端口的访问被拒绝", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ReadCount += 1
        ' After the first tick, and after the 3000 ms pause set by the settings buttons, polling
        ' returns to one request every 200 ms.
        zgbTimer.Interval = 200
    End Sub
    ''' <summary>
    ''' Maps the combo index to a rate: 0–4 give 9600, 19200, 38400, 57600 and 115200, and any other
    ''' value falls back to 38400. It returns True only after Open succeeds; each caught failure
    ''' shows a message and returns False.
    ''' </summary>
    Private Function serial_port_init(ByVal portName As String, ByVal baud_rate As Byte) As Boolean
        ' Closing first lets the same instance be reconfigured.
        If (zgbCom_serial.IsOpen) Then
            zgbCom_serial.Close()
        End If
        Dim Baud As UInt32
        Select Case baud_rate
            Case 0
                Baud = 9600
            Case 1
                Baud = 19200
            Case 2
                Baud = 38400
            Case 3
                Baud = 57600
            Case 4
                Baud = 115200
            Case Else
                Baud = 38400
        End Select

        Try
            ' An empty name throws here, and gets the ArgumentException message below.
            zgbCom_serial.PortName = portName
            zgbCom_serial.BaudRate = Baud
            zgbCom_serial.DataBits = 8
            zgbCom_serial.Parity = Parity.None
            zgbCom_serial.StopBits = StopBits.One
            ' Read and write calls on the port block for at most 500 ms before raising a
            ' TimeoutException.
            zgbCom_serial.ReadTimeout = 500
            zgbCom_serial.WriteTimeout = 500
            zgbCom_serial.Open()
            ' Must be set before zgb_Thread_start is called, or port_read's loop ends immediately.
            SERIAL_PORT_CONTINUE_FLAG = True
            Return True
        Catch e As UnauthorizedAccessException
            MessageBox.Show("对端口的访问被拒绝", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch e As ArgumentOutOfRangeException
            MessageBox.Show("端口的一个或多个参数无效", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch e As ArgumentException
            MessageBox.Show("端口名称不是以COM开始的", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch e As IO.IOException
            MessageBox.Show("此端口处于无效状态", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch e As InvalidOperationException
            MessageBox.Show("当前实例上的指定端口已经打开", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' This runs on the background thread. It reads only once at least Expire_len bytes are
    ''' waiting, then hands the buffer to the UI thread. Invoke blocks until Handle_serial_Data
    ''' returns, so the buffer is not refilled while it is being decoded.
    ''' </summary>
    Private Sub port_read()
        While SERIAL_PORT_CONTINUE_FLAG
            ' A TimeoutException or any other exception is ignored, and the loop polls again. The
            ' runtime raises ThreadAbortException again at the end of its catch block, so an abort
            ' still ends the thread.
            Try
                ' The second test prevents an empty read while Expire_len is still 0, before the
                ' first write. Everything waiting is read at once into the 100-byte buffer at
                ' offset 0, so Data_len can exceed the expected length.
                If (zgbCom_serial.BytesToRead >= zgb_serialReceive_buffer.Expire_len And zgbCom_serial.BytesToRead > 0) Then
                    ' Read returns how many bytes were copied, which can be fewer than
                    ' BytesToRead; the test below drops a read that comes up short.
                    Dim temp As Byte = zgbCom_serial.Read(zgb_serialReceive_buffer.Receive_data, 0, zgbCom_serial.BytesToRead)
                    If temp >= zgb_serialReceive_buffer.Expire_len Then
                        zgb_serialReceive_buffer.Data_len = temp
                        zgb_serialReceive_buffer.receive_valide = True
                        Invoke(New function_point(AddressOf Handle_serial_Data))
                    End If
                End If
            Catch e As TimeoutException
            Catch e As Threading.ThreadAbortException
            Catch e As Exception

            End Try
        End While
    End Sub
    ''' <summary>
    ''' Returns False without writing for a null array, a zero length, or a closed port (the last
    ''' also shows a message box). A write exception also gives False, which zgbTimer_Tick treats as
    ''' a lost port.
    ''' </summary>
    Public Function port_write(ByRef send_data() As Byte, ByVal send_len As Byte, ByVal expire_receive_len As Byte) As Boolean
        If (send_data Is Nothing) Then
            Return False
        End If
        ' Comparing a Byte with Nothing compares it with 0, so this rejects a zero length.
        If (send_len = Nothing) Then
            Return False
        End If
        If SERIAL_OPEN_FLAG = False Then
            MsgBox("当前串口没有打开")
            Return False
        End If
        ' Set before Write, so the reply length for this request is in place before its reply can
        ' arrive.
        zgb_serialReceive_buffer.Expire_len = expire_receive_len
        Try
            zgbCom_serial.Write(send_data, 0, send_len)
        Catch e As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' XOR of the first len bytes; a len of 0 gives 0. For the reset frame FC 06 01 00 00 00: FC
    ''' xor 06 = FA, then xor 01 = FB, which is its last byte.
    ''' </summary>
    Public Function calFCS(ByRef value() As Byte, ByVal len As Byte)
        Dim i As Byte
        Dim result As Byte = 0
        For i = 0 To len - 1 Step 1
            result = value(i) Xor result
        Next
        Return result
    End Function
    ''' <summary>
    ''' Runs on the UI thread through Invoke. The first reply after opening switches the button to
    ''' the connected state. Bit 7 of byte 1 marks an error reply. Otherwise the little-endian code
    ''' in bytes 2–3 selects which field to update from the payload that starts at byte 4.
    ''' </summary>
    Private Sub Handle_serial_Data()
        Dim command_code As UInt16 = 0
        Dim temp1 As UInt32 = 0
        If ConnectComBtn.Text = "串口(connect)" Then

        Else
            ConnectComBtn.Text = "串口(connect)"
            ConnectComBtn.BackColor = Color.Green
        End If
        ' Data_len counts every byte of the read, so the check covers everything read in one go:
        ' the last byte must equal the XOR of all bytes before it.
        If (zgb_serialReceive_buffer.Receive_data(zgb_serialReceive_buffer.Data_len - 1) = calFCS(zgb_serialReceive_buffer.Receive_data, zgb_serialReceive_buffer.Data_len - 1)) Then
            If (zgb_serialReceive_buffer.Receive_data(1) And &H80) Then
                MsgBox("error=80  " & zgb_serialReceive_buffer.Receive_data(1).ToString("X2"))
            Else
                ' For example, bytes 2 and 3 of 15 00 give 0015h = 21, the key reply, and 19 00
                ' gives 25.
                command_code = zgb_serialReceive_buffer.Receive_data(3)
                command_code = command_code << 8
                command_code = command_code + zgb_serialReceive_buffer.Receive_data(2)
                Select Case command_code
                    Case 2
                        ' Two-byte values arrive low byte first and are shown high byte first, so
                        ' bytes 34 12 display as "12 34".
                        nwkPan_id.Text = zgb_serialReceive_buffer.Receive_data(5).ToString("X2") + " " + zgb_serialReceive_buffer.Receive_data(4).ToString("X2")
                    Case 3
                        If Not ExtPanidFlag Then
                            ' The eight bytes are shown reversed, byte 11 first, as one run of hex
                            ' digits.
                            nwkMacPan_id.Text = zgb_serialReceive_buffer.Receive_data(11).ToString("X2") + zgb_serialReceive_buffer.Receive_data(10).ToString("X2") + zgb_serialReceive_buffer.Receive_data(9).ToString("X2") + zgb_serialReceive_buffer.Receive_data(8).ToString("X2") + zgb_serialReceive_buffer.Receive_data(7).ToString("X2") + zgb_serialReceive_buffer.Receive_data(6).ToString("X2") + zgb_serialReceive_buffer.Receive_data(5).ToString("X2") + zgb_serialReceive_buffer.Receive_data(4).ToString("X2")
                        Else
                            nwkMacPan_id.Text = zgb_serialReceive_buffer.Receive_data(4).ToString("X2") + zgb_serialReceive_buffer.Receive_data(5).ToString("X2") + zgb_serialReceive_buffer.Receive_data(6).ToString("X2") + zgb_serialReceive_buffer.Receive_data(7).ToString("X2") + zgb_serialReceive_buffer.Receive_data(8).ToString("X2") + zgb_serialReceive_buffer.Receive_data(9).ToString("X2") + zgb_serialReceive_buffer.Receive_data(10).ToString("X2") + zgb_serialReceive_buffer.Receive_data(11).ToString("X2")
                            ExtPanidFlag = False
                        End If
                    Case 4
                        nwkDevice_id.Text = zgb_serialReceive_buffer.Receive_data(5).ToString("X2") + " " + zgb_serialReceive_buffer.Receive_data(4).ToString("X2")
                    Case 5
                        nwkMac_id.Text = zgb_serialReceive_buffer.Receive_data(11).ToString("X2") & zgb_serialReceive_buffer.Receive_data(10).ToString("X2") & zgb_serialReceive_buffer.Receive_data(9).ToString("X2") & zgb_serialReceive_buffer.Receive_data(8).ToString("X2") & Format(zgb_serialReceive_buffer.Receive_data(7), "X2") & Format(zgb_serialReceive_buffer.Receive_data(6), "X2") & Format(zgb_serialReceive_buffer.Receive_data(5), "X2") & Format(zgb_serialReceive_buffer.Receive_data(4), "X2")
                    Case 6
                        nwkParent_id.Text = Format(zgb_serialReceive_buffer.Receive_data(5), "X2") & " " & Format(zgb_serialReceive_buffer.Receive_data(4), "X2")
                    Case 7
                        nwkParentMac_id.Text = Format(zgb_serialReceive_buffer.Receive_data(11), "X2") & Format(zgb_serialReceive_buffer.Receive_data(10), "X2") & Format(zgb_serialReceive_buffer.Receive_data(9), "X2") & Format(zgb_serialReceive_buffer.Receive_data(8), "X2") & Format(zgb_serialReceive_buffer.Receive_data(7), "X2") & Format(zgb_serialReceive_buffer.Receive_data(6), "X2") & Format(zgb_serialReceive_buffer.Receive_data(5), "X2") & Format(zgb_serialReceive_buffer.Receive_data(4), "X2")
                    Case 8
                        Dim temp As String
                        ' Byte 4 is a state index from 0 to 10 and maps to a status text; any
                        ' other value shows "XXXX".
                        Select Case zgb_serialReceive_buffer.Receive_data(4)
                            Case 0
                                temp = "延时启动"
                            Case 1
                                temp = "初始化"
                            Case 2
                                temp = "寻找网络"
                            Case 3
                                temp = "正加入网络"
                            Case 4
                                temp = "重新加入网络"
                            Case 5
                                temp = "未认证终端"
                            Case 6
                                temp = "终端启动"
                            Case 7
                                temp = "路由器启动"
                            Case 8
                                temp = "启动协调器"
                            Case 9
                                temp = "协调器启动"
                            Case 10
                                temp = "孤点"
                            Case Else
                                temp = "XXXX"
                        End Select
                        nwkDeviceStatus_id.Text = temp
                    Case 9
                        nwkChannel_id.Text = zgb_serialReceive_buffer.Receive_data(4).ToString()
                    Case 10
                        If (&H1 = zgb_serialReceive_buffer.Receive_data(4)) Then
                            company_id.Text = "Cytevel"
                        Else
                            company_id.Text = "未知"
                        End If
                    Case 11
                        ' The three bytes are read big-endian, so 01 02 03 give 010203h = 66051.
                        temp1 = zgb_serialReceive_buffer.Receive_data(4)
                        temp1 = temp1 << 8
                        temp1 = temp1 + zgb_serialReceive_buffer.Receive_data(5)
                        temp1 = temp1 << 8
                        temp1 = temp1 + zgb_serialReceive_buffer.Receive_data(6)
                        sn_id.Text = temp1.ToString()
                    Case 12
                        ' Each byte is printed in decimal after a fixed "20" prefix, without zero
                        ' padding, so a value under 10 gives a single digit.
                        outtime_id.Text = "20" & zgb_serialReceive_buffer.Receive_data(4).ToString() & "-" & zgb_serialReceive_buffer.Receive_data(5).ToString() & "-" & zgb_serialReceive_buffer.Receive_data(6).ToString()
                    Case 13
                        nwkUserAddr_id.Text = zgb_serialReceive_buffer.Receive_data(5).ToString("X2") + " " + zgb_serialReceive_buffer.Receive_data(4).ToString("X2")
                    Case 14
                        ' Only replies whose byte 1 is 3, the function byte the poll requests use,
                        ' update the GPIO view.
                        If (zgb_serialReceive_buffer.Receive_data(1) = &H3) Then
                            Dim i As Byte
                            Dim j As Byte
                            For i = 0 To 2 Step 1
                                GPIO(i).port_in_out = zgb_serialReceive_buffer.Receive_data(i + 4)
                                For j = 0 To 7 Step 1
                                    ' Bit j of the port byte maps to control 7 - j of tab page i,
                                    ' so bit 0 is the last control and bit 7 the first. The cast
                                    ' requires the first eight controls of each tab page to be
                                    ' check boxes.
                                    Dim ctl_temp As CheckBox = Port_config_ui.TabPages(i).Controls(7 - j)
                                    ctl_temp.Checked = IIf(zgb_serialReceive_buffer.Receive_data(i + 4) And (&H1 << j), True, False)
                                    ' A bit set in maskbit disables its box. With mask &HC on port
                                    ' 0, bits 2 and 3 (controls 5 and 4) cannot be changed.
                                    ctl_temp.Enabled = IIf(((GPIO(i).maskbit) And (&H1 << j)), False, True)
                                Next
                            Next
                        End If
                    ' Code 15 is accepted and changes nothing on the form.
                    Case 15
                    Case 16
                        Dim temp As String
                        ' Byte 6 selects a model name; any unlisted value shows "XXXX".
                        Select Case zgb_serialReceive_buffer.Receive_data(6)
                            Case 1
                                temp = "ZG-M0"
                            Case 2
                                temp = "ZG-M1"
                            Case 3
                                temp = "ZG-M1E"
                            Case 4
                                temp = "ZG8000"
                            Case 5
                                temp = "ZG8001"
                            Case 6
                                temp = "ZG8002"
                            Case 7
                                temp = "ZG8201"
                            Case 8
                                temp = "ZG8202"
                            Case 9
                                temp = "ZG8301"
                            Case 10
                                temp = "ZG8302"
                            Case 11
                                temp = "ZG8401"
                            Case 12
                                temp = "ZG8402"
                            Case Else
                                temp = "XXXX"
                        End Select
                        type_id.Text = temp
                        ' Bytes 5 and then 4 are taken as characters, so 41h and 32h give "A2".
                        ' This id chooses the command list in zgbTimer_Tick and the visible
                        ' controls in A2ControlDisplay.
                        software_id.Text = Chr(zgb_serialReceive_buffer.Receive_data(5)) & Chr(zgb_serialReceive_buffer.Receive_data(4))
                        A2ControlDisplay(software_id.Text)
                    Case 17
                        Dim nwkString As String = Nothing
                        ' A byte 4 of 0, 1 or 2 gives one of three node-type texts. The text for 2
                        ' is the one btn_wakeup_Click requires.
                        If zgb_serialReceive_buffer.Receive_data(4) = 0 Then
                            nwkString = "协调器"
                        ElseIf zgb_serialReceive_buffer.Receive_data(4) = 1 Then
                            nwkString = "路由器"
                        ElseIf zgb_serialReceive_buffer.Receive_data(4) = 2 Then
                            nwkString = "终端"
                        Else
                            nwkString = "数据无效"
                        End If
                        nwkType_id.Text = nwkString
                    Case 18
                        data_trans_mode.Text = zgb_serialReceive_buffer.Receive_data(4).ToString("X2")
                    Case 19
                        Dim baudrate As String
                        ' Uses the same index-to-rate mapping as serial_port_init, including the
                        ' 38400 fallback.
                        Select Case zgb_serialReceive_buffer.Receive_data(4)
                            Case 0
                                baudrate = 9600
                            Case 1
                                baudrate = 19200
                            Case 2
                                baudrate = 38400
                            Case 3
                                baudrate = 57600
                            Case 4
                                baudrate = 115200
                            Case Else
                                baudrate = 38400
                        End Select
                        txt_buad_rate.Text = baudrate
                    Case 21
                        ' Key reply: the 16 bytes at offsets 4–19 are shown as 32 hex digits.
                        txt_Key.Text = defaultKeyString(zgb_serialReceive_buffer.Receive_data)
                    Case 25
                        txt_wakeup.Text = zgb_serialReceive_buffer.Receive_data(4).ToString()
                End Select
            End If
        Else
            MsgBox("error FCS")
        End If
    End Sub
    ''' <summary>
    ''' Security ids show the key label, key text, key button and channel button. Channel ids show
    ''' only the channel button, raw ids hide all four, and other ids leave them unchanged.
    ''' Separately, three-in-one ids show the channel button and the wake-up controls and set port
    ''' 0's mask to &amp;HF, locking bits 0–3. Every other id hides the wake-up controls and
    ''' restores &amp;HC. A new mask takes effect on the next code-14 reply.
    ''' </summary>
    Private Sub A2ControlDisplay(ByVal softwareName As String)
        If existInProduct(softwareName.Trim(), 0) Then
            If Not lbl_key.Visible Then
                lbl_key.Visible = True
            End If
            If Not btnKeyCh.Visible Then
                btnKeyCh.Visible = True
            End If
            If Not txt_Key.Visible Then
                txt_Key.Visible = True
            End If
            If Not BtnChCh.Visible Then
                BtnChCh.Visible = True
            End If
        ElseIf existInProduct(softwareName.Trim(), 1) Then
            If lbl_key.Visible Then
                lbl_key.Visible = False
            End If
            If btnKeyCh.Visible Then
                btnKeyCh.Visible = False
            End If
            If txt_Key.Visible Then
                txt_Key.Visible = False
            End If
            If Not BtnChCh.Visible Then
                BtnChCh.Visible = True
            End If
        ElseIf existInProduct(softwareName.Trim(), 2) Then
            If lbl_key.Visible Then
                lbl_key.Visible = False
            End If
            If btnKeyCh.Visible Then
                btnKeyCh.Visible = False
            End If
            If txt_Key.Visible Then
                txt_Key.Visible = False
            End If
            If BtnChCh.Visible Then
                BtnChCh.Visible = False
            End If
        End If

        If existInProduct(softwareName.Trim(), 3) Then
            If Not BtnChCh.Visible Then
                BtnChCh.Visible = True
            End If
            GPIO(0).maskbit = &HF
            lbl_wakeup.Visible = True
            txt_wakeup.Visible = True
            btn_wakeup.Visible = True
        Else
            GPIO(0).maskbit = &HC
            lbl_wakeup.Visible = False
            txt_wakeup.Visible = False
            btn_wakeup.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Concatenates bytes 4–19 as two-digit hex, so the array needs at least 20 bytes; the 100-byte
    ''' receive buffer always has them.
    ''' </summary>
    Private Function defaultKeyString(ByVal data() As Byte) As String
        Dim temp As String = ""
        For i As Byte = 4 To 19 Step 1
            temp = temp & data(i).ToString("X2")
        Next
        Return temp
    End Function
    ''' <summary>
    ''' Does nothing if the thread is not running. Otherwise it clears the loop flag, aborts the
    ''' thread and waits in Join until the thread has ended.
    ''' </summary>
    Private Sub zgb_Thread_abort()
        If (zgbCom_ReadThread.IsAlive) Then
            SERIAL_PORT_CONTINUE_FLAG = False
            zgbCom_ReadThread.Abort()
            zgbCom_ReadThread.Join()
        End If
    End Sub
    ''' <summary>
    ''' Always creates a new Thread, since a Thread object cannot be started twice.
    ''' </summary>
    Private Sub zgb_Thread_start()
        If zgbCom_ReadThread.IsAlive Then
            zgb_Thread_abort()
        End If
        zgbCom_ReadThread = New Thread(AddressOf port_read)
        zgbCom_ReadThread.Start()
    End Sub
    ''' <summary>
    ''' Close and Dispose are both skipped when the port is not open.
    ''' </summary>
    Private Sub zgbCom_close()
        If zgbCom_serial.IsOpen Then
            zgbCom_serial.Close()
            zgbCom_serial.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The reader thread is stopped before the port is closed, so it is not reading from a port
    ''' that is being disposed.
    ''' </summary>
    Private Sub application_exit()
        zgb_Thread_abort()
        zgbCom_close()

    End Sub
    ''' <summary>
    ''' The settings buttons share one pattern. They remember whether polling ran and stop it, so no
    ''' poll request is written while the modal dialog is open. Afterwards they set a 3000 ms
    ''' interval and restore the previous state, so polling resumes after a pause, and stays off if
    ''' it was off.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeType.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangePanId.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeDevAddr.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeUserAddr.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    ''' <summary>
    ''' Sends the fixed reset frame directly after confirmation. The 3000 ms pause is set only when
    ''' the frame is sent; on cancel the interval is left as it was.
    ''' </summary>
    Private Sub ResetNwk_Click(sender As System.Object, e As System.EventArgs) Handles ResetNwk.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            Dim result As DialogResult = MessageBox.Show("确定要恢复出厂设置吗？", "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If (result = DialogResult.OK) Then
                ' Same layout as the read requests, but with function byte 06h instead of 03h; the
                ' last byte is the XOR of the first six.
                Dim send_data() As Byte = {&HFC, &H6, &H1, &H0, &H0, &H0, &HFB}
                port_write(send_data, send_data.Length, 7)
                zgbTimer.Interval = 3000
            End If
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Enabled = temp
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeGPIO.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub change_data_mode_Click(sender As System.Object, e As System.EventArgs) Handles change_data_mode.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeDataMode.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub btn_baud_changed_Click(sender As System.Object, e As System.EventArgs) Handles btn_baud_changed.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeBaud.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeExtPANID.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub BtnChCh_Click(sender As System.Object, e As System.EventArgs) Handles BtnChCh.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeChannel.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    ''' <summary>
    ''' Clears the list before refilling it, so ports that are gone disappear.
    ''' </summary>
    Private Sub btnSerialNew_Click(sender As System.Object, e As System.EventArgs) Handles btnSerialNew.Click
        Try
            SerialPort_id.Items.Clear()
            SeriesPortName = SerialPort.GetPortNames()
            For Index As Integer = 0 To SeriesPortName.Length - 1
                SerialPort_id.Items.Insert(Index, SeriesPortName(Index))
                SerialPort_id.SelectedIndex = 0
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Private Sub btnKeyCh_Click(sender As System.Object, e As System.EventArgs) Handles btnKeyCh.Click
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangleKey.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub

    Private Sub btn_wakeup_Click(sender As System.Object, e As System.EventArgs) Handles btn_wakeup.Click
        ' Only allowed when the node-type box shows the text that case 17 writes for byte 4 = 2.
        ' This check runs before the timer is touched.
        If Not nwkType_id.Text.Trim().Equals("终端") Then
            MessageBox.Show("不能进行相关操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim temp As Boolean = False
        temp = zgbTimer.Enabled
        zgbTimer.Enabled = False
        If ZGB_CONNECT_FLAG Then
            ChangeTime.ShowDialog()
        Else
            MessageBox.Show("当前串口没有连接！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        zgbTimer.Interval = 3000
        zgbTimer.Enabled = temp
    End Sub
    ''' <summary>
    ''' workType 0, 1, 2 and 3 select SECURITY_PRODUCT, CHANNAL_PRODUCT, RAW_PRODUCT and
    ''' THREE_IN_ONE_PRODUCT; any other value returns False. Both sides are trimmed before
    ''' comparing, and any exception during the scan also gives False.
    ''' </summary>
    Private Function existInProduct(ByVal param As String, ByVal workType As Byte) As Boolean
        Dim workArray() As String
        If workType = 0 Then
            workArray = SECURITY_PRODUCT
        ElseIf workType = 1 Then
            workArray = CHANNAL_PRODUCT
        ElseIf workType = 2 Then
            workArray = RAW_PRODUCT
        ElseIf workType = 3 Then
            workArray = THREE_IN_ONE_PRODUCT
        Else
            Return False
        End If
        Try
            Dim temp As String
            For Each temp In workArray
                If (temp.Trim()).Equals(param.Trim()) Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Holds one received reply: a fixed 100-byte array filled by port_read, the byte count of the
    ''' last read, and the reply length the reader must wait for.
    ''' </summary>
    Public Class SERIAL_BUFFER
        Protected receive_buffer() As Byte
        Protected receive_data_len As Byte
        Protected expire_data_len As Byte
        Protected receive_data_valide As Boolean
        Public Sub New()
            ' ReDim with upper bound 99 gives 100 elements, indices 0 to 99.
            ReDim receive_buffer(99)
            Dim i As Byte
            For i = 0 To receive_buffer.Length - 1 Step 1
                receive_buffer(i) = &H0
            Next
            receive_data_len = 0
            expire_data_len = 0
            receive_data_valide = False
        End Sub
        ''' <summary>
        ''' Returns the array itself, so port_read's Read writes straight into the same buffer that
        ''' Handle_serial_Data decodes.
        ''' </summary>
        Public Property Receive_data() As Byte()
            Get
                Return receive_buffer
            End Get
            Set(ByVal value As Byte())
                receive_buffer = value
            End Set
        End Property
        Public Property Data_len() As Byte
            Get
                Return receive_data_len
            End Get
            Set(ByVal value As Byte)
                receive_data_len = value
            End Set
        End Property
        Public Property Expire_len() As Byte
            Get
                Return expire_data_len
            End Get
            Set(ByVal value As Byte)
                expire_data_len = value
            End Set
        End Property
        Public Property receive_valide() As Boolean
            Get
                Return receive_data_valide
            End Get
            Set(ByVal value As Boolean)
                receive_data_valide = value
            End Set
        End Property
        ''' <summary>
        ''' Fills the first len bytes with value. A len of 0 does nothing, and a len above 100
        ''' throws IndexOutOfRangeException.
        ''' </summary>
        Public Sub buffer_memset(ByVal value As Byte, ByVal len As Byte)
            If len = 0 Then
                Exit Sub
            End If
            Dim i As Byte
            For i = 0 To len - 1 Step 1
                receive_buffer(i) = value
            Next
        End Sub
    End Class
    ''' <summary>
    ''' Passed to Invoke so that Handle_serial_Data runs on the UI thread.
    ''' </summary>
    Public Delegate Sub function_point()
End Class
