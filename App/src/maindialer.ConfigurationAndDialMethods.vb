' Loads the dialer's settings, restores the saved active line, and places outgoing calls on
' whichever line button shows image 4, along with the minimize and record buttons. ReadIniFile
' fills PSettings with defaults and then with key=value lines from the ini file.
' InterDialDelayTimer_Tick uses those values and registry settings to check the account, wait out
' the gap since the last call, set audio levels, optionally rewrite the number through
' CreateFullNumber, and call ipClient. State is shared through control properties: ImageIndex 4
' marks the active line, btnHangup.Tag carries a cancel request, and IncomingLabel colors mark
' lines in use.
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports System.Runtime.InteropServices


Partial Public Class maindialer
    Inherits System.Windows.Forms.Form






#Region " Configuration Methods "

    ''' <summary>
    ''' The defaults are assigned before the file check, so PSettings holds usable values even when
    ''' the ini file is absent. Keys the Select does not list are read and ignored.
    ''' </summary>
    Private Sub ReadIniFile()
        Dim cell, Settingname, SettingValue As String
        Dim IniFilePath As String
        IniFilePath = Application.StartupPath & "\data\svvoip.ini"

        '--------- Set Defaults -----------
        PSettings.InterDialDelay = 7
        PSettings.NoConnectDelay = 60
        PSettings.DigitType = "DTMF"
        PSettings.WosiMicVolume = 30
        PSettings.WosiOutputVolume = 30
        PSettings.RingVolumeInCall = 20
        '-----------------------------------

        If File.Exists(IniFilePath) = False Then
            ' With no file, only the defaults above apply, and ClearTimer keeps whatever interval
            ' it already had.
            Exit Sub
        End If

        ' Reads one line per pass until ReadLine returns Nothing at end of file.
        Dim objReader As System.IO.StreamReader = File.OpenText(IniFilePath)
        cell = objReader.ReadLine

        Do While Not cell Is Nothing
            ' Lines starting with ";" are comments. An empty line passes this test but has no "=",
            ' so the next test skips it.
            If Mid(cell, 1, 1) <> ";" Then
                If cell.IndexOf("=") > 0 Then
                    ' IndexOf is zero-based and Mid is one-based, so for "DEBUG=1" IndexOf gives
                    ' 5, the name is Mid(cell, 1, 5) = "DEBUG", and the value is Mid(cell, 7) =
                    ' "1". A line that begins with "=" fails the > 0 test.
                    Settingname = Mid(cell, 1, cell.IndexOf("="))
                    SettingValue = Mid(cell, cell.IndexOf("=") + 2)
                    ' Names are compared exactly, with no trimming or case folding, so "debug=1"
                    ' or "DEBUG = 1" matches no case.
                    Select Case Settingname
                        Case "GENERATEDIGITS"
                            PSettings.DigitType = SettingValue
                            ' An empty value falls back to DTMF rather than leaving the digit type
                            ' blank.
                            If PSettings.DigitType = "" Then PSettings.DigitType = "DTMF"
                        Case "DEBUG"
                            If SettingValue = "1" Then
                                PSettings.EnableDebug = True
                            Else
                                PSettings.EnableDebug = False
                            End If
                        Case "TRACE"
                            ' Tracing can only be switched when ipClient already exists at read
                            ' time. Any error from the control is swallowed so that the remaining
                            ' lines are still read.
                            Try
                                If Not ipClient Is Nothing Then
                                    If SettingValue = "1" Then
                                        ipClient.EnableTracing = True
                                    Else
                                        ipClient.EnableTracing = False
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Case "SHOWTRACE"
                            Try
                                If Not ipClient Is Nothing Then
                                    If SettingValue = "1" Then
                                        ipClient.ShowTracingUI()
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Case "CLEARTIMER"
                            ' A value of zero or less gives an interval of 1500. A non-numeric
                            ' value makes CLng throw, which this method does not catch.
                            If CLng(SettingValue) > 0 Then ClearTimer.Interval = CLng(SettingValue) Else ClearTimer.Interval = 1500
                        Case "INTERDIALDELAY"
                            PSettings.InterDialDelay = SettingValue
                            ' Clamped to at least one second, so a value of 0 or a negative value
                            ' cannot remove the wait between calls.
                            If PSettings.InterDialDelay < 1 Then PSettings.InterDialDelay = 1
                        Case "NOCONNECTDELAY"
                            ' No range check is applied here, unlike the other numeric keys.
                            PSettings.NoConnectDelay = CLng(SettingValue)
                        Case "INTMICVOLUME"
                            PSettings.WosiMicVolume = CLng(SettingValue)
                            ' Only the upper bound of 255 is enforced. The same cap is used for
                            ' the output and ring volumes below.
                            If PSettings.WosiMicVolume > 255 Then PSettings.WosiMicVolume = 255
                        Case "INTOUTPUTVOLUME"
                            PSettings.WosiOutputVolume = CLng(SettingValue)
                            If PSettings.WosiOutputVolume > 255 Then PSettings.WosiOutputVolume = 255
                        Case "RINGVOLUMEINCALL"
                            PSettings.RingVolumeInCall = CLng(SettingValue)
                            If PSettings.RingVolumeInCall > 255 Then PSettings.RingVolumeInCall = 255

                    End Select


                End If
            End If

            cell = objReader.ReadLine
        Loop
        objReader.Close()



    End Sub

    ''' <summary>
    ''' Runs once: it disables itself and then highlights the line saved in the registry as the
    ''' active one.
    ''' </summary>
    Private Sub StartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTimer.Tick

        StartTimer.Enabled = False

        Select Case CInt(GetSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "1"))
            Case 1
                LineButton1.ImageIndex = 4
                LineButton1.Tag = "current"
            Case 2
                LineButton2.ImageIndex = 4
                LineButton2.Tag = "current"
            Case 3
                LineButton3.ImageIndex = 4
                LineButton3.Tag = "current"
            Case 4
                LineButton4.ImageIndex = 4
                LineButton4.Tag = "current"
            Case 5
                LineButton5.ImageIndex = 4
                LineButton5.Tag = "current"
            Case 6
                LineButton6.ImageIndex = 4
                LineButton6.Tag = "current"
        End Select


        ' Only the exact string "True" skips focusing the number box. Any other value puts the
        ' cursor in NumberToDial.
        If GetSetting("JalsaRelVOIP", "startup", "startprogminimized", "0") = "True" Then
            Exit Sub
        Else
            NumberToDial.Focus()
        End If

    End Sub

