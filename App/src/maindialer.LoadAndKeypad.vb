' Startup and keypad logic for the main dialer form. The load handler seeds the built-in provider
' settings, reads the ini file, lets only one running copy continue, creates the working folders,
' allocates one profile per configured account, runs the activation check and then hands off to
' BootProgramTimer. The keypad handlers swap each key's pressed and released images and route the
' key's Tag through btnNumber_Click, which builds the dial string and, when a line is active,
' sends the digit as DTMF in the configured mode. ipClient_CallEnded logs the finished call,
' resets that line's controls and timers, and restores the saved audio levels once no line is
' active.
Imports System.Threading
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports WOSI.NET.inTELIPhone
Imports Microsoft.VisualBasic
Imports System.Threading.Thread
Imports System.Diagnostics
Imports System.IO

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. The order matters: settings are read before any PSettings
    ''' value is used, the single-copy check runs before this copy saves its own window handle, and
    ''' BootProgramTimer is started last so its tick sees all of the state set here.
    ''' </summary>
    Private Sub maindialer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Built-in defaults for OEMSettings are assigned before ReadIniFile is called.
        OEMSettings.isOEM = False
        OEMSettings.OEMName = "CyveRen VoIP"
        OEMSettings.AnswerMachine = False
        OEMSettings.SilenceSuppression = False
        OEMSettings.SIPProxyServer = "sip1.sipdiscount.com"
        OEMSettings.SIPRegistrarServer = "sip1.sipdiscount.com"
        OEMSettings.SIPStunServer = ""
        OEMSettings.SIPDomain = "sipdiscount.com"
        OEMSettings.SIPName = "SipDiscount"

        Dim MajorVersion, MinorVersion, BuildVersion As Integer
        StartParam = "dialer"

        ' Keeps a reference to this form in dialerwindow.
        dialerwindow = Me

        ' The three version parts come from the executing assembly; version 2.1.37 would make
        ' Label4 show "2.1.37".
        MajorVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major
        MinorVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor
        BuildVersion = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build

        Label4.Text = MajorVersion.ToString & "." & MinorVersion.ToString & "." & BuildVersion.ToString

        ReadIniFile()


        ' Sets the last call end to one hour before now, so any check on time since the last call
        ' finds that enough time has passed at startup.
        PSettings.LastCallended = DateAdd(DateInterval.Hour, -1, Now)

        ' Makes the form exactly as wide as Panel2.
        Me.Width = Panel2.Width
        ' Debug tracing depends on PSettings.EnableDebug, so it must come after ReadIniFile.
        ' File.Create replaces any earlier svvoip.deb file. If the file or listener cannot be
        ' created, the error is swallowed and the program runs without trace output.
        If PSettings.EnableDebug = True Then
            Try
                MyTraceFile = File.Create(Application.StartupPath & "\data\svvoip.deb")
                MyTextListener = New TextWriterTraceListener(MyTraceFile)
                Trace.AutoFlush = True
                Trace.Listeners.Add(MyTextListener)
                ToDebug("maindialer_load - starting debug")
            Catch
            End Try
        End If

        ' GetProcessesByName returns every process with this program's name, this one included.
        ' One copy gives an array with upper bound 0, and two copies give upper bound 1, so a
        ' value above 0 means another copy is already running.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Dim RunningCopyHandle As String = ""
            ' The window handle was saved by the first copy under the startup key (see the Else
            ' branch below). An empty value means no handle is on record, so only a message is
            ' shown.
            RunningCopyHandle = GetSetting("JalsaRelVOIP", "startup", "mainhwnd", "")
            If RunningCopyHandle = "" Then
                MsgBox("You can only run 1 copy of this program at the same time")
            Else
                SetForegroundWindow(CLng(RunningCopyHandle))
                ' DoEvents lets pending window messages be handled between the activation, the
                ' notify message and the shutdown that follows.
                Application.DoEvents()
                ' WM_USER + 1 is a private message sent to the running copy's window. The running
                ' copy receives it because it set EnableNotifyMessage.
                SendMessage(CInt(RunningCopyHandle), WM_USER + 1, 0, 0)
                Application.DoEvents()
            End If
            ' Hides this copy's tray icon before End, so no leftover icon stays in the
            ' notification area.
            StatusIcon.Visible = False
            Application.DoEvents()
            End ' end the program
        Else
            ' The first copy records its window handle so that a later copy can find it and signal
            ' it.
            SaveSetting("JalsaRelVOIP", "startup", "mainhwnd", Me.Handle.ToString)
            Me.SetStyle(ControlStyles.EnableNotifyMessage, True) ' receive windows messages
        End If
        StatusIcon.Visible = True

        ' All six lines start out marked as not connected; ipClient_CallEnded sets a line back to
        ' False when its call ends.
        CallConnected(1) = False
        CallConnected(2) = False
        CallConnected(3) = False
        CallConnected(4) = False
        CallConnected(5) = False
        CallConnected(6) = False

        ' A space plus a line break is the idle text for an incoming-line label;
        ' ipClient_CallEnded restores this same value when a call ends.
        IncomingLabel1.Text = " " & vbCrLf
        IncomingLabel2.Text = " " & vbCrLf
        IncomingLabel3.Text = " " & vbCrLf
        IncomingLabel4.Text = " " & vbCrLf
        IncomingLabel5.Text = " " & vbCrLf
        IncomingLabel6.Text = " " & vbCrLf

        Dim FileName1 As String

        ' Each working folder is created only if it is missing, and each has its own Try, so a
        ' failure on one folder does not stop the others from being created.
        Try
            FileName1 = Application.StartupPath & "\messages\"
            If Not My.Computer.FileSystem.DirectoryExists(FileName1) Then
                MkDir(FileName1)
            End If
        Catch
        End Try

        Try
            FileName1 = Application.StartupPath & "\data\"
            If Not My.Computer.FileSystem.DirectoryExists(FileName1) Then
                MkDir(FileName1)
            End If
        Catch
        End Try

        Try
            FileName1 = Application.StartupPath & "\rec_conv\"
            If Not My.Computer.FileSystem.DirectoryExists(FileName1) Then
                MkDir(FileName1)
            End If
        Catch
        End Try

        ' The status and register boxes are set to their starting display before any SIP activity.
        RegisterState = 0 ' 0 - no SIP registration, waiting for a SIP Message, check calleris etc
        NumberToDial.Text = ""
        StatusBox.Text = ""
        RegisterBox.Text = "Not Registered"

        ' ***********************************************************************************************
        ' JALSAREL VOIP
        ' ***********************************************************************************************

        ReDim ipProfile(CInt(GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "0")))
        ' ReDim with n gives indexes 0 to n, so n+1 profiles are created. With a stored count of 3
        ' the loop fills indexes 0 to 3, and with the default "0" it still creates one profile.
        For i As Long = 0 To ipProfile.GetUpperBound(0)
            ipProfile(i) = New SIPProfile
        Next i

        ' ***********************************************************************************************

        JalsaRelNetworkStatus = False
        ProfileRegisterAction = ""

        ' Shows the wait cursor while startup continues in BootProgramTimer.
        Me.UseWaitCursor = True

        ' Sets the activation parameters (file name, demo length and the two demo keys) before
        ' CanContinue is called. If CanContinue returns False, End stops the program before any
        ' later startup step runs.
        activation.AuthorizeFile = "voip"

        activation.DemoDays = 30
        activation.DemoKey1 = "profile_v1"
        activation.DemoKey2 = "profile_v2"
        If activation.CanContinue() = False Then
            End
        End If

        ' isOEM is assigned False at the top of this method, so this branch only takes effect if a
        ' call made in between changes it. It hides the six line labels and line buttons and moves
        ' the speed-dial grid up into their space.
        If OEMSettings.isOEM Then
            IncomingLabel1.Width = 1
            IncomingLabel1.Height = 1
            ProductLabel.Text = ""
            OemLogo.Visible = True
            IncomingLabel1.Visible = False
            IncomingLabel2.Visible = False
            IncomingLabel3.Visible = False
            IncomingLabel4.Visible = False
            IncomingLabel5.Visible = False
            IncomingLabel6.Visible = False
            LineButton1.Visible = False
            LineButton2.Visible = False
            LineButton3.Visible = False
            LineButton4.Visible = False
            LineButton5.Visible = False
            LineButton6.Visible = False
            Dim speed_diff As Long
            ' speed_diff is the vertical gap between row one (items 1 and 2) and row two (items 3
            ' and 4). Rows keep that gap as they move up. For example, with SpeedLabel1 at 100,
            ' SpeedLabel3 at 130 and IncomingLabel1 at 40, the label rows end up at 40, 70 and
            ' 100.
            speed_diff = SpeedLabel3.Top - SpeedLabel1.Top
            SpeedLabel1.Top = IncomingLabel1.Top
            SpeedLabel2.Top = IncomingLabel1.Top
            SpeedLabel3.Top = SpeedLabel1.Top + speed_diff
            SpeedLabel4.Top = SpeedLabel1.Top + speed_diff
            SpeedLabel5.Top = SpeedLabel3.Top + speed_diff
            SpeedLabel6.Top = SpeedLabel3.Top + speed_diff

            ' The speed-dial buttons are lined up with SpeedLabel1's new Top, so this block must
            ' run after the labels have moved.
            speed_diff = SpeedDial3.Top - SpeedDial1.Top
            SpeedDial1.Top = SpeedLabel1.Top
            SpeedDial2.Top = SpeedLabel1.Top
            SpeedDial3.Top = SpeedDial1.Top + speed_diff
            SpeedDial4.Top = SpeedDial1.Top + speed_diff
            SpeedDial5.Top = SpeedDial3.Top + speed_diff
            SpeedDial6.Top = SpeedDial3.Top + speed_diff

            btnXfer.Visible = False
            btnConf.Visible = False
        End If

        ' Starting this timer is the last step, so its tick runs after all of the state above is
        ' in place.
        BootProgramTimer.Start()

    End Sub

#Region "Form Movements"
    ''' <summary>
    ''' cBlnDragging is set True only while this handler runs and is cleared before it returns.
    ''' </summary>
    Private Sub maindialer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        cBlnDragging = True
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' If the left mouse button is down, move the form
            ReleaseCapture()   'Allow clicking and moving form to new location
            ' ReleaseCapture followed by WM_NCLBUTTONDOWN with HTCAPTION makes Windows
            ' treat the press as a title-bar drag, so the form can be moved by dragging its body.
            SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If

        cBlnDragging = False
    End Sub

