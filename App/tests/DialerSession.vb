Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's dialer as My.Application runs it: its Load, which passes through the trial
''' check, then BootProgramTimer. All sessions share one UI thread, since Mono posts every
''' WindowsFormsSynchronizationContext's work to the thread that first made one. Every session
''' starts from empty settings and folders (the test run's HOME keeps Mono's registry apart from a
''' user's). A watcher on the UI thread answers the dialogs as a user would: the trial notice with
''' its Continue button, message boxes with the answers a test queues (else OK), and the forms a
''' test hands an action for.
''' </summary>
Public NotInheritable Class DialerSession
    Implements IDisposable

    ''' <summary>
    ''' The program's folder (Application.StartupPath), where it keeps data, messages and voice.
    ''' </summary>
    Public Shared ReadOnly Folder As String = Application.StartupPath

    Public Dialer As maindialer
    Public ReadOnly SipPort As Integer = FreePort()
    Public ReadOnly TapiPort As Integer = FreePort()
    Public TrialNoticeShown As Boolean
    Public ReadOnly MessageBoxTexts As New List(Of String)
    Public ReadOnly MessageBoxAnswers As New Queue(Of DialogResult)
    Private ReadOnly FormActions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly Handled As New HashSet(Of Form)
    Private Watcher As Windows.Forms.Timer
    Private Shared UiHost As Control

    ''' <summary>
    ''' Starts the dialer; saveSettings runs first, to save what the test's start needs.
    ''' </summary>
    Public Sub New(Optional ByVal saveSettings As Action = Nothing)
        Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\JalsaRelVOIP", False)
        For Each name As String In {"data", "messages", "rec_conv"}
            Directory.CreateDirectory(Path.Combine(Folder, name))
            For Each file As String In Directory.GetFiles(Path.Combine(Folder, name))
                IO.File.Delete(file)
            Next
        Next
        File.Delete(Path.Combine(Folder, "todial.txt"))
        If saveSettings IsNot Nothing Then saveSettings()
        Environment.SetEnvironmentVariable("SIP_STANDIN_PORT", CStr(SipPort))
        Environment.SetEnvironmentVariable("TAPI_STANDIN_PORT", CStr(TapiPort))
        If UiHost Is Nothing Then StartUiThread()
        UiHost.BeginInvoke(New MethodInvoker(Sub()
                                                 Watcher = New Windows.Forms.Timer With {.Interval = 100}
                                                 AddHandler Watcher.Tick, AddressOf Watch
                                                 Watcher.Start()
                                                 Dialer = New maindialer
                                                 Dialer.Show()
                                             End Sub))
        WaitUntil(Function() Dialer IsNot Nothing AndAlso Dialer.ipClient IsNot Nothing AndAlso Not Dialer.UseWaitCursor, 30)
    End Sub

    Private Shared Sub StartUiThread()
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 UiHost = New Control
                                 UiHost.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne()
    End Sub

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not open.Visible OrElse Handled.Contains(open) Then Continue For
            If TypeOf open Is frmDemo Then
                Handled.Add(open)
                TrialNoticeShown = True
                Dim notice As frmDemo = CType(open, frmDemo)
                open.BeginInvoke(New MethodInvoker(Sub() Click(notice.btnContinue)))
            ElseIf open.GetType().Name = "MessageBoxForm" Then
                Handled.Add(open)
                MessageBoxTexts.Add(CStr(open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open)))
                open.DialogResult = If(MessageBoxAnswers.Count > 0, MessageBoxAnswers.Dequeue(), DialogResult.OK)
            Else
                Dim waiting As KeyValuePair(Of Type, Action(Of Form)) = FormActions.FirstOrDefault(Function(pair) pair.Key.IsInstanceOfType(open))
                If waiting.Key Is Nothing Then Continue For
                FormActions.Remove(waiting)
                Handled.Add(open)
                Dim act As Action(Of Form) = waiting.Value
                open.BeginInvoke(New MethodInvoker(Sub()
                                                       Try
                                                           act(open)
                                                       Catch ex As Exception
                                                           Console.WriteLine(ex)
                                                           open.Dispose()
                                                       End Try
                                                   End Sub))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs action, on the UI thread, on the next form of type T that shows.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Ui(Sub() FormActions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(open) action(CType(open, T)))))
    End Sub

    Public Sub Ui(ByVal action As Action)
        If Not UiHost.InvokeRequired Then
            action()
            Exit Sub
        End If
        Dim result As IAsyncResult = UiHost.BeginInvoke(action)
        If Not result.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("the UI thread did not finish")
        UiHost.EndInvoke(result)
    End Sub

    Public Function Ui(Of T)(ByVal query As Func(Of T)) As T
        Dim value As T
        Ui(Sub() value = query())
        Return value
    End Function

    Public Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim started As DateTime = Now
        Do Until Ui(condition)
            If (Now - started).TotalSeconds > seconds Then
                Throw New TimeoutException("waited in vain: " & Ui(Function() If(Dialer Is Nothing, "", Dialer.RegisterBox.Text & "; " & Dialer.StatusBox.Text) & "; forms " &
                    String.Join(",", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name)) & "; message boxes " & String.Join(" / ", MessageBoxTexts)))
            End If
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' A press of the mouse button on control, as the user's click raises its events.
    ''' </summary>
    Public Sub Press(ByVal control As Control, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Ui(Sub()
               Clickable(control)
               Dim args As New MouseEventArgs(button, 1, 1, 1, 0)
               Raise(control, "OnMouseDown", args)
               Raise(control, "OnClick", args)
               Raise(control, "OnMouseUp", args)
           End Sub)
    End Sub

    ''' <summary>
    ''' Keys typed into the number box: each raises KeyPress, and goes into the box unless the
    ''' handler refused it; Enter is vbCr.
    ''' </summary>
    Public Sub Type(ByVal keys As String)
        For Each key As Char In keys
            Ui(Sub()
                   Dim args As New KeyPressEventArgs(key)
                   Raise(Dialer.NumberToDial, "OnKeyPress", args)
                   If Not args.Handled And key <> vbCr Then Dialer.NumberToDial.SelectedText = key
               End Sub)
        Next
    End Sub

    ''' <summary>
    ''' A click on a button of a dialog, as the user's click raises it.
    ''' </summary>
    Public Shared Sub Click(ByVal button As Control)
        Clickable(button)
        Raise(button, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A user can click only what shows and is enabled, its form included.
    ''' </summary>
    Private Shared Sub Clickable(ByVal control As Control)
        If Not (control.Visible And control.Enabled) Then Throw New InvalidOperationException(control.Name & " can't be clicked: hidden or disabled")
    End Sub

    ''' <summary>
    ''' Calls a protected On... method of the control, which raises its event.
    ''' </summary>
    Public Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Calls one of the dialer's own private methods, on the UI thread.
    ''' </summary>
    Public Function CallDialer(ByVal method As String, ByVal ParamArray args As Object()) As Object
        Return Ui(Function() GetType(maindialer).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Dialer, args))
    End Function

    Public Function DialerField(ByVal name As String) As Object
        Return Ui(Function() GetType(maindialer).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialer))
    End Function

    Public Sub SetDialerField(ByVal name As String, ByVal value As Object)
        Ui(Sub() GetType(maindialer).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Dialer, value))
    End Sub

    ''' <summary>
    ''' What the SIP stand-in recorded (TRACE=1 in data\svvoip.ini turns it on).
    ''' </summary>
    Public Function Trace() As String
        Dim file As String = Path.Combine(Folder, "data", "trace.txt")
        Ui(Sub() Dialer.ipClient.SaveTraceData(file))
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>
    ''' Sends a SIP request to the dialer's client, from sender, as a SIP phone on the network does.
    ''' </summary>
    Public Sub SendSip(ByVal sender As UdpClient, ByVal method As String, ByVal caller As String, ByVal callID As String)
        Dim text As String = method & " sip:100@127.0.0.1 SIP/2.0" & vbCrLf & "From: <sip:" & caller & "@127.0.0.1>" & vbCrLf &
            "To: <sip:100@127.0.0.1>" & vbCrLf & "Call-ID: " & callID & vbCrLf & "CSeq: 1 " & method & vbCrLf & vbCrLf
        Dim data As Byte() = Encoding.ASCII.GetBytes(text)
        sender.Send(data, data.Length, New IPEndPoint(IPAddress.Loopback, SipPort))
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Saves one account as the setup dialog saves it: enabled, the default, with a registrar.
    ''' </summary>
    Public Shared Sub SaveAccount(ByVal index As Integer, ByVal name As String, Optional ByVal registrar As String = "sip.example")
        SaveSetting("JalsaRelVOIP", "account", "nrofaccounts", CStr(index))
        SaveSetting("JalsaRelVOIP", "account" & index, "accountname", name)
        SaveSetting("JalsaRelVOIP", "account" & index, "displayname", name)
        SaveSetting("JalsaRelVOIP", "account" & index, "username", "100")
        SaveSetting("JalsaRelVOIP", "account" & index, "authusername", "100")
        SaveSetting("JalsaRelVOIP", "account" & index, "registrar", registrar)
        SaveSetting("JalsaRelVOIP", "account" & index, "default", "1")
    End Sub

    Public Shared Sub WriteIni(ByVal ParamArray lines As String())
        File.WriteAllLines(Path.Combine(Folder, "data", "svvoip.ini"), lines)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               Dialer.RegisterTimer.Enabled = False
               Dialer.directoryTimer.Enabled = False
               Dialer.InterRegisterTimer.Enabled = False
               Dialer.RegisterTimeOutTimer.Enabled = False
               If Dialer.ipClient IsNot Nothing Then Dialer.ipClient.Dispose()
               Dialer.StatusIcon.Visible = False
               Watcher.Dispose()
               For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                   open.Dispose()
               Next
               Dialer.Dispose()
           End Sub)
    End Sub

End Class