#End Region

#Region " inTELIPhone OCX Event handlers"

    ''' <summary>
    ''' Prefixes each message with the current time. Flushing after every write makes the entry
    ''' appear at once instead of waiting for a buffer.
    ''' </summary>
    Private Sub ToDebug(ByVal StringToWrite As String)
        Trace.WriteLine(Now & " " & StringToWrite)
        Trace.Flush()
    End Sub


    ''' <summary>
    ''' One-shot: clears the number box once and stays off until other code enables it again.
    ''' </summary>
    Private Sub ClearTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearTimer.Tick
        ClearTimer.Enabled = False
        NumberToDial.Clear()
    End Sub


    ''' <summary>
    ''' This and the following speech and voice handlers only log the event when debugging is
    ''' enabled. They do not change any call state.
    ''' </summary>
    Private Sub ipClient_DTMFToneRecognized(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.DTMFToneEventArgs) Handles ipClient.DTMFToneRecognized

        If PSettings.EnableDebug = True Then ToDebug("ipClient_DTMFToneRecognized on line " & e.LineNumber.ToString & ", digits: " & e.DTMFString)


    End Sub

    Private Sub ipClient_FinishedSpeaking(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.FinishedSpeaking

        If PSettings.EnableDebug = True Then ToDebug("ipClient_FinishedSpeaking on line " & e.LineNumber.ToString)


    End Sub

    Private Sub ipClient_SpeechRecognized(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.SpeechRecognitionEventArgs) Handles ipClient.SpeechRecognized

        If PSettings.EnableDebug = True Then ToDebug("ipClient_SpeechRecognized on line " & e.LineNumber.ToString)


    End Sub

    Private Sub ipClient_VoiceActivityBegin(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.VoiceActivityBegin

        If PSettings.EnableDebug = True Then ToDebug("ipClient_VoiceActivityBegin on line " & e.LineNumber.ToString)


    End Sub

    Private Sub ipClient_VoiceActivityEnd(ByVal sender As System.Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.VoiceActivityEnd

        If PSettings.EnableDebug = True Then ToDebug("ipClient_VoiceActivityEnd on line " & e.LineNumber.ToString)


    End Sub


#End Region


#Region " Dial Methods "

    ''' <summary>
    ''' Rewrites a dialed number into international form, using the stored country and area codes.
    ''' It is used only when the prefix option is on.
    ''' </summary>
    Private Function CreateFullNumber(ByVal NumberIn As String) As String

        Dim FullNumber As String
        Dim AreaCode As String
        Dim AccessCode As String

        FullNumber = NumberIn

        AccessCode = GetSetting("JalsaRelVOIP", "prefix", "countrycode", "")
        ' Keeps only the text after the last space of the stored country setting, if it has one,
        ' and puts the international "00" in front, so "Land 47" and "47" become "0047".
        If AccessCode.Length > 0 Then AccessCode = "00" & Trim(Mid(AccessCode, AccessCode.LastIndexOf(" ") + 2))

        AreaCode = GetSetting("JalsaRelVOiP", "prefix", "areacode", "")

        ' Both codes must be set. Otherwise the number is returned unchanged.
        If AccessCode.Length > 0 And AreaCode.Length > 0 Then
            ' With access "0047" and area code "022", the number "0221234567" starts with the area
            ' code, loses its leading 0 and becomes "0047221234567".
            If Mid(FullNumber, 1, AreaCode.Length) = AreaCode Then
                If Mid(FullNumber, 1, 1) = "0" Then FullNumber = Mid(FullNumber, 2)
                FullNumber = AccessCode & FullNumber
            Else
                ' A number starting with "1" is taken as already international and only gets "00"
                ' in front, so "1234567" becomes "001234567". This test comes before the length
                ' test.
                If Mid(FullNumber, 1, 1) = "1" Then
                    FullNumber = "00" & FullNumber
                Else
                    ' Short local numbers get the area code added first. For example, "5551234"
                    ' becomes "0225551234", then "225551234", then "0047225551234".
                    If FullNumber.Length <= 7 Then
                        FullNumber = AreaCode & FullNumber
                        If Mid(FullNumber, 1, 1) = "0" Then FullNumber = Mid(FullNumber, 2)
                        FullNumber = AccessCode & FullNumber
                    Else
                        ' The second character is read only after a leading "0". A second digit
                        ' of 0 leaves the number as it is.
                        If Mid(FullNumber, 1, 1) = "0" AndAlso CInt(Mid(FullNumber, 2, 1)) > 0 Then FullNumber = AccessCode & Mid(FullNumber, 2)
                    End If
                End If
            End If
        End If
        Return FullNumber
    End Function

    ''' <summary>
    ''' Polling dial step: it turns itself off, validates the account, and either cancels, re-arms
    ''' itself to keep waiting, or places the call on the active line.
    ''' </summary>
    Private Sub InterDialDelayTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InterDialDelayTimer.Tick

        InterDialDelayTimer.Enabled = False

        Dim WhichLine As Integer = GetWhichLine()

        ' -1 means no outgoing account is chosen. The only path from here is the cancel block
        ' below.
        If DefaultOutProfileIndex = -1 Then
            MsgBox("You have no account specified to make calls. Please go to Setup to correct this")
            btnHangup.Tag = "interdialtimercancel"
        Else
            If LineButton1.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("The account " & GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "accountname", "Default Account") & " is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                ' The profile must be registered with its server before Call is attempted. Any
                ' other state cancels the dial.
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            ElseIf LineButton2.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("This account is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            ElseIf LineButton3.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("This account is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            ElseIf LineButton4.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("This account is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            ElseIf LineButton5.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("This account is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            ElseIf LineButton6.ImageIndex = 4 Then
                If GetSetting("JalsaRelVOIP", "account" & DefaultOutProfileIndex, "enabled", "1") = "0" Then
                    MsgBox("This account is disabled")
                    btnHangup.Tag = "interdialtimercancel"
                End If
                If ipProfile(DefaultOutProfileIndex).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.sipProfileRegistered Then
                    MsgBox("This account is not registered")
                    btnHangup.Tag = "interdialtimercancel"
                End If
            End If
        End If


        ' The cancel flag may also already be set when the timer fires. Either way the UI is reset
        ' and the flag is cleared, so the next dial starts clean.
        If btnHangup.Tag = "interdialtimercancel" Then

            If PSettings.EnableDebug = True Then ToDebug("InterDialDelayTimer_Tick - cancelled")
            StatusBox.Text = "Call Ended"
            If PSettings.EnableDebug = True Then ToDebug("ipClient_CallEnded")
            ClearStatusBoxTimer.Enabled = True
            btnDial.Text = "Dial"
            btnMute.ImageIndex = 3
            btnRecord.ImageIndex = 3
            NumberToDial.Text = ""
            btnDial.Enabled = True
            ' Marks the selected line as not connected, because no call was placed.
            CallConnected(WhichLine) = False
            btnHangup.Tag = ""

            Exit Sub

        End If

        ' Reset for the line about to be dialed, before the delay check, so it is reset again on
        ' each re-armed tick.
        AnswerMachineCountDown(WhichLine) = -1

        If PSettings.EnableDebug = True Then ToDebug("InterDialDelayTimer_Tick")

        ' With InterDialDelay 7 and the last call ended 3 seconds ago, the difference 3 is below
        ' 7, so the timer is re-armed and the whole method, account checks included, runs again on
        ' its next tick.
        If DateDiff(DateInterval.Second, PSettings.LastCallended, Now) < PSettings.InterDialDelay Then
            StatusBox.Text = "Calling Number"
            InterDialDelayTimer.Enabled = True
            Exit Sub
        End If

        If PSettings.EnableDebug = True Then ToDebug("InterDialDelayTimer_Tick - Trying to call number")

        ' Cleared before dialing so that a later hangup starts without a stale flag.
        btnHangup.Tag = ""

        Try

            ' Lets pending UI messages run before the audio device calls.
            Application.DoEvents()

            ' Silver labels mean no line has been marked as busy. The pre-call wave and speaker
            ' volumes are saved only then, so a second concurrent call does not overwrite them
            ' with in-call levels.
            If IncomingLabel1.BackColor = Color.Silver And IncomingLabel2.BackColor = Color.Silver And IncomingLabel3.BackColor = Color.Silver And IncomingLabel4.BackColor = Color.Silver And IncomingLabel5.BackColor = Color.Silver And IncomingLabel6.BackColor = Color.Silver Then
                OrgWavValue = AudioMixerHelper.GetWaveVolume(ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)))
                OrgSpkValue = AudioMixerHelper.GetSpeakerVolume(ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)))
            End If

            AudioMixerHelper.SetMicVolume(Val(Me.Label10.Text), ipClient.GetAudioInputDevices()(ipClient.GetAudioInputDeviceID(1)), Me)
            AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)), Me)

            Application.DoEvents()

            ' The rewritten number is written back into the box, so the Call and the line label
            ' below use the converted form.
            If GetSetting("JalsaRelVOIP", "prefix", "enableprefix", "0") = "1" Then
                NumberToDial.Text = CreateFullNumber(NumberToDial.Text.ToString)
            End If

            ' Records when this dial attempt began, just before the call is placed.
            StartDialTime = Now

            If LineButton1.ImageIndex = 4 Then


                ' Clears any mute left on the line from earlier use before calling. The other five
                ' branches do the same with their own line number.
                If ipClient.GetMuteInput(1) Then ipClient.SetMuteInput(1, False)
                If ipClient.GetMuteOutput(1) Then ipClient.SetMuteOutput(1, False)

                ipClient.Call(1, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                ' The light cyan color marks the line as busy, which stops the volume capture
                ' above on later dials. The label also shows the number and the profile's Tag.
                IncomingLabel1.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel1.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            ElseIf LineButton2.ImageIndex = 4 Then

                If ipClient.GetMuteInput(2) Then ipClient.SetMuteInput(2, False)
                If ipClient.GetMuteOutput(2) Then ipClient.SetMuteOutput(2, False)

                ipClient.Call(2, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                IncomingLabel2.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel2.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            ElseIf LineButton3.ImageIndex = 4 Then

                If ipClient.GetMuteInput(3) Then ipClient.SetMuteInput(3, False)
                If ipClient.GetMuteOutput(3) Then ipClient.SetMuteOutput(3, False)

                ipClient.Call(3, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                IncomingLabel3.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel3.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            ElseIf LineButton4.ImageIndex = 4 Then

                If ipClient.GetMuteInput(4) Then ipClient.SetMuteInput(4, False)
                If ipClient.GetMuteOutput(4) Then ipClient.SetMuteOutput(4, False)

                ipClient.Call(4, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                IncomingLabel4.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel4.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            ElseIf LineButton5.ImageIndex = 4 Then

                If ipClient.GetMuteInput(5) Then ipClient.SetMuteInput(5, False)
                If ipClient.GetMuteOutput(5) Then ipClient.SetMuteOutput(5, False)

                ipClient.Call(5, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                IncomingLabel5.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel5.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            ElseIf LineButton6.ImageIndex = 4 Then

                If ipClient.GetMuteInput(6) Then ipClient.SetMuteInput(6, False)
                If ipClient.GetMuteOutput(6) Then ipClient.SetMuteOutput(6, False)

                ipClient.Call(6, ipProfile(DefaultOutProfileIndex), NumberToDial.Text)
                IncomingLabel6.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel6.Text = "Out: " & NumberToDial.Text & vbCrLf & "on " & ipProfile(DefaultOutProfileIndex).Tag

            End If

            If PSettings.EnableDebug = True Then ToDebug("DialNumber - after Call")

        Catch ex As Exception
            ' Any failure in the audio setup, the number rewrite or the Call lands here. Dial is
            ' re-enabled so the user can retry.
            MsgBox("Could not Dial Number, Please try and check again")
            MsgBox(ex.Message)
            btnDial.Enabled = True
            StatusBox.Text = "Cancelled"
        End Try


    End Sub

#End Region

#Region " Actions on clicks "

    Private Sub labelhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelhelp.Click

    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub MaxButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxButton.Click

        ' A right-button press set this flag in MouseDown. The flag is consumed here and the
        ' window stays visible.
        If MaxButton.Tag = "right" Then
            MaxButton.Tag = ""
            Exit Sub
        End If

        ' The notice is shown until the user ticks its box, which stores "1" so that it is never
        ' shown again.
        If GetSetting("JalsaRelVOIP", "minimize", "displaynomessage", "0") = "0" Then
            Dim frmMessageForm As New frmMessage, intTest As DialogResult


            intTest = frmMessageForm.ShowDialog

            'Do Whatever you want here based on what button you clicked
            If frmMessageForm.DoNotShowMessage.Checked = True Then
                SaveSetting("JalsaRelVOIP", "minimize", "displaynomessage", "1")
            End If

            frmMessageForm.Dispose()
        End If

        ' Hides the form rather than closing it, so the calls and timers keep running.
        Visible = False
        Application.DoEvents()

    End Sub

    Private Sub MaxButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MaxButton.MouseDown
        ' Right presses only set the flag and keep the current image. Left presses show the
        ' pressed image.
        If e.Button = MouseButtons.Right Then
            MaxButton.Tag = "right"
            Exit Sub
        Else
            MaxButton.Tag = ""
        End If

        Try
            ' Errors are ignored if the image list lacks the index. MouseUp restores image 2.
            MaxButton.Image = ImageVistaRest.Images(3)
        Catch
        End Try


    End Sub

    Private Sub MaxButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MaxButton.MouseUp

        Try
            MaxButton.Image = ImageVistaRest.Images(2)
        Catch
        End Try


    End Sub


    Private Sub MicSlider_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicSlider.Scroll


    End Sub

    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click

    End Sub

    ''' <summary>
    ''' Toggles recording of the selected line on release. Image 3 is the idle look and image 2 the
    ''' recording look, set optimistically by MouseDown.
    ''' </summary>
    Private Sub btnRecord_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRecord.MouseUp

        If e.Button = MouseButtons.Right Then
            btnRecord.ImageIndex = 3
            Exit Sub
        End If

        Dim WhichLine As Integer = GetWhichLine()

        ' There is nothing to record on an idle line, so the pressed image is undone.
        If Not ipClient.LineInUse(WhichLine) Then
            btnRecord.ImageIndex = 3
            Exit Sub
        End If

        ' Recording is refused while the answering machine is active on the line, because that
        ' state is above ANS_Idle.
        If AnswerMachineStatus(WhichLine) > ANS_Idle Then
            btnRecord.ImageIndex = 3
            Exit Sub
        End If

        If ipClient.IsRecording(WhichLine) Then
            btnRecord.ImageIndex = 3
            ipClient.StopRecording(WhichLine)
        Else

            btnRecord.ImageIndex = 2

            If GetSetting("JalsaRelVOIP", "recordconversation", "displaynomessage", "0") = "0" Then
                Dim dlg As New frmMessage
                dlg.Label1.Text = "This conversation will be stored in " & vbCrLf & Application.StartupPath & "\rec_conv"
                dlg.ShowDialog()
                If dlg.DoNotShowMessage.Checked Then
                    SaveSetting("JalsaRelVOIP", "recordconversation", "displaynomessage", "1")
                End If
                dlg.Dispose()
            End If

            ' The file name is the CallerID followed by day, abbreviated month, year and a 24-hour
            ' time with hyphens, since a colon is not allowed in a Windows file name.
            ipClient.StartRecordingWAV(WhichLine, Application.StartupPath & "\rec_conv\" & CallerID & Format(Now, "__dd_MMM_yyyy_HH-mm-ss") & ".wav")
        End If


    End Sub

    Private Sub btnRecord_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRecord.MouseDown

        If e.Button = MouseButtons.Right Then
            Exit Sub
        End If

        ' Gives immediate pressed feedback. MouseUp decides the final image.
        btnRecord.ImageIndex = 2

    End Sub

    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click

    End Sub

    Private Sub BtnHash_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnHash.MouseWheel


    End Sub

    Private Sub btnPhoneBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneBook.Click

    End Sub

    Private Sub btnRedial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedial.Click

    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click

    End Sub


#End Region

    Private Sub PhonebookPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PhonebookPanel.Paint

    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. When it does run, it
    ''' returns the cursor to the number box after an account is chosen.
    ''' </summary>
    Private Sub cbAccountToUse_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub


End Class