#End Region

    ''' <summary>
    ''' Shared by all twelve keypad MouseUp handlers. The sender's Tag holds the character for that
    ''' key. The character is always added to NumberToDial, even when there is no client or no
    ''' selected line. It is sent as a tone only when GetWhichLine gives a non-zero line that
    ''' ipClient reports in use.
    ''' </summary>
    Private Sub btnNumber_Click(ByVal sender As Object)
        Dim AnswerLine As Long
        AnswerLine = GetWhichLine()
        NumberToDial.Tag = "" 'no digits dialed yet...can NOT tag number if we press ,,#,*
        NumberToDial.Text = NumberToDial.Text & DirectCast(sender, Control).Tag.ToString()
        If ipClient Is Nothing Then
            Exit Sub
        End If
        If AnswerLine = 0 Then
            Exit Sub
        End If
        If ipClient.LineInUse(AnswerLine) = True Then
            ' PSettings.DigitType chooses in-band audio tones, RTP out-of-band events or SIP
            ' out-of-band messages. Any other value sends nothing, although the digit has still
            ' been added to the display.
            Select Case PSettings.DigitType
                Case "DTMF"
                    ipClient.SendInBandDTMF(AnswerLine, DirectCast(sender, Control).Tag.ToString()) ' INBAND DTMF
                Case "RTP"
                    ipClient.SendRTPOutofBandDTMF(AnswerLine, DirectCast(sender, Control).Tag.ToString()) ' RTP OUTOFBAND DTMF
                Case "SIP"
                    ipClient.SendSIPOutofBandDTMF(AnswerLine, DirectCast(sender, Control).Tag.ToString()) ' SIP OUTOFBAND DTMF
            End Select
        End If

    End Sub

