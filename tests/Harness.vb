' Test harness: one UI thread runs the program's MainForm, made as My.MyApplication makes it,
' against socat's pseudo-terminal pair and the module stand-in (stubs/ZigbeeModule.vb). Modal
' boxes are answered from the test thread, which reads their text and presses one of their buttons.
Imports System.Reflection

<CollectionDefinition("module")>
Public Class ModuleCollection
    Implements ICollectionFixture(Of ModuleLink)
End Class

''' <summary>
''' Brings up the pseudo-terminal pair and the UI thread once, and ends them after the last test.
''' </summary>
Public Class ModuleLink
    Implements IDisposable

    Public Sub New()
        Directory.CreateDirectory(Folder)
        StartLink()
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 pump = New Control()
                                 Dim handle As IntPtr = pump.Handle
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Disconnect()
        ' Forms are disposed on their own thread, not left to the finalizer at exit.
        Run(Sub()
                Dim forms As Object = zigbee_module_set.My.MyProject.Forms
                For Each field As FieldInfo In forms.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    TryCast(field.GetValue(forms), Form)?.Dispose()
                Next
            End Sub)
        StopModule()
        StopLink()
        Directory.Delete(Folder, True)
    End Sub
End Class

Friend Class TestApplication
    Inherits zigbee_module_set.My.MyApplication

    Public Function Create() As zigbee_module_set.MainForm
        OnCreateMainForm()
        Return Me.MainForm
    End Function
End Class

Public Module Harness
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "zigbee-tests-" & Process.GetCurrentProcess().Id)
    Public ReadOnly ProgramPort As String = Path.Combine(Folder, "program")
    Public ReadOnly ModulePort As String = Path.Combine(Folder, "module")
    ''' <summary>
    ''' The write frames the stand-in has received, as it prints them.
    ''' </summary>
    Public ReadOnly Written As New List(Of String)
    Friend socat, stub As Process
    Friend pump As Control
    Private main As zigbee_module_set.MainForm
    Private last As Form
    Private thrown As Exception

    ''' <summary>
    ''' The program's main window on the UI thread; a closed one is made and shown again.
    ''' </summary>
    Public ReadOnly Property Form As zigbee_module_set.MainForm
        Get
            If main Is Nothing OrElse main.IsDisposed Then
                main = Run(Function() New TestApplication().Create())
                Run(Sub() main.Show())
            End If
            Return main
        End Get
    End Property

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return pump.Invoke(work)
    End Function

    Public Sub Run(ByVal work As Action)
        pump.Invoke(work)
    End Sub

    ''' <summary>
    ''' Runs the work without waiting for it, for work that may open a modal window.
    ''' </summary>
    Public Sub Post(ByVal work As Action)
        pump.BeginInvoke(Sub()
                             Try
                                 work()
                             Catch e As Exception
                                 ' BeginInvoke would keep it from the test; the next wait throws it.
                                 thrown = e
                             End Try
                         End Sub)
    End Sub

    Public Sub Click(ByVal button As IButtonControl)
        Post(AddressOf button.PerformClick)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String)
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do
            Dim met As Boolean = Run(condition)
            ' Checked after the condition, which runs behind any posted work, even when it is met.
            Dim e As Exception = Interlocked.Exchange(thrown, Nothing)
            If e IsNot Nothing Then Throw New Exception("a handler threw while waiting for " & what, e)
            If met Then Return
            Assert.True(Date.Now < deadline, "timed out waiting for " & what)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for the program's own instance of the dialog to be shown and loaded.
    ''' </summary>
    Public Function Opened(Of T As Form)() As T
        Return OpenDialog(GetType(T).Name)
    End Function

    Public Function OpenDialog(ByVal name As String) As Form
        WaitFor(Function()
                    last = CallByName(zigbee_module_set.My.MyProject.Forms, name, CallType.Get)
                    Return last.Visible
                End Function, name)
        Return last
    End Function

    ''' <summary>
    ''' Waits for a message box, presses its button with this index (0 is OK) and returns its text.
    ''' </summary>
    Public Function Answer(Optional ByVal button As Integer = 0) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                    Return box IsNot Nothing
                End Function, "a message box")
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim text As String = box.GetType().GetField("msgbox_text", flags).GetValue(box)
        Click(box.GetType().GetField("buttons", flags).GetValue(box)(button))
        WaitFor(Function() Not box.Visible, "the message box to close")
        ' The program leaves the box to the finalizer, which fails once the process exits.
        Run(AddressOf box.Dispose)
        Return text
    End Function

    ''' <summary>
    ''' Starts socat's pseudo-terminal pair, the serial cable between the program and the module.
    ''' </summary>
    Public Sub StartLink()
        File.Delete(ProgramPort)
        File.Delete(ModulePort)
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & ProgramPort & " pty,raw,echo=0,link=" & ModulePort)
        While Not (File.Exists(ProgramPort) AndAlso File.Exists(ModulePort))
            Thread.Sleep(50)
        End While
    End Sub

    Public Sub StopLink()
        socat.Kill()
        socat.WaitForExit()
    End Sub

    Public Sub StartModule(ByVal softwareId As String)
        StopModule()
        Dim started As New ManualResetEvent(False)
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(ModuleLink).Assembly.Location), "zigbeemodule.exe") & """ " & ModulePort & " " & softwareId)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        stub = Process.Start(start)
        AddHandler stub.OutputDataReceived, Sub(sender, e)
                                                If e.Data Is Nothing Then
                                                ElseIf e.Data.StartsWith("written: ") Then
                                                    SyncLock Written
                                                        Written.Add(e.Data.Substring(9))
                                                    End SyncLock
                                                ElseIf e.Data.StartsWith("module stand-in on ") Then
                                                    ' This line says that its end of the pair is open.
                                                    started.Set()
                                                End If
                                            End Sub
        stub.BeginOutputReadLine()
        Assert.True(started.WaitOne(20000), "the module stand-in did not start")
    End Sub

    Public Sub StopModule()
        If stub IsNot Nothing AndAlso Not stub.HasExited Then
            stub.Kill()
            stub.WaitForExit()
        End If
    End Sub

    Public Function WrittenCount() As Integer
        SyncLock Written
            Return Written.Count
        End SyncLock
    End Function

    ''' <summary>
    ''' Disconnects, starts a fresh module stand-in with this software id, connects to it and
    ''' waits for one whole poll cycle of that family.
    ''' </summary>
    Public Sub Connect(ByVal softwareId As String)
        Disconnect()
        StartModule(softwareId)
        Run(Sub()
                Form.software_id.Text = ""
                Form.SerialPort_id.Text = ProgramPort
            End Sub)
        Click(Form.ConnectComBtn)
        WaitFor(Function() Form.software_id.Text = softwareId, "software id " & softwareId)
        WaitCycle()
    End Sub

    Public Sub Disconnect()
        If Run(Function() Form.ConnectComBtn.Text) <> "串口(close)" Then
            Click(Form.ConnectComBtn)
            WaitFor(Function() Form.ConnectComBtn.Text = "串口(close)", "the port to close")
        End If
    End Sub

    ''' <summary>
    ''' The check box for this port bit, found by its text in a port tab or group.
    ''' </summary>
    Public Function PortBox(ByVal page As Control, ByVal port As Integer, ByVal bit As Integer) As CheckBox
        Return page.Controls.OfType(Of CheckBox)().Single(Function(c) c.Text = "P" & port & "_" & bit)
    End Function

    ''' <summary>
    ''' Clears the box and waits until a reply fills it again.
    ''' </summary>
    Public Function Polled(ByVal box As TextBox) As String
        Run(Sub() box.Text = "")
        WaitFor(Function() box.Text <> "", box.Name)
        Return Run(Function() box.Text)
    End Function

    ''' <summary>
    ''' Returns once every row of the poll list has been read at least once: the PAN ID row is
    ''' read twice.
    ''' </summary>
    Public Sub WaitCycle()
        Polled(Form.nwkPan_id)
        Polled(Form.nwkPan_id)
    End Sub

    ''' <summary>
    ''' Once the last dialog has closed, presses a MainForm button, fills the dialog it opens and
    ''' presses OK.
    ''' </summary>
    Public Function Change(Of T As Form)(ByVal button As Button, ByVal fill As Action(Of T)) As T
        ' A dialog opened before the last one's modal loop has ended is closed with it.
        WaitFor(Function() last Is Nothing OrElse Not (last.Visible OrElse last.Modal), "the last dialog to close")
        Click(button)
        Dim dialog As T = Opened(Of T)()
        Run(Sub() fill(dialog))
        Click(dialog.AcceptButton)
        Return dialog
    End Function
End Module
