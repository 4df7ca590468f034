' Handles the SIP client's events for the main dialer form: incoming calls, connected and failed
' calls, and profile registration results, plus the pressed-image and right-click handling of some
' buttons. An incoming call marks its line label with the colour (192, 255, 255), and the other
' handlers read that colour back. It saves the audio levels on the first such call, picks and
' plays a ringtone, shows a stacked popup and starts the line's timers. A connected call either
' takes the answer-machine path or restores normal audio. A failed call resets the label to Silver
' and restores the saved levels once every label is Silver. Profiles are registered one at a time:
' ProfileToRegister holds the index being awaited, and InterRegisterTimer and RegisterTimer drive
' the next step.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing

Imports WOSI.NET
Imports WOSI.NET.inTELIPhone
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Printing

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up one ringing line. It marks the line's button and label, snapshots volumes if this is
    ''' the only flagged label, and chooses a ringtone in three steps: the saved setting, then a
    ''' phonebook match, then the second-call sound. It then plays the ringtone, shows a popup
    ''' stacked above the others, and arms the answer-machine countdown and the line's timers.
    ''' </summary>
    Private Sub ipClient_IncomingCall(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.IncomingCallEventArgs) Handles ipClient.IncomingCall

        ' CallFailed turns this timer back on, so it stays off while a call is ringing.
        ClearStatusBoxTimer.Enabled = False

        If PSettings.EnableDebug Then ToDebug("ipClient_IncomingCall on line " & e.LineNumber.ToString())

        CallerID = e.RemoteUserName

        StatusBox.Text = "Incoming Call From: " & vbNewLine & e.RemoteUserName


        ' logCallerID is indexed by line number, so it needs room for indices up to LineCount.
        logCallerID(e.LineNumber) = e.RemoteUserName

        ' Line numbers outside 1 to 6 change no controls, but they are still used below as indices
        ' into the per-line arrays.
        Select Case e.LineNumber
            Case 1
                LineButton1.Text = "Answer"
                IncomingLabel1.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel1.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
                If OEMSettings.isOEM = True Then
                    btnDial.Text = "Answer"
                End If
            Case 2
                LineButton2.Text = "Answer"
                IncomingLabel2.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel2.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
            Case 3
                LineButton3.Text = "Answer"
                IncomingLabel3.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel3.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
            Case 4
                LineButton4.Text = "Answer"
                IncomingLabel4.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel4.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
            Case 5
                LineButton5.Text = "Answer"
                IncomingLabel5.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel5.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
            Case 6
                LineButton6.Text = "Answer"
                IncomingLabel6.BackColor = Color.FromArgb(192, 255, 255)
                IncomingLabel6.Text = "In: " & e.RemoteUserName & vbNewLine & "on " & e.SIPProfile.Tag
        End Select

        Dim CallerIDFull As String
        Dim i As Integer
        Dim NrOfIncomingLabels As Integer

        If IncomingLabel1.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1
        If IncomingLabel2.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1
        If IncomingLabel3.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1
        If IncomingLabel4.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1
        If IncomingLabel5.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1
        If IncomingLabel6.BackColor = Color.FromArgb(192, 255, 255) Then NrOfIncomingLabels += 1

        ' Levels are saved only for the first ringing call, so a second call does not overwrite
        ' them with levels that were changed in the meantime. CallFailed restores these values
        ' once all labels are Silver again.
        If NrOfIncomingLabels = 1 Then
            OrgWavValue = AudioMixerHelper.GetWaveVolume(ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)))
            OrgSpkValue = AudioMixerHelper.GetSpeakerVolume(ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)))
        End If

        Dim CountOfIncomingCalls As Integer
        Dim ringtonePlay As String
        ' The saved ringtone setting is the default. If nothing is saved, ringin.mp3 under the
        ' startup path is used.
        ringtonePlay = GetSetting("JalsaRelVOIP", "ringtonesettings", "ringtonesound", Application.StartupPath & "\voice\ringin.mp3")

        ' The first phonebook row whose number matches and whose ringtone is not blank wins. A
        ' matching row with an empty or blank ringtone does not stop the search.
        For i = 0 To PhonebookDataSet.Phonebook.Count - 1
            CallerIDFull = ""
            If Not IsDBNull(PhonebookDataSet.Phonebook(i).Item("PhoneNumber")) Then
                CallerIDFull = PhonebookDataSet.Phonebook(i).Item("PhoneNumber")
            End If
            If CallerIDFull <> "" Then
                CallerIDFull = CreateFullNumber(CallerIDFull)
                ' Stored numbers shorter than the caller name are skipped, because the start
                ' position given to Mid below would then be below 1 and raise an exception.
                If CallerIDFull.Length >= e.RemoteUserName.Length Then
                    ' This matches when the caller name equals the tail of the stored full number.
                    ' For example, a full number "4712345678" (10 characters) and a caller
                    ' "12345678" (8) compare from position 1 + 10 - 8 = 3. A stored number of the
                    ' same length as the caller name is compared whole.
                    If e.RemoteUserName = Mid(CallerIDFull, (1 + CallerIDFull.Length - e.RemoteUserName.Length)) Then
                        Dim myringtone As String
                        If Not IsDBNull(PhonebookDataSet.Phonebook(i).Item("ringtone")) Then
                            myringtone = CStr(PhonebookDataSet.Phonebook(i).Item("ringtone"))
                            If VB.Len(Trim(myringtone)) > 0 Then
                                ' The stored value is passed unchanged to PlayRingtoneSound as the
                                ' sound file.
                                ringtonePlay = PhonebookDataSet.Phonebook(i).Item("ringtone")
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' If any other line is in use, the second-call sound replaces whatever was chosen above,
        ' including a phonebook ringtone. The line of this call is excluded from the check.
        For CountOfIncomingCalls = 1 To ipClient.LineCount
            If ipClient.LineInUse(CountOfIncomingCalls) = True Then
                If Not e.LineNumber = CountOfIncomingCalls Then
                    ringtonePlay = Application.StartupPath & "\voice\2ndcall.wav"
                    Exit For
                End If
            End If
        Next

        ' Any exception from PlayRingtoneSound is ignored, so the popup and timers below are still
        ' set up.
        Try
            ipClient.PlayRingtoneSound(ringtonePlay, True)
        Catch
        End Try

        If PSettings.EnableDebug Then ToDebug("ipClient_IncomingCall - after PlayRingtoneSound")

        ' Any popup already stored for this line is replaced in the array by the new one.
        popupIncomingCall(e.LineNumber) = New frmIncomingCall
        Dim currentScreen As Rectangle
        Dim parentPos As New Point
        currentScreen = Screen.PrimaryScreen.WorkingArea
        parentPos.X = 10
        parentPos.Y = 10
        currentScreen = Screen.PrimaryScreen.WorkingArea
        ' Right-aligns the popup to the primary screen's working area.
        popupIncomingCall(e.LineNumber).Left = currentScreen.Width - popupIncomingCall(e.LineNumber).Width
        Dim countPopup As Integer = 0

        ' The new popup is not disposed, so it is counted too. For example, with a working height
        ' of 1040, a popup height of 120 and two live popups, Top = 1040 - 240 = 800, which places
        ' the new one above the first.
        For i = 1 To ipClient.LineCount
            If Not (popupIncomingCall(i) Is Nothing) AndAlso Not popupIncomingCall(i).IsDisposed Then
                countPopup = countPopup + 1
            End If
        Next

        popupIncomingCall(e.LineNumber).Top = currentScreen.Height - (popupIncomingCall(e.LineNumber).Height * countPopup)

        popupIncomingCall(e.LineNumber).InfoLabel.Text = StatusBox.Text
        ' WhatLine tells the popup which line it belongs to.
        popupIncomingCall(e.LineNumber).WhatLine = e.LineNumber
        popupIncomingCall(e.LineNumber).Show()
        popupIncomingCall(e.LineNumber).Activate()

        ' CallConnected checks this countdown for zero to decide between answer-machine handling
        ' and a normal pickup.
        AnswerMachineCountDown(e.LineNumber) = SecsBeforeAnswer


        ' CallConnected matches this tag against ipProfile tags to choose the greeting.
        ProfileLine(e.LineNumber) = e.SIPProfile.Tag

        ' The flash timer is always started. The answer-machine timer is started only when the
        ' answer machine is enabled.
        Select Case e.LineNumber
            Case 1
                inFlashTimer1.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer1.Enabled = True
                End If
            Case 2
                inFlashTimer2.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer2.Enabled = True
                End If
            Case 3
                inFlashTimer3.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer3.Enabled = True
                End If
            Case 4
                InFlashTimer4.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer4.Enabled = True
                End If
            Case 5

                inFlashTimer5.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer5.Enabled = True
                End If
            Case 6
                inFlashTimer6.Enabled = True
                If EnableAnswerMachine = True Then
                    AnswerMachineTimer6.Enabled = True
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Accepts a registration success only for the profile at index ProfileToRegister, and discards
    ''' events for any other profile. It refreshes the "x of y" text, then moves forward to the next
    ''' enabled profile that is not yet registered. If none is left, it marks the pass as finished.
    ''' </summary>
    Private Sub ipClient_ProfileRegistered(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.SIPProfileEventArgs) Handles ipClient.ProfileRegistered

        Dim count1 As Long
        Dim IsProfileOK As Boolean = False
        Dim index1, index2 As Long

        ' If the ProfileID matches at a different index, the handler leaves at once. If it matches
        ' nowhere, IsProfileOK stays False and the check below leaves.
        For index1 = 0 To ipProfile.GetUpperBound(0)
            If ipProfile(index1).ProfileID = e.SIPProfile.ProfileID Then ' this is the one we are looking for
                If index1 = ProfileToRegister Then ' we are looking to register this one
                    IsProfileOK = True
                    If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistered :client we are looking for is registered - " & e.SIPProfile.DisplayName)
                    Exit For
                Else ' this one just registered, but we did not have to do anything with it
                    If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistered :client we are not looking for is registered, discard message - " & e.SIPProfile.DisplayName)
                    Exit Sub
                End If
            End If

        Next

        If Not IsProfileOK Then Exit Sub ' this one is not being registered

        ' The awaited profile has answered, so the registration timeout no longer applies.
        RegisterTimeOutTimer.Enabled = False

        count1 = 0
        ' count1 counts registered profiles. index2 counts profiles enabled in settings, and a
        ' missing setting counts as enabled because the default is "1". For example, three
        ' profiles with two registered and account2 disabled show "2 of 2".
        For index1 = 0 To ipProfile.GetUpperBound(0)
            If ipProfile(index1).ProfileState = WOSI.NET.inTELIPhone.SIPProfileState.ClientTypeRegistered Then
                count1 = count1 + 1
            End If
        Next

        index2 = 0

        For index1 = 0 To ipProfile.GetUpperBound(0)
            If GetSetting("JalsaRelVOIP", "account" & index1, "enabled", "1") = "1" Then
                index2 = index2 + 1
            End If
        Next

        RegisterBox.Text = count1 & " of " & index2 & " Accounts Registered"

        ' Lets the updated label repaint before the next step is chosen.
        Application.DoEvents()
        If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistered :" & e.SIPProfile.DisplayName)
        ' The search only moves forward, so profiles before ProfileToRegister are not retried.
        ' When the awaited profile is the last index, nothing further happens.
        If ProfileToRegister < ipProfile.GetUpperBound(0) Then
            For index1 = ProfileToRegister + 1 To ipProfile.GetUpperBound(0)
                If GetSetting("JalsaRelVOIP", "account" & index1, "enabled", "1") = "1" Then
                    If ipProfile(index1).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.ClientTypeRegistered Then 'unless it is already registered
                        ProfileToRegister = index1
                        If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistered :trying to register- " & ipProfile(index1).DisplayName)
                        ' Only stores the index and arms InterRegisterTimer; the registration
                        ' itself is not started in this handler.
                        InterRegisterTimer.Enabled = True
                        Exit Sub
                    End If
                End If
            Next
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistered :nothing else to register")
            ' Upper bound + 1 matches no index in the first loop, so any later registration events
            ' are discarded.
            ProfileToRegister = ipProfile.GetUpperBound(0) + 1
        End If

    End Sub

    ''' <summary>
    ''' Accepts an error only for the awaited profile and refreshes the count, as ProfileRegistered
    ''' does. In register mode, an error on the last profile, or no unregistered profile left after
    ''' it, restarts the whole pass from index 0 through RegisterTimer. In unregister mode, it moves
    ''' on to the next profile not yet unregistered, or calls RegisterProfiles when none remain.
    ''' </summary>
    Private Sub ipClient_ProfileRegistrationError(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.SIPProfileEventArgs) Handles ipClient.ProfileRegistrationError

        Dim count1 As Long
        Dim IsProfileOK As Boolean = False
        Dim index1, index2 As Long

        For index1 = 0 To ipProfile.GetUpperBound(0)
            If ipProfile(index1).ProfileID = e.SIPProfile.ProfileID Then ' this is the one we are looking for
                If index1 = ProfileToRegister Then
                    IsProfileOK = True
                    If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError :client we are looking for has a registration error - " & e.SIPProfile.DisplayName)
                    Exit For
                Else
                    If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError :client we are not looking for has a registration error, discard message - " & e.SIPProfile.DisplayName)
                    Exit Sub
                End If
            End If
        Next

        If Not IsProfileOK Then Exit Sub ' this one is not being registered

        RegisterTimeOutTimer.Enabled = False

        count1 = 0
        For index1 = 0 To ipProfile.GetUpperBound(0)
            If ipProfile(index1).ProfileState = WOSI.NET.inTELIPhone.SIPProfileState.ClientTypeRegistered Then
                count1 = count1 + 1
            End If
        Next

        index2 = 0

        For index1 = 0 To ipProfile.GetUpperBound(0)
            If GetSetting("JalsaRelVOIP", "account" & index1, "enabled", "1") = "1" Then
                index2 = index2 + 1
            End If
        Next

        RegisterBox.Text = count1 & " of " & index2 & " Accounts Registered"

        ' The >= also covers the finished value of upper bound + 1. RegisterState 1 together with
        ' RegisterTimer brings the restart from index 0.
        If ProfileToRegister >= ipProfile.GetUpperBound(0) And ProfileRegisterAction = "register" Then
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - starting forcing of connection")
            ProfileToRegister = 0
            RegisterState = 1 ' register all accounts again later
            RegisterTimer.Enabled = True
            Exit Sub
        End If

        'check if there are still accounts to register
        If ProfileRegisterAction = "register" Then
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - checking for next account to register")
            ' The next candidate must be enabled and not already registered, the same rule that
            ' ProfileRegistered applies.
            For index1 = ProfileToRegister + 1 To ipProfile.GetUpperBound(0)
                If GetSetting("JalsaRelVOIP", "account" & index1, "enabled", "1") = "1" Then
                    If ipProfile(index1).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.ClientTypeRegistered Then 'and failed, because it is not registered
                        If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - going to register " & ipProfile(index1).DisplayName)
                        ProfileToRegister = index1
                        InterRegisterTimer.Enabled = True
                        Exit Sub
                    End If
                End If
            Next
            'an error was triggered during registration,
            'so register all accounts again
            ProfileToRegister = 0
            RegisterState = 1 ' register all accounts again later
            RegisterTimer.Enabled = True
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError")
        End If

        'check if there are still accounts to UNregister
        If ProfileRegisterAction = "unregister" Then
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - checking for next account to unregister")
            ' The unregister pass does not consult the enabled setting. Any later profile whose
            ' state is not UnRegistered is chosen next.
            For index1 = ProfileToRegister + 1 To ipProfile.GetUpperBound(0)
                If ipProfile(index1).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.ClientTypeUnRegistered Then 'and failed, because it is registered
                    ProfileToRegister = index1
                    If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - going to unregister " & ipProfile(index1).DisplayName)
                    InterRegisterTimer.Enabled = True
                    Exit Sub
                End If
            Next
            'if no more to unregister, then start the register actions
            If PSettings.EnableDebug Then ToDebug("ipClient_ProfileRegistrationError - all unregistered - going to register now")
            ' When no profile is left to unregister, registration begins.
            RegisterProfiles()
        End If


    End Sub

    ''' <summary>
    ''' A right-button press sets Tag to "right" in MouseDown, so the Click that follows only clears
    ''' the tag instead of minimizing.
    ''' </summary>
    Private Sub MinButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinButton.Click

        If MinButton.Tag = "right" Then
            MinButton.Tag = ""
        Else
            Me.WindowState = FormWindowState.Minimized
        End If

    End Sub

    ''' <summary>
    ''' A left press shows the pressed image (index 1), and MouseUp restores image 0.
    ''' </summary>
    Private Sub MinButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinButton.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            MinButton.Tag = "right"
        Else
            MinButton.Tag = ""
            MinButton.Image = ImageVistaRest.Images.Item(1)
        End If

    End Sub

    Private Sub MinButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinButton.MouseUp

        MinButton.Image = ImageVistaRest.Images.Item(0)

    End Sub

    ''' <summary>
    ''' Follows the same pattern as MinButton: a right press marks the Tag, and a left press shows
    ''' the pressed image.
    ''' </summary>
    Private Sub ExitButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExitButton.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ExitButton.Tag = "right"
        Else
            ExitButton.Tag = ""
            ExitButton.Image = imageVistaClose.Images.Item(1)
        End If

    End Sub

    Private Sub ExitButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExitButton.MouseUp

        ExitButton.Image = imageVistaClose.Images.Item(0)

    End Sub

    ''' <summary>
    ''' The right-button marker suppresses ExitProgram for that one click and is then cleared.
    ''' </summary>
    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        If ExitButton.Tag = "right" Then
            ExitButton.Tag = ""
        Else
            ExitProgram()
        End If

    End Sub

    ''' <summary>
    ''' Both directions are muted first, so no audio flows until the handler has chosen between the
    ''' answer-machine path and a normal pickup.
    ''' </summary>
    Private Sub ipClient_CallConnected(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.CallConnected

        ipClient.SetMuteOutput(e.LineNumber, True)
        ipClient.SetMuteInput(e.LineNumber, True)

        If PSettings.EnableDebug Then ToDebug("ipClient_CallConnected on line " & e.LineNumber.ToString())

        Select Case e.LineNumber
            Case 1
                ' Takes the label text before its first newline, for example "In: 12345678". This
                ' relies on the label holding vbNewLine, as every label text set in this file
                ' does. With no newline, InStr returns 0 and Mid gets a length of -1, which raises
                ' an exception.
                StatusBox.Text = Mid(IncomingLabel1.Text, 1, InStr(IncomingLabel1.Text, vbNewLine) - 1)
            Case 2
                StatusBox.Text = Mid(IncomingLabel2.Text, 1, InStr(IncomingLabel2.Text, vbNewLine) - 1)
            Case 3
                StatusBox.Text = Mid(IncomingLabel3.Text, 1, InStr(IncomingLabel3.Text, vbNewLine) - 1)
            Case 4
                StatusBox.Text = Mid(IncomingLabel4.Text, 1, InStr(IncomingLabel4.Text, vbNewLine) - 1)
            Case 5
                StatusBox.Text = Mid(IncomingLabel5.Text, 1, InStr(IncomingLabel5.Text, vbNewLine) - 1)
            Case 6
                StatusBox.Text = Mid(IncomingLabel6.Text, 1, InStr(IncomingLabel6.Text, vbNewLine) - 1)
        End Select

        ' logFrom records the connect time as a General Date string.
        CurrentMessageTime(e.LineNumber) = 0
        logFrom(e.LineNumber) = Format(Now(), "General Date")

        ipClient.StopRingtoneSound()

        ' Only Dispose is called and the array slot keeps the reference, which is why IncomingCall
        ' tests IsDisposed when counting popups.
        If Not popupIncomingCall(e.LineNumber) Is Nothing Then popupIncomingCall(e.LineNumber).Dispose()


        If PSettings.EnableDebug Then ToDebug("ipClient_CallConnected - after StopRingtoneSound")

        CallConnected(e.LineNumber) = True


        If PSettings.EnableDebug Then ToDebug("ipClient_CallConnected - after SetMicVolume")

        Dim i As Long

        ' A countdown of zero takes the answer-machine path. The line button then shows "Pickup"
        ' and the microphone stays muted.
        If AnswerMachineCountDown(e.LineNumber) = 0 Then
            If PSettings.EnableDebug Then ToDebug("ipClient_CallConnected - AnswerMachineCountDown=0")
            Select Case e.LineNumber
                Case 1
                    LineButton1.Text = "Pickup"
                    If OEMSettings.isOEM = True Then
                        btnDial.Text = "Pickup"
                    End If
                Case 2
                    LineButton2.Text = "Pickup"
                Case 3
                    LineButton3.Text = "Pickup"
                Case 4
                    LineButton4.Text = "Pickup"
                Case 5
                    LineButton5.Text = "Pickup"
                Case 6
                    LineButton6.Text = "Pickup"
            End Select

            ipClient.SetMuteInput(e.LineNumber, True)
            Application.DoEvents()

            ' A setting of "0" turns call screening off, so output stays muted. Otherwise output
            ' is unmuted at the slider level only when no other line is in use.
            If GetSetting("JalsaRelVOIP", "answermachine", "enablecallscreening", "1") = "0" Then
                ipClient.SetMuteOutput(e.LineNumber, True)
            Else
                ' The value 99 is a sentinel. A loop that finishes normally leaves i at LineCount
                ' + 1, while leaving with 99 signals that another line is busy.
                For i = 1 To ipClient.LineCount
                    If ipClient.LineInUse(i) = True Then
                        If Not e.LineNumber = i Then
                            i = 99
                            Exit For
                        End If
                    End If
                Next
                If i = 99 Then
                    ipClient.SetMuteOutput(e.LineNumber, True)
                Else
                    AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)), Me)
                    ipClient.SetMuteOutput(e.LineNumber, False)
                End If
            End If
            Application.DoEvents()

            StatusBox.Text = "Answer Machine : " & vbNewLine & CallerID
            Application.DoEvents()
            AnswerMachineStatus(e.LineNumber) = ANS_PlayingGreeting


            ' The profile index is found by its tag. If no tag matches, i ends at upper bound + 1,
            ' and AnswerMachineGreeting must still have that index.
            For i = 0 To ipProfile.GetUpperBound(0)
                If ProfileLine(e.LineNumber) = ipProfile(i).Tag Then Exit For
            Next
            ipClient.PlaySound(e.LineNumber, AnswerMachineGreeting(i))

            ' Returning here skips the unmuting below, so input stays muted during the greeting.
            Exit Sub
        End If


        ' On a normal pickup, the slider level and the microphone level are applied; the
        ' microphone level is parsed from Label10's text with CInt, which raises an exception if
        ' the text is not numeric. Both directions are then unmuted.
        AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)), Me)
        AudioMixerHelper.SetMicVolume(CInt(Label10.Text), ipClient.GetAudioInputDevices.Item(ipClient.GetAudioInputDeviceID(1)), Me)
        ipClient.SetMuteOutput(e.LineNumber, False)
        ipClient.SetMuteInput(e.LineNumber, False)

        Select Case e.LineNumber
            Case 1
                LineButton1.Text = ""
                If OEMSettings.isOEM = True Then
                    btnDial.Text = "Dial"
                End If
            Case 2
                LineButton2.Text = ""
            Case 3
                LineButton3.Text = ""
            Case 4
                LineButton4.Text = ""
            Case 5
                LineButton5.Text = ""
            Case 6
                LineButton6.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Records the end time, shows the failure reason, re-enables dialing, stops the ringtone and
    ''' arms ClearStatusBoxTimer. It marks the line as not connected, resets its label to the Silver
    ''' idle state and restores the saved levels once all six labels are idle.
    ''' </summary>
    Private Sub ipClient_CallFailed(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.CallFailedEventArgs) Handles ipClient.CallFailed

        PSettings.LastCallended = Now()

        If PSettings.EnableDebug Then
            ToDebug("ipClient_CallFailed on line " & e.LineNumber.ToString())
            ToDebug(e.ReasonCode.ToString())
            ToDebug(e.ReasonDescription.ToString())
        End If

        Dim count As Integer
        Dim busy As Boolean = False

        For count = 1 To ipClient.LineCount
            If ipClient.LineInUse(count) = True Then
                busy = True
            End If
        Next

        StatusBox.Text = "Call Failed " & vbNewLine & e.ReasonDescription
        btnDial.Enabled = True

        ipClient.StopRingtoneSound()
        If PSettings.EnableDebug Then ToDebug("ipClient_CallFailed - after StopRingtoneSound")

        ClearStatusBoxTimer.Enabled = True
        CallConnected(e.LineNumber) = False

        If PSettings.EnableDebug Then ToDebug("ipClient_CallFailed - after ClearStatusBoxTimer")

        MuteConference(e.LineNumber)

        Select Case e.LineNumber
            Case 1
                IncomingLabel1.Text = " " & vbNewLine
                IncomingLabel1.BackColor = Color.Silver
                IncomingLabel1.Tag = ""
            Case 2
                IncomingLabel2.Text = " " & vbNewLine
                IncomingLabel2.BackColor = Color.Silver
                IncomingLabel2.Tag = ""
            Case 3
                IncomingLabel3.Text = " " & vbNewLine
                IncomingLabel3.BackColor = Color.Silver
                IncomingLabel3.Tag = ""
            Case 4
                IncomingLabel4.Text = " " & vbNewLine
                IncomingLabel4.BackColor = Color.Silver
                IncomingLabel4.Tag = ""
            Case 5
                IncomingLabel5.Text = " " & vbNewLine
                IncomingLabel5.BackColor = Color.Silver
                IncomingLabel5.Tag = ""
            Case 6
                IncomingLabel6.Text = " " & vbNewLine
                IncomingLabel6.BackColor = Color.Silver
                IncomingLabel6.Tag = ""
        End Select

        ' Silver is the idle marker, so the levels saved by IncomingCall are restored only when no
        ' line is still flagged.
        If IncomingLabel1.BackColor = Color.Silver And IncomingLabel2.BackColor = Color.Silver And IncomingLabel3.BackColor = Color.Silver And IncomingLabel4.BackColor = Color.Silver And IncomingLabel5.BackColor = Color.Silver And IncomingLabel6.BackColor = Color.Silver Then
            AudioMixerHelper.SetWaveVolume(OrgWavValue, ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)), Me)
            AudioMixerHelper.SetSpeakerVolume(OrgSpkValue, ipClient.GetAudioOutputDevices.Item(ipClient.GetAudioOutputDeviceID(1)))
        End If


    End Sub

    ''' <summary>
    ''' Follows the same right-click pattern, except that this button shows image index 0 while
    ''' pressed and 1 at rest.
    ''' </summary>
    Private Sub btnSetup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSetup.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            btnSetup.Tag = "right"
        Else
            btnSetup.Tag = ""
            btnSetup.ImageIndex = 0
        End If

    End Sub

    Private Sub btnSetup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSetup.MouseUp

        btnSetup.ImageIndex = 1

    End Sub

    ''' <summary>
    ''' Runs the setup dialog with both timers stopped. If profiles changed, it unregisters them;
    ''' otherwise it re-arms registration when an account count is saved. It then saves the volume
    ''' levels, applies the sound options, reloads the speed dials and restarts the directory timer.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        If ipClient Is Nothing Then
            Return
        End If

        If btnSetup.Tag = "right" Then
            btnSetup.Tag = ""
            Return
        End If

        'When the setup window is loaded then the phone book file may be modified
        'if so, then we MUST stop the phone book timer or else that file may be corrupt
        RegisterTimer.Enabled = False
        directoryTimer.Enabled = False


        Dim SetupScreen As Form1 = Nothing
        Dim DialogResult As System.Windows.Forms.DialogResult
        SetupScreen = New Form1
        SetupScreen.LoadSettings()
        ' TopWindow points at the dialog only while it is open and is cleared after it closes.
        TopWindow = SetupScreen

        DialogResult = SetupScreen.ShowDialog()

        If SetupScreen.ProfileHasChanged = True Then
            UnregisterProfiles()
        Else
            ' "-1" means no account count has been saved, so RegisterTimer stays off.
            If GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1") <> "-1" Then
                RegisterTimer.Enabled = True
            End If
        End If
        ' The options are applied to the client as it now is; the levels as they stand are kept.
        SaveSetting("JalsaRelVOIP", "volume", "mic", CStr(MicSlider.Value))
        SaveSetting("JalsaRelVOIP", "volume", "speaker", CStr(VolumeSlider.Value))
        SetSoundOptions()

        TopWindow = Nothing

        ' The dialog is disposed only after ProfileHasChanged has been read.
        SetupScreen.Dispose()

        'now continue with the phonebook loading
        LoadSpeedDials()
        ' The directory timer restarts at 1000 ms only after LoadSpeedDials has run.
        directoryTimer.Interval = 1000
        directoryTimer.Enabled = True

    End Sub

End Class