#Region "Dialer Buttons"

    ''' <summary>
    ''' Each key uses two images in DialerImages: the even index is shown on press and the following
    ''' odd index on release. Key 0 uses 0 and 1, key 1 uses 2 and 3, and so on up to the star key
    ''' with 22 and 23. Right-button presses leave the image unchanged.
    ''' </summary>
    Private Sub Btn0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn0.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn0.Image = DialerImages.Images(0)
    End Sub

    Private Sub Btn0_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn0.MouseUp
        ' The released image is restored before the right-button check, so the key never stays in
        ' its pressed image. Only a left or other non-right release enters the digit.
        Btn0.Image = DialerImages.Images(1)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn1.Image = DialerImages.Images(2)
    End Sub

    Private Sub Btn1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn1.MouseUp
        Btn1.Image = DialerImages.Images(3)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn2.Image = DialerImages.Images(4)
    End Sub

    Private Sub Btn2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn2.MouseUp
        Btn2.Image = DialerImages.Images(5)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn3.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn3.Image = DialerImages.Images(6)
    End Sub

    Private Sub Btn3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn3.MouseUp
        Btn3.Image = DialerImages.Images(7)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn4.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn4.Image = DialerImages.Images(8)
    End Sub

    Private Sub Btn4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn4.MouseUp
        Btn4.Image = DialerImages.Images(9)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn5.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn5.Image = DialerImages.Images(10)
    End Sub

    Private Sub Btn5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn5.MouseUp
        Btn5.Image = DialerImages.Images(11)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn6.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn6.Image = DialerImages.Images(12)
    End Sub

    Private Sub Btn6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn6.MouseUp
        Btn6.Image = DialerImages.Images(13)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn7.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn7.Image = DialerImages.Images(14)
    End Sub

    Private Sub Btn7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn7.MouseUp
        Btn7.Image = DialerImages.Images(15)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn8.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn8.Image = DialerImages.Images(16)
    End Sub

    Private Sub Btn8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn8.MouseUp
        Btn8.Image = DialerImages.Images(17)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub Btn9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn9.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Btn9.Image = DialerImages.Images(18)
    End Sub

    Private Sub Btn9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Btn9.MouseUp
        Btn9.Image = DialerImages.Images(19)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub BtnHash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnHash.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        BtnHash.Image = DialerImages.Images(20)
    End Sub

    Private Sub BtnHash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnHash.MouseUp
        BtnHash.Image = DialerImages.Images(21)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

    Private Sub BtnStar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnStar.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        BtnStar.Image = DialerImages.Images(22)
    End Sub

    Private Sub BtnStar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnStar.MouseUp
        BtnStar.Image = DialerImages.Images(23)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnNumber_Click(sender)
    End Sub

#End Region

#Region "Message Buttons"
    ''' <summary>
    ''' The Dial key uses the same press and release image pattern as the keypad, but with
    ''' functionImages indexes 0 and 1.
    ''' </summary>
    Private Sub btnDial_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDial.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnDial.Image = functionImages.Images(0)
    End Sub

    Private Sub btnDial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDial.MouseUp
        ' The release acts as the click. The real Click handler below is left empty, so a dial is
        ' not triggered twice.
        btnDial.Image = functionImages.Images(1)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        btnDialSub()
    End Sub

    Private Sub btnDial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDial.Click
        ' stub to avoid speaker button sounds on bttons set at the end of the InitializeComponent
    End Sub

    ''' <summary>
    ''' Public, so code outside this handler can trigger the same action as pressing the Dial key.
    ''' Dialing happens only when the button text is not "Pickup".
    ''' </summary>
    Public Sub btnDialSub()
        If btnDial.Text = "Pickup" Then
        Else ' Dial
            DialNumber()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Raised by ipClient for each line whose call ends. It writes the call log, clears per-line
    ''' state, stops that line's media and timers, resets the line's controls, and restores the
    ''' original audio levels if every line now looks idle.
    ''' </summary>
    Private Sub ipClient_CallEnded(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.CallEnded
        Dim i As Long
        Dim callbusy As Boolean = False
        Dim new_sec, new_min, new_sec_remain As Long
        Dim fulltime As String

        StatusBox.Text = "Call Ended"
        PSettings.LastCallended = Now
        If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded on line " & e.LineNumber.ToString())

        ' Scans all of the client's lines and records whether any of them is still in use.
        For i = 1 To ipClient.LineCount
            If ipClient.LineInUse(i) = True Then
                callbusy = True
            End If
        Next i

        ClearStatusBoxTimer.Enabled = True ' start 4 seconds timer before clearing the Call Ended Dialed number 
        ' Only calls with a caller ID on record are logged. Each log line has three quoted fields:
        ' caller ID, start time and end time. If no start time was recorded, the end time is used
        ' for both, so the call is listed with a length of 00:00.
        If logCallerID(e.LineNumber) <> "" Then

            logTo(e.LineNumber) = Format(Now, "General Date")
            If logFrom(e.LineNumber) = "" Then logFrom(e.LineNumber) = logTo(e.LineNumber)
            Dim csvFileName As String = Application.StartupPath & "\data\incominglog.csv"
            ' File.AppendText creates incominglog.csv if it is missing and appends otherwise. The
            ' \data folder was created during load.
            Dim LogWriter As StreamWriter = File.AppendText(csvFileName)
            LogWriter.WriteLine("""" & logCallerID(e.LineNumber) & """,""" & logFrom(e.LineNumber) & """,""" & logTo(e.LineNumber) & """")
            LogWriter.Close()

            Me.LogList.Items.Add(logCallerID(e.LineNumber))
            Me.LogList.Items(Me.LogList.Items.Count - 1).SubItems.Add(logFrom(e.LineNumber))

            ' The length is computed from the two stored time strings by parsing them back with
            ' CDate. Minutes and seconds are each padded to two digits. For example, 605 seconds
            ' gives 10 minutes and 5 seconds, shown as "10:05", and 65 seconds gives "01:05".
            ' Minutes are not capped, so 7500 seconds shows as "125:00".
            new_sec = DateDiff(DateInterval.Second, CDate(logFrom(e.LineNumber)), CDate(logTo(e.LineNumber)))
            new_min = new_sec \ 60
            new_sec_remain = new_sec Mod 60
            If new_min > 9 Then
                fulltime = CStr(new_min)
            Else
                fulltime = "0" + CStr(new_min)
            End If
            If new_sec_remain > 9 Then
                fulltime = fulltime + ":" + CStr(new_sec_remain)
            Else
                fulltime = fulltime + ":0" + CStr(new_sec_remain)
            End If
            Me.LogList.Items(Me.LogList.Items.Count - 1).SubItems.Add(fulltime)
        End If
        ' The per-line log fields are cleared whether or not the call was logged, so the next call
        ' on this line starts clean.
        logCallerID(e.LineNumber) = ""
        logFrom(e.LineNumber) = ""
        logTo(e.LineNumber) = ""

        ' Disposes of any incoming-call popup still open for this line.
        If Not popupIncomingCall(e.LineNumber) Is Nothing Then
            popupIncomingCall(e.LineNumber).Dispose()
        End If
        ' Resets the line's answer-machine state and stops its leave-message timer, so neither
        ' acts on a call that has ended.
        AnswerMachineStatus(e.LineNumber) = ANS_Idle
        LeaveMessageTimer(e.LineNumber).Stop()
        ' Ringtone playback is stopped for the whole client, not just this line. Recording and
        ' sound playback are stopped only if they are active on this line.
        ipClient.StopRingtoneSound() ' stop sound
        If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded - after StopRingtoneSound")
        If ipClient.IsRecording(e.LineNumber) Then ipClient.StopRecording(e.LineNumber)
        If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded - after StopRecording")
        If ipClient.IsSoundPlaying(e.LineNumber) Then ipClient.StopSound(e.LineNumber)
        If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded - after StopSound")
        ' Must run before the Select below, because MuteConference checks the line label's Tag for
        ' "conf" and the Select then clears that Tag.
        MuteConference(e.LineNumber)
        ' Each case returns one line's controls to the same idle state set at load: blank label
        ' text, silver background and empty Tag. It also turns off that line's answer-machine and
        ' flash timers. The line button's image depends on whether its Tag marks it as the current
        ' line.
        Select Case e.LineNumber
            Case 1
                LineButton1.Text = ""
                If OEMSettings.isOEM Then btnDial.Text = "Dial"
                IncomingLabel1.Text = " " & vbCrLf
                IncomingLabel1.BackColor = Color.Silver
                IncomingLabel1.Tag = ""

                AnswerMachineTimer1.Enabled = False
                inFlashTimer1.Enabled = False

                If LineButton1.Tag = "current" Then
                    LineButton1.ImageIndex = 4
                Else
                    LineButton1.ImageIndex = 2
                End If
            Case 2
                LineButton2.Text = ""
                IncomingLabel2.Text = " " & vbCrLf
                IncomingLabel2.BackColor = Color.Silver
                IncomingLabel2.Tag = ""

                AnswerMachineTimer2.Enabled = False
                inFlashTimer2.Enabled = False

                If LineButton2.Tag = "current" Then
                    LineButton2.ImageIndex = 4
                Else
                    LineButton2.ImageIndex = 2
                End If
            Case 3
                LineButton3.Text = ""
                IncomingLabel3.Text = " " & vbCrLf
                IncomingLabel3.BackColor = Color.Silver
                IncomingLabel3.Tag = ""

                AnswerMachineTimer3.Enabled = False
                inFlashTimer3.Enabled = False

                If LineButton3.Tag = "current" Then
                    LineButton3.ImageIndex = 4
                Else
                    LineButton3.ImageIndex = 2
                End If
            Case 4
                LineButton4.Text = ""
                IncomingLabel4.Text = " " & vbCrLf
                IncomingLabel4.BackColor = Color.Silver
                IncomingLabel4.Tag = ""

                AnswerMachineTimer4.Enabled = False
                InFlashTimer4.Enabled = False

                If LineButton4.Tag = "current" Then
                    LineButton4.ImageIndex = 4
                Else
                    LineButton4.ImageIndex = 2
                End If
            Case 5
                LineButton5.Text = ""
                IncomingLabel5.Text = " " & vbCrLf
                IncomingLabel5.BackColor = Color.Silver
                IncomingLabel5.Tag = ""

                AnswerMachineTimer5.Enabled = False
                inFlashTimer5.Enabled = False

                If LineButton5.Tag = "current" Then
                    LineButton5.ImageIndex = 4
                Else
                    LineButton5.ImageIndex = 2
                End If
            Case 6
                LineButton6.Text = ""
                IncomingLabel6.Text = " " & vbCrLf
                IncomingLabel6.BackColor = Color.Silver
                IncomingLabel6.Tag = ""

                AnswerMachineTimer6.Enabled = False
                inFlashTimer6.Enabled = False

                If LineButton6.Tag = "current" Then
                    LineButton6.ImageIndex = 4
                Else
                    LineButton6.ImageIndex = 2
                End If
        End Select

        ' reset btnMute and btnRecord after the call

        btnMute.ImageIndex = 3
        btnRecord.ImageIndex = 3

        NumberToDial.Text = ""
        btnDial.Enabled = True
        ' revert to old volume values
        If (IncomingLabel1.BackColor = Color.Silver And IncomingLabel2.BackColor = Color.Silver And _
           IncomingLabel3.BackColor = Color.Silver And IncomingLabel4.BackColor = Color.Silver And _
           IncomingLabel5.BackColor = Color.Silver And IncomingLabel6.BackColor = Color.Silver) Then
            AudioMixerHelper.SetMicVolume(CInt(OrgMicValue), ipClient.GetAudioInputDevices.Item(ipClient.GetAudioInputDeviceID(1)), Me)
            AudioMixerHelper.SetWaveVolume(CInt(OrgWavValue), ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)), Me)
            AudioMixerHelper.SetSpeakerVolume(CInt(OrgSpkValue), ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)))
            If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded - after SetMicVolume")
        End If

        ' Checks for new messages once the line has been reset.
        CheckForNewMessages()

        ' The line is marked as not connected only after all of the cleanup above has finished.
        CallConnected(e.LineNumber) = False

    End Sub

    ''' <summary>
    ''' If the label for the line that ended is tagged "conf", both input and output are muted on
    ''' every other line of the client. If it is not tagged, or LineNo is outside 1 to 6, nothing
    ''' changes. Each case differs only in which label it checks.
    ''' </summary>
    Private Sub MuteConference(ByVal LineNo As Integer)
        Select Case LineNo
            Case 1
                If IncomingLabel1.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
            Case 2
                If IncomingLabel2.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
            Case 3
                If IncomingLabel3.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
            Case 4
                If IncomingLabel4.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
            Case 5
                If IncomingLabel5.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
            Case 6
                If IncomingLabel6.Tag = "conf" Then
                    For i As Integer = 1 To ipClient.LineCount
                        If i <> LineNo Then
                            ipClient.SetMuteInput(i, True)
                            ipClient.SetMuteOutput(i, True)
                        End If
                    Next i
                End If
        End Select

    End Sub


End Class
