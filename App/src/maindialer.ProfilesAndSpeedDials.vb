' Rebuilds the VoIP client, registers or unregisters the stored SIP accounts one at a time,
' applies sound and answering-machine settings, and handles the dial box, the clear button, six
' speed-dial buttons and hang-up. All configuration comes from GetSetting, so it is read from the
' per-user VB program settings store. UnregisterProfiles recreates the client and then either
' unregisters one registered profile or hands over to RegisterProfiles, which rebuilds the profile
' array and starts registration of the first enabled account. Each request records
' ProfileToRegister and ProfileRegisterAction and starts RegisterTimeOutTimer. The handlers share
' the active line from GetWhichLine and use control Tag strings as flags passed between mouse, key
' and click events.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports WOSI.NET.inTELIPhone

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Replaces the client with a fresh one, mutes everything, and then takes one registration
    ''' step: unregister the first profile that is not UnRegistered if any profile is Registered,
    ''' otherwise register from scratch.
    ''' </summary>
    Private Sub UnregisterProfiles()
        RegisterBox.Text = "Registering with Server"
        Application.DoEvents()

        Dim Mutes As Boolean
        Dim Counter As Long
        Dim stun As String

        ' An empty STUN setting builds the client with no NAT traversal; any non-empty value is
        ' passed as the STUN server.
        stun = GetSetting("JalsaRelVOIP", "account", "stun", "")


        ' The old client is disposed before the new one is assigned, and any exception is
        ' swallowed so a failed dispose cannot stop the rebuild.
        Try
            If Not ipClient Is Nothing Then
                ipClient.Dispose()
                ipClient = Nothing
                GC.Collect()
            End If
        Catch
        End Try
        ' OEM builds pass 1 as the first constructor argument and all others pass 6; the STUN
        ' choice is made the same way in both branches.
        If OEMSettings.isOEM Then
            If Len(stun) > 0 Then
                ipClient = New WOSI.NET.inTELIPhone.inTELIPhoneClient(1, WOSI.NET.inTELIPhone.NATTraversalType.inTELISTUN, stun)
            Else
                ipClient = New WOSI.NET.inTELIPhone.inTELIPhoneClient(1, WOSI.NET.inTELIPhone.NATTraversalType.NONE)
            End If
        Else
            If Len(stun) > 0 Then
                ' DoEvents lets the form repaint and process pending messages around the client
                ' constructor.
                Application.DoEvents()
                ipClient = New WOSI.NET.inTELIPhone.inTELIPhoneClient(6, WOSI.NET.inTELIPhone.NATTraversalType.inTELISTUN, stun)
                Application.DoEvents()
            Else
                Application.DoEvents()
                ipClient = New WOSI.NET.inTELIPhone.inTELIPhoneClient(6, NATTraversalType.NONE)
                Application.DoEvents()

            End If
        End If

        ipClient.Register("ExampleCo", "YOUR-LICENSE-KEY")
        ' Every line starts with input and output muted, and LineMuted entries 1 to 6 are set to
        ' match that state.
        ipClient.SetMuteInputAll(True)
        ipClient.SetMuteOutputAll(True)
        For Counter = 1 To 6
            LineMuted(Counter) = True
        Next
        ' A stored count of "-1", or no count at all, means no accounts are set up. Speed-dial
        ' labels are still loaded, and the count is read again; if it is still missing, the method
        ' returns with a new client and no profiles.
        If GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1") = "-1" Then
            RegisterBox.Text = "Please go to Setup"
            LoadSpeedDials()
            If GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1") = "-1" Then
                Exit Sub
            End If
        End If
        ' Counts accounts whose "enabled" key is "1" or absent, over the ipProfile array built by
        ' the previous RegisterProfiles call.
        Dim IsAccountUnregistered As Long = 0
        For Counter = 0 To ipProfile.GetUpperBound(0)
            If GetSetting("JalsaRelVOIP", "account" & Counter, "enabled", "1") = "1" Then
                IsAccountUnregistered = IsAccountUnregistered + 1
            End If
        Next Counter
        RegisterBox.Text = "0 of " & IsAccountUnregistered & " Accounts Registered"

        ReadIniFile()

        ' Mutes is reused as an "any profile registered" flag; it does not refer to audio muting
        ' here.
        Mutes = False
        For Counter = 0 To ipProfile.GetUpperBound(0)
            If ipProfile(Counter).ProfileState = WOSI.NET.inTELIPhone.SIPProfileState.Registered Then Mutes = True
        Next Counter
        ' Only one profile is handed to UnregisterProfile per call because of Exit For. This
        ' method does not go on to the next profile itself; the pending request is recorded in
        ' ProfileToRegister, ProfileRegisterAction and the started timeout timer.
        If Mutes Then
            For Counter = 0 To ipProfile.GetUpperBound(0)
                If ipProfile(Counter).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.UnRegistered Then
                    ProfileToRegister = Counter
                    ProfileRegisterAction = "unregister"
                    RegisterBox.Text = "Clearing " & ipProfile(Counter).DisplayName
                    If PSettings.EnableDebug Then
                        ToDebug("UnRegisterProfiles - Trying to unregister " & ipProfile(Counter).DisplayName)
                    End If
                    RegisterTimeOutTimer.Enabled = True
                    ipClient.UnregisterProfile(ipProfile(Counter))
                    Exit For
                End If
            Next Counter
        Else
            ' No profile is registered, so there is nothing to clear and registration starts
            ' directly.
            RegisterProfiles()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ipProfile and AnswerMachineGreeting from the account settings, picks the default
    ''' outgoing account, and asks the client to register only the first enabled profile.
    ''' </summary>
    Private Sub RegisterProfiles()
        Dim x As String
        Dim I As Long
        ' ReDim takes an upper bound, not a length. With nrofaccounts "2" the arrays hold indices
        ' 0 to 2, which is three accounts. The default "0" still gives one slot. The string
        ' converts implicitly because Option Strict is Off.
        ReDim ipProfile(GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "0"))
        ReDim AnswerMachineGreeting(GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "0"))
        Dim IsAccountUnregistered As Long
        IsAccountUnregistered = 0
        ' A missing "enabled" key counts as enabled, so the status text counts every account not
        ' explicitly switched off.
        For I = 0 To ipProfile.GetUpperBound(0)
            If GetSetting("JalsaRelVOIP", "account" & I, "enabled", "1") = "1" Then
                IsAccountUnregistered = IsAccountUnregistered + 1
            End If
        Next I
        RegisterBox.Text = "0 of " & IsAccountUnregistered & " Accounts Registered"

        Dim RegisterThisProfile As Boolean
        RegisterThisProfile = False
        ' -1 means no default account; it stays -1 unless an enabled account has "default" set to
        ' "1".
        DefaultOutProfileIndex = -1
        For I = 0 To ipProfile.GetUpperBound(0)
            ' Every field defaults to an empty string when its key is missing, except Tag, which
            ' falls back to "Default Account".
            ipProfile(I) = New WOSI.NET.inTELIPhone.SIPProfile
            ipProfile(I).DisplayName = GetSetting("JalsaRelVOIP", "account" & I, "displayname", "")
            ipProfile(I).Username = GetSetting("JalsaRelVOIP", "account" & I, "username", "")
            ipProfile(I).AuthUsername = GetSetting("JalsaRelVOIP", "account" & I, "authusername", "")
            ipProfile(I).AuthPassword = GetSetting("JalsaRelVOIP", "account" & I, "authpassword", "")
            ipProfile(I).DomainRealm = GetSetting("JalsaRelVOIP", "account" & I, "domain", "")
            ipProfile(I).SIPProxyServer = GetSetting("JalsaRelVOIP", "account" & I, "proxy", "")
            ipProfile(I).SIPRegistrarServer = GetSetting("JalsaRelVOIP", "account" & I, "registrar", "")
            ipProfile(I).Tag = GetSetting("JalsaRelVOIP", "account" & I, "accountname", "Default Account")
            System.Windows.Forms.Application.DoEvents()
            If GetSetting("JalsaRelVOIP", "account" & I, "enabled", "1") = "1" Then
                x = " (Not Reg.)"
                ' Later accounts overwrite earlier ones. If accounts 0 and 2 are both enabled and
                ' marked default, DefaultOutProfileIndex ends as 2. Disabled accounts are never
                ' chosen.
                If GetSetting("JalsaRelVOIP", "account" & I, "default", "0") = "1" Then
                    DefaultOutProfileIndex = I
                End If
            Else
                x = " (Disabled)"
            End If
            If ipProfile(I).AuthUsername <> "" Then
                If GetSetting("JalsaRelVOIP", "account" & I, "enabled", "1") = "1" Then
                    RegisterThisProfile = True
                End If
            End If
            ' Each account has its own greeting file, defaulting to greetsa.wav in the voice
            ' folder under the application's startup path.
            AnswerMachineGreeting(I) = GetSetting("JalsaRelVOIP", "account" & I, "answergreeting", Application.StartupPath & "\voice\greetsa.wav")
        Next I
        ' Exit Sub after the first enabled account means one RegisterProfile call per invocation.
        ' If no account is enabled, nothing is registered and the timeout timer is not started.
        For I = 0 To ipProfile.GetUpperBound(0)
            If GetSetting("JalsaRelVOIP", "account" & I, "enabled", "1") = "1" Then
                ProfileToRegister = I
                ProfileRegisterAction = "register"
                RegisterBox.Text = "Registering " & ipProfile(I).DisplayName
                If PSettings.EnableDebug Then
                    ToDebug("RegisterProfiles - Trying to register " & ipProfile(I).DisplayName)
                End If
                RegisterTimeOutTimer.Enabled = True
                ipClient.RegisterProfile(ipProfile(I))
                Exit Sub
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Applies stored device choices, ringtone and answering-machine settings to the client and the
    ''' volume controls. Each device is matched by name, and index 0 is used when there is no match.
    ''' </summary>
    Private Sub SetSoundOptions()
        Dim AudioLoop, RingToneDevice, AudioDevice, NewDevice As Integer
        Dim allAudioDevices(), allRingToneDevices() As String
        Dim SelectedDevice As String
        allRingToneDevices = ipClient.GetAudioOutputDevices ' Gets the audio devices on the users machine this usefull for the ringtone
        ' UBound of an empty device array is -1, so the whole output block, including the ringtone
        ' volume, is skipped when there are no output devices.
        If UBound(allRingToneDevices) > -1 Then
            NewDevice = 0
            SelectedDevice = GetSetting("JalsaRelVOIP", "ringtonesettings", "outputdevice", "")
            For RingToneDevice = 0 To UBound(allRingToneDevices)
                ' Names are compared after trimming and lowering the case, so " Speakers " matches
                ' "speakers". With no match NewDevice stays 0.
                If (Trim(LCase(SelectedDevice)) = Trim(LCase(allRingToneDevices(RingToneDevice)))) Then
                    NewDevice = RingToneDevice
                    Exit For ' If this is the ringtone output device we can
                End If
            Next RingToneDevice
            ' If the client rejects the chosen index, device 0 is used instead.
            Try
                ipClient.RingtoneAudioDeviceID = NewDevice
            Catch
                ipClient.RingtoneAudioDeviceID = 0
            End Try
            Try
                ' A non-numeric or out-of-range stored volume makes CShort throw, and the empty
                ' Catch keeps the client's current ringtone volume.
                ipClient.RingtoneVolume = CShort(GetSetting("JalsaRelVOIP", "ringtonesettings", "ringtonevolume", "100"))
            Catch
            End Try
            'Set the output device for ALL THE PHONES
            NewDevice = 0
            SelectedDevice = GetSetting("JalsaRelVOIP", "audiosettings", "outputdevice", "")
            ' Call audio is matched against the same output list as the ringtone, but with the
            ' audiosettings outputdevice key, so ringtone and calls can use different devices.
            For AudioDevice = 0 To UBound(allRingToneDevices)
                If (Trim(LCase(SelectedDevice)) = Trim(LCase(allRingToneDevices(AudioDevice)))) Then
                    NewDevice = AudioDevice
                    Exit For
                End If
            Next AudioDevice
            Try
                ipClient.SetAudioOutputDeviceIDAll(NewDevice)
            Catch s As Exception
                ipClient.SetAudioOutputDeviceIDAll(0)
            End Try
        End If
        ' Set the input device (MIC)
        allAudioDevices = ipClient.GetAudioInputDevices ' Get the microphone drivers
        If UBound(allAudioDevices) > -1 Then
            NewDevice = 0
            SelectedDevice = GetSetting("JalsaRelVOIP", "audiosettings", "inputdevice", "")
            ' Microphones come from the input device list and use the same name matching and
            ' index-0 fallback as the outputs.
            For AudioLoop = 0 To UBound(allAudioDevices)
                If (Trim(LCase(SelectedDevice)) = Trim(LCase(allAudioDevices(AudioLoop)))) Then
                    NewDevice = AudioLoop
                    Exit For
                End If
            Next AudioLoop
            Try
                ipClient.SetAudioInputDeviceIDAll(NewDevice)
            Catch s As Exception
                ipClient.SetAudioInputDeviceIDAll(0)
            End Try
        End If
        ' Silence suppression is on unless the stored flag is something other than "1"; a missing
        ' key means on.
        If GetSetting("JalsaRelVOIP", "audiosetting", "enableSS", "1") = "1" Then
            ipClient.SetSilenceSuppressionAll(True)
        Else
            ipClient.SetSilenceSuppressionAll(False)
        End If
        ' The slider is set only for stored values below 100; otherwise it keeps its current
        ' value, and the label is still refreshed from it.
        If CDbl(GetSetting("JalsaRelVOIP", "volume", "mic", "10")) < 100 Then
            MicSlider.Value = CInt(GetSetting("JalsaRelVOIP", "volume", "mic", "10"))
        End If
        Label10.Text = MicLevel(MicSlider.Value)
        ' The speaker slider defaults to 20000. CInt, and the CShort calls below, are not wrapped,
        ' so a non-numeric stored value throws out of this method here.
        VolumeSlider.Value = CInt(GetSetting("JalsaRelVOIP", "volume", "speaker", "20000"))
        ipClient.SetSoundVolumeAll(CShort(GetSetting("JalsaRelVOIP", "answermachine", "answerplayvolume", "100")))
        ipClient.SetRecordVolumeAll(CShort(GetSetting("JalsaRelVOIP", "answermachine", "answerrecordvolume", "100")))
        ' The answering machine is on unless explicitly set to something other than "1". It waits
        ' 20 seconds before answering by default and limits messages to 60.
        If GetSetting("JalsaRelVOIP", "answermachine", "enableanswermachine", "1") = "1" Then
            EnableAnswerMachine = True
        Else
            EnableAnswerMachine = False
        End If
        SecsBeforeAnswer = CLng(GetSetting("JalsaRelVOIP", "answermachine", "secsbeforeanswer", "20"))
        MaxMessageLength = CLng(GetSetting("JalsaRelVOIP", "answermachine", "maximummessagelength", "60"))
    End Sub
    Private Sub NumberToDial_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles NumberToDial.KeyUp
    End Sub
    Private Sub NumberToDial_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NumberToDial.TextChanged
        ' Moves the caret to the end only while Tag is empty or Nothing. KeyPress stores the typed
        ' character in Tag, so once the user has typed, text changes leave the caret where it was.
        If NumberToDial.Tag = "" Then NumberToDial.SelectionStart = NumberToDial.TextLength
    End Sub
    ''' <summary>
    ''' Filters typing in the dial box. Dial characters go through and, during a call, are also sent
    ''' as tones. Editing keys pass, Enter dials, and every other key is swallowed.
    ''' </summary>
    Private Sub NumberToDial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumberToDial.KeyPress
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()


        NumberToDial.Tag = eventArgs.KeyChar

        Select Case eventArgs.KeyChar

            ' The digit still appears in the box, because Handled stays False. If the current line
            ' is in use, the same character is also sent as a tone on that line.
            Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "*"c, "#"c

                If ipClient.LineInUse(CallIndex) Then
                    ' Any DigitType other than "DTMF", "RTP" or "SIP" sends no tone.
                    Select Case PSettings.DigitType
                        Case "DTMF"
                            ipClient.SendInBandDTMF(CallIndex, CStr(eventArgs.KeyChar))
                        Case "RTP"
                            ipClient.SendRTPOutofBandDTMF(CallIndex, CStr(eventArgs.KeyChar))
                        Case "SIP"
                            ipClient.SendSIPOutofBandDTMF(CallIndex, CStr(eventArgs.KeyChar))
                    End Select
                End If


            ' Backspace, Ctrl+C and Ctrl+V have empty cases so they reach the text box untouched.
            Case Chr(8) 'Backspace


            Case Chr(13) 'Enter
                btnDialSub()

            Case VB.Chr(3) 'CTRL+C

            Case Chr(22) 'CTRL+V


            ' Setting Handled discards the key; typing "a", for example, leaves the box unchanged.
            Case Else
                eventArgs.Handled = True


        End Select
    End Sub
    Private Sub BtnClear_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles BtnClear.MouseDown
        ' A right-button press does nothing. A left press shows the pressed image, deletes one
        ' character and starts ClearTimer.
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        BtnClear.Image = functionImages.Images(0)
        ' Mid keeps everything but the last character, so "123" becomes "12". An empty box is left
        ' alone.
        If NumberToDial.TextLength > 0 Then NumberToDial.Text = Mid(NumberToDial.Text, 1, NumberToDial.TextLength - 1)
        NumberToDial.SelectionStart = NumberToDial.Text.Length
        ClearTimer.Enabled = True
    End Sub

    Private Sub BtnClear_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles BtnClear.MouseUp
        ' The released image is restored before the right-button check, so it is reset for either
        ' button. ClearTimer is stopped only for a left-button release.
        BtnClear.Image = functionImages.Images(1)
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        ClearTimer.Enabled = False
    End Sub

    Private Sub BtnClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnClear.Click
    End Sub

    Private Sub SpeedDial1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial1.Click
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        ' A right-button MouseDown sets Tag to "right", so the Click that follows is ignored and
        ' the flag is cleared. Only a left-button click dials.
        If SpeedDial1.Tag = "right" Then
            SpeedDial1.Tag = ""
            Exit Sub
        End If
        ' The stored number replaces the dial box text before DialNumber runs. Nothing is dialed
        ' from here while the current line is busy.
        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number1", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial1_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial1.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            SpeedDial1.Tag = "right"
            Exit Sub
        End If
        SpeedDial1.Tag = ""
        SpeedDial1.ImageIndex = 0
    End Sub

    Private Sub SpeedDial1_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial1.MouseUp
        SpeedDial1.ImageIndex = 1
    End Sub

    Private Sub SpeedDial2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial2.Click
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        If SpeedDial2.Tag = "right" Then
            SpeedDial2.Tag = ""
            Exit Sub
        End If
        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number2", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial2_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial2.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            SpeedDial2.Tag = "right"
            Exit Sub
        End If
        SpeedDial2.Tag = ""
        SpeedDial2.ImageIndex = 0
    End Sub

    Private Sub SpeedDial2_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial2.MouseUp
        SpeedDial2.ImageIndex = 1
    End Sub

    Private Sub SpeedDial3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial3.Click
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        If SpeedDial3.Tag = "right" Then
            SpeedDial3.Tag = ""
            Exit Sub
        End If
        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number3", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial3_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial3.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            SpeedDial3.Tag = "right"
            Exit Sub
        End If
        SpeedDial3.Tag = ""
        SpeedDial3.ImageIndex = 0
    End Sub

    Private Sub SpeedDial3_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial3.MouseUp
        SpeedDial3.ImageIndex = 1
    End Sub

    Private Sub SpeedDial4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial4.Click

        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        If SpeedDial4.Tag = "right" Then
            SpeedDial4.Tag = ""
            Exit Sub
        End If
        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number4", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial4_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial4.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            SpeedDial4.Tag = "right"
            Exit Sub
        End If
        SpeedDial4.Tag = ""
        SpeedDial4.ImageIndex = 0
    End Sub

    Private Sub SpeedDial4_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial4.MouseUp
        SpeedDial4.ImageIndex = 1
    End Sub

    Private Sub SpeedDial5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial5.Click

        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        If SpeedDial5.Tag = "right" Then
            SpeedDial5.Tag = ""
            Exit Sub
        End If
        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number5", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial5_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial5.MouseDown
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            SpeedDial5.Tag = "right"
            Exit Sub
        End If
        SpeedDial5.Tag = ""
        SpeedDial5.ImageIndex = 0
    End Sub

    Private Sub SpeedDial5_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial5.MouseUp
        SpeedDial5.ImageIndex = 1
    End Sub

    ''' <summary>
    ''' This button has no right-button Tag check, so any click dials stored number6 when the
    ''' current line is idle.
    ''' </summary>
    Private Sub SpeedDial6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedDial6.Click
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        If ipClient.LineInUse(CallIndex) Then Exit Sub

        NumberToDial.Text = GetSetting("JalsaRelVOIP", "speeddial", "number6", "")
        DialNumber()
    End Sub

    Private Sub SpeedDial6_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial6.MouseDown
        SpeedDial6.ImageIndex = 0
    End Sub

    Private Sub SpeedDial6_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SpeedDial6.MouseUp
        SpeedDial6.ImageIndex = 1
    End Sub

    ''' <summary>
    ''' Only the six label captions are loaded here; the numbers are read from the same speeddial
    ''' section when a button is clicked.
    ''' </summary>
    Private Sub LoadSpeedDials()
        SpeedLabel1.Text = GetSetting("JalsaRelVOIP", "speeddial", "label1", "")
        SpeedLabel2.Text = GetSetting("JalsaRelVOIP", "speeddial", "label2", "")
        SpeedLabel3.Text = GetSetting("JalsaRelVOIP", "speeddial", "label3", "")
        SpeedLabel4.Text = GetSetting("JalsaRelVOIP", "speeddial", "label4", "")
        SpeedLabel5.Text = GetSetting("JalsaRelVOIP", "speeddial", "label5", "")
        SpeedLabel6.Text = GetSetting("JalsaRelVOIP", "speeddial", "label6", "")
    End Sub

    ''' <summary>
    ''' Returns the first line, 1 to 6, whose LineButton Tag is "current", checked in order from
    ''' button 1.
    ''' </summary>
    Private Function GetWhichLine() As Integer

        ' Nothing converts to 0 for an Integer, so the function returns 0 when no line button is
        ' tagged "current".
        GetWhichLine = Nothing
        If LineButton1.Tag = "current" Then
            GetWhichLine = 1
            Exit Function
        End If
        If LineButton2.Tag = "current" Then
            GetWhichLine = 2
            Exit Function
        End If
        If LineButton3.Tag = "current" Then
            GetWhichLine = 3
            Exit Function
        End If
        If LineButton4.Tag = "current" Then
            GetWhichLine = 4
            Exit Function
        End If
        If LineButton5.Tag = "current" Then
            GetWhichLine = 5
            Exit Function
        End If
        If LineButton6.Tag = "current" Then
            GetWhichLine = 6
            Exit Function
        End If

    End Function
    Private Sub btnHangup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHangup.Click
        ' This is a Cancel Redial button.
        ' If this is the case we are just canceling the autoredial timer.
        ' otherwise we are ending a call.
        HangupCall()
    End Sub
    ''' <summary>
    ''' Ends or releases the current line, unless the hang-up button's Tag marks a redial countdown
    ''' or a right-click.
    ''' </summary>
    Private Sub HangupCall()
        ' During a redial countdown, the Tag is changed to "interdialtimercancel" so whatever
        ' checks it can stop the redial. No call is touched.
        If btnHangup.Tag = "interdialtimer" Then
            btnHangup.Tag = "interdialtimercancel"
            Exit Sub
        End If
        ' A right-click leaves "right" in the Tag; it is cleared here and nothing else happens.
        If btnHangup.Tag = "right" Then
            btnHangup.Tag = ""
            Exit Sub
        End If
        Dim CallIndex As Integer
        CallIndex = GetWhichLine()
        ' Only lines flagged in CallConnected are handled. A line not flagged there is left alone.
        If CallConnected(CallIndex) Then
            If ipClient.LineInUse(CallIndex) Then
                If PSettings.EnableDebug Then ToDebug("btnHangup_Click")
                ' The line is taken out of any conference and muted both ways before it is ended
                ' or queued for a delayed end.
                ipClient.RemoveLineFromConference(CallIndex)
                ipClient.SetMuteInput(CallIndex, True)
                ipClient.SetMuteOutput(CallIndex, True)
                ' DateDiff counts whole seconds since StartDialTime. Dialing at 10:00:01 and
                ' hanging up at 10:00:03 gives 2, which is below 3, so the end is handed to
                ' DelayedStopCall with the line number, and the hang-up button is disabled until
                ' then.
                If DateDiff(DateInterval.Second, StartDialTime, Now) < 3 Then
                    btnHangup.Enabled = False
                    StatusBox.Text = "Ending Call"
                    DelayedLineToStop = CallIndex
                    DelayedStopCall.Start()
                    Exit Sub
                End If
                ' The dial button goes back to "Dial" right after EndCall; the remaining cleanup
                ' is not done in this branch.
                ipClient.EndCall(CallIndex)
                If PSettings.EnableDebug Then ToDebug("btnHangup_Click - after EndCall")
                btnDial.Text = "Dial"
            Else

                ' The line is flagged connected but the client reports it not in use, so cleanup
                ' is done here: status text, answering-machine state, ringtone, recording,
                ' playback and the dial controls are reset.
                PSettings.LastCallended = Now
                StatusBox.Text = "Call Ended"
                If PSettings.EnableDebug Then ToDebug("ipClient_CallEnded")
                ClearStatusBoxTimer.Enabled = True
                AnswerMachineStatus(CallIndex) = AnswerMachineStatusCodes.Off
                ipClient.StopRingtoneSound()
                If PSettings.EnableDebug Then ToDebug("ipClient_CallEnded - after StopRingtoneSound")
                If ipClient.IsRecording(CallIndex) Then ipClient.StopRecording(CallIndex)
                If PSettings.EnableDebug Then ToDebug("ipClient_CallEnded - after StopRecording")
                If ipClient.IsSoundPlaying(CallIndex) Then ipClient.StopSound(CallIndex)
                If PSettings.EnableDebug Then ToDebug("ipClient_CallEnded - after StopSound")

                btnDial.Text = "Dial"
                btnMute.ImageIndex = 3
                btnRecord.ImageIndex = 3

                NumberToDial.Text = ""
                btnDial.Enabled = True
                CheckForNewMessages()
                ' Clearing the flag last means a repeated hang-up on this line returns at the
                ' CallConnected check and does not redo the cleanup.
                CallConnected(CallIndex) = False
                If PSettings.EnableDebug Then ToDebug("ipClient_CallEnded - after SetMicVolume")
            End If
        End If
    End Sub

End Class
