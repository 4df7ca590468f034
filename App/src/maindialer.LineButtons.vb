' Handles a mouse release on any of six line buttons and makes the chosen line the active one on
' the dialer form. It copies the first line of that line's caller label into the status box and
' mutes input and output on every line of ipClient. It then walks the six lines in turn, unmuting
' the chosen line and any busy line that shares a "conf" tag with it, and sets each button's
' image. Afterwards it reapplies mic and wave volume through AudioMixerHelper and tags the pressed
' button as the only "current" one. Depending on the button caption, it then either picks up or
' answers the call on that line. The muting must come before the per-line blocks, because those
' blocks only ever unmute.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms


Partial Public Class maindialer
    Inherits System.Windows.Forms.Form


#Region "Line Buttons"

    ''' <summary>
    ''' The line number is always read from the last character of the sender's name, so
    ''' "LineButton4" gives 4. This works only while button names end in a single digit from 1 to 6.
    ''' Option Strict Off allows late binding on sender, so name, Text, Tag and imageindex are read
    ''' without a cast.
    ''' </summary>
    Public Sub Linebutton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LineButton1.MouseUp, LineButton2.MouseUp, LineButton3.MouseUp, LineButton4.MouseUp, LineButton5.MouseUp, LineButton6.MouseUp

        If PSettings.EnableDebug Then ToDebug("linebutton_mouseup")
        ' cmd holds the sender's name for the nested Select blocks below and for the Answer branch
        ' near the end.
        Dim cmd As String
        ' Copies the text before the first line break of the matching caller label. For example,
        ' "5551234" & vbNewLine & "Work" puts "5551234" in the status box. The label must contain
        ' a line break, or the length given to Mid would be negative.
        Select Case CInt(Mid(sender.name, Len(sender.name)))
            Case 1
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

        ' Clears any partly typed number so the dial box starts empty for the newly selected line.
        NumberToDial.Text = ""

        ' Dialing is enabled only when the selected line is free, and the digit string from Mid is
        ' converted implicitly to the line argument. The Pickup and Answer branches further down
        ' disable the button again whatever this check decided.
        If ipClient.LineInUse(Mid(sender.name, Len(sender.name))) = True Then
            btnDial.Enabled = False
        Else
            btnDial.Enabled = True
        End If

        Dim count As Integer

        For count = 1 To ipClient.LineCount
            If ipClient.GetMuteInput(count) = False Then
                ipClient.SetMuteInput(count, True)
            End If
            If ipClient.GetMuteOutput(count) = False Then
                ipClient.SetMuteOutput(count, True)
            End If
        Next count

        If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after muting all lines")

        ' Six blocks follow, one per line, all of the same shape. If the block's line is the
        ' pressed one, it gets image 4 and is unmuted unless its caller label is tagged "trans".
        ' Otherwise a busy line gets image 6 and is unmuted only if both its own label and the
        ' pressed line's label are tagged "conf", and a free line gets image 2.
        Select Case sender.name
            Case "LineButton1"
                ' Image 4 marks the pressed button; each of the six blocks sets this same index on
                ' whichever button was pressed.
                sender.imageindex = 4
                ' A selected line whose caller label is tagged "trans" stays muted from the loop
                ' above; only its image changes.
                If Not IncomingLabel1.Tag = "trans" Then
                    ipClient.SetMuteInput(1, False)
                    ipClient.SetMuteOutput(1, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after demute line 1")
                End If
            Case Else
                If ipClient.LineInUse(1) = True Then
                    LineButton1.ImageIndex = 6
                    cmd = sender.name
                    Select Case cmd
                        Case "LineButton2"
                            If IncomingLabel2.Tag = "conf" And IncomingLabel1.Tag = "conf" Then
                                ipClient.SetMuteInput(1, False)
                                ipClient.SetMuteOutput(1, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton1-2,unmute")
                            End If
                        Case "LineButton3"
                            If IncomingLabel3.Tag = "conf" And IncomingLabel1.Tag = "conf" Then
                                ipClient.SetMuteInput(1, False)
                                ipClient.SetMuteOutput(1, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton1-3,unmute")
                            End If
                        Case "LineButton4"
                            If IncomingLabel4.Tag = "conf" And IncomingLabel1.Tag = "conf" Then
                                ipClient.SetMuteInput(1, False)
                                ipClient.SetMuteOutput(1, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton1-4,unmute")
                            End If
                        Case "LineButton5"
                            If IncomingLabel5.Tag = "conf" And IncomingLabel1.Tag = "conf" Then
                                ipClient.SetMuteInput(1, False)
                                ipClient.SetMuteOutput(1, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton1-5,unmute")
                            End If
                        Case "LineButton6"
                            If IncomingLabel6.Tag = "conf" And IncomingLabel1.Tag = "conf" Then
                                ipClient.SetMuteInput(1, False)
                                ipClient.SetMuteOutput(1, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton1-6,unmute")
                            End If

                    End Select
                Else
                    LineButton1.ImageIndex = 2
                End If
        End Select

        Select Case sender.name
            Case "LineButton2"
                sender.imageindex = 4
                If Not IncomingLabel2.Tag = "trans" Then
                    ipClient.SetMuteInput(2, False)
                    ipClient.SetMuteOutput(2, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2,unmute")
                End If
            Case Else
                If ipClient.LineInUse(2) = True Then
                    LineButton2.ImageIndex = 6
                    cmd = sender.name
                    Select Case cmd
                        Case "LineButton1"
                            If IncomingLabel1.Tag = "conf" And IncomingLabel2.Tag = "conf" Then
                                ipClient.SetMuteInput(2, False)
                                ipClient.SetMuteOutput(2, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2-1,unmute")
                            End If
                        Case "LineButton3"
                            If IncomingLabel3.Tag = "conf" And IncomingLabel2.Tag = "conf" Then
                                ipClient.SetMuteInput(2, False)
                                ipClient.SetMuteOutput(2, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2-3,unmute")
                            End If
                        Case "LineButton4"
                            If IncomingLabel4.Tag = "conf" And IncomingLabel2.Tag = "conf" Then
                                ipClient.SetMuteInput(2, False)
                                ipClient.SetMuteOutput(2, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2-4,unmute")
                            End If
                        Case "LineButton5"
                            If IncomingLabel5.Tag = "conf" And IncomingLabel2.Tag = "conf" Then
                                ipClient.SetMuteInput(2, False)
                                ipClient.SetMuteOutput(2, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2-5,unmute")
                            End If
                        Case "LineButton6"
                            If IncomingLabel6.Tag = "conf" And IncomingLabel2.Tag = "conf" Then
                                ipClient.SetMuteInput(2, False)
                                ipClient.SetMuteOutput(2, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton2-6,unmute")
                            End If
                    End Select
                Else
                    LineButton2.ImageIndex = 2
                End If
        End Select

        Select Case sender.name
            Case "LineButton3"
                sender.imageindex = 4
                If Not IncomingLabel3.Tag = "trans" Then
                    ipClient.SetMuteInput(3, False)
                    ipClient.SetMuteOutput(3, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3,unmute")
                End If
            Case Else
                If ipClient.LineInUse(3) = True Then
                    LineButton3.ImageIndex = 6
                    cmd = sender.name
                    Select Case cmd
                        Case "LineButton1"
                            If IncomingLabel1.Tag = "conf" And IncomingLabel3.Tag = "conf" Then
                                ipClient.SetMuteInput(3, False)
                                ipClient.SetMuteOutput(3, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3-1,unmute")
                            End If
                        Case "LineButton2"
                            If IncomingLabel2.Tag = "conf" And IncomingLabel3.Tag = "conf" Then
                                ipClient.SetMuteInput(3, False)
                                ipClient.SetMuteOutput(3, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3-2,unmute")
                            End If
                        Case "LineButton4"
                            If IncomingLabel4.Tag = "conf" And IncomingLabel3.Tag = "conf" Then
                                ipClient.SetMuteInput(3, False)
                                ipClient.SetMuteOutput(3, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3-4,unmute")
                            End If
                        Case "LineButton5"
                            If IncomingLabel5.Tag = "conf" And IncomingLabel3.Tag = "conf" Then
                                ipClient.SetMuteInput(3, False)
                                ipClient.SetMuteOutput(3, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3-5,unmute")
                            End If
                        Case "LineButton6"
                            If IncomingLabel6.Tag = "conf" And IncomingLabel3.Tag = "conf" Then
                                ipClient.SetMuteInput(3, False)
                                ipClient.SetMuteOutput(3, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton3-6,unmute")
                            End If

                    End Select
                Else
                    LineButton3.ImageIndex = 2
                End If
        End Select


        Select Case sender.name
            Case "LineButton4"
                sender.imageindex = 4
                If Not IncomingLabel4.Tag = "trans" Then
                    ipClient.SetMuteInput(4, False)
                    ipClient.SetMuteOutput(4, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4,unmute")
                End If

            Case Else
                If ipClient.LineInUse(4) = True Then
                    LineButton4.ImageIndex = 6
                    cmd = sender.name
                    Select Case cmd
                        Case "LineButton1"
                            If IncomingLabel1.Tag = "conf" And IncomingLabel4.Tag = "conf" Then
                                ipClient.SetMuteInput(4, False)
                                ipClient.SetMuteOutput(4, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4-1,unmute")
                            End If
                        Case "LineButton2"
                            If IncomingLabel2.Tag = "conf" And IncomingLabel4.Tag = "conf" Then
                                ipClient.SetMuteInput(4, False)
                                ipClient.SetMuteOutput(4, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4-2,unmute")
                            End If
                        Case "LineButton3"
                            If IncomingLabel3.Tag = "conf" And IncomingLabel4.Tag = "conf" Then
                                ipClient.SetMuteInput(4, False)
                                ipClient.SetMuteOutput(4, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4-3,unmute")
                            End If
                        Case "LineButton5"
                            If IncomingLabel5.Tag = "conf" And IncomingLabel4.Tag = "conf" Then
                                ipClient.SetMuteInput(4, False)
                                ipClient.SetMuteOutput(4, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4-5,unmute")
                            End If
                        Case "LineButton6"
                            If IncomingLabel6.Tag = "conf" And IncomingLabel4.Tag = "conf" Then
                                ipClient.SetMuteInput(4, False)
                                ipClient.SetMuteOutput(4, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton4-6,unmute")
                            End If
                    End Select
                Else
                    LineButton4.ImageIndex = 2
                End If
        End Select


        Select Case sender.name
            Case "LineButton5"
                sender.imageindex = 4
                If Not IncomingLabel5.Tag = "trans" Then
                    ipClient.SetMuteInput(5, False)
                    ipClient.SetMuteOutput(5, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5,unmute")
                End If

            Case Else
                If ipClient.LineInUse(5) = True Then
                    LineButton5.ImageIndex = 6
                    cmd = sender.name

                    Select Case cmd
                        Case "LineButton1"
                            If IncomingLabel1.Tag = "conf" And IncomingLabel5.Tag = "conf" Then
                                ipClient.SetMuteInput(5, False)
                                ipClient.SetMuteOutput(5, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5-1,unmute")
                            End If
                        Case "LineButton2"
                            If IncomingLabel2.Tag = "conf" And IncomingLabel5.Tag = "conf" Then
                                ipClient.SetMuteInput(5, False)
                                ipClient.SetMuteOutput(5, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5-2,unmute")
                            End If
                        Case "LineButton3"
                            If IncomingLabel3.Tag = "conf" And IncomingLabel5.Tag = "conf" Then
                                ipClient.SetMuteInput(5, False)
                                ipClient.SetMuteOutput(5, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5-3,unmute")
                            End If
                        Case "LineButton4"
                            If IncomingLabel4.Tag = "conf" And IncomingLabel5.Tag = "conf" Then
                                ipClient.SetMuteInput(5, False)
                                ipClient.SetMuteOutput(5, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5-4,unmute")
                            End If
                        Case "LineButton6"
                            If IncomingLabel6.Tag = "conf" And IncomingLabel5.Tag = "conf" Then
                                ipClient.SetMuteInput(5, False)
                                ipClient.SetMuteOutput(5, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton5-6,unmute")
                            End If
                    End Select
                Else
                    LineButton5.ImageIndex = 2
                End If
        End Select

        Select Case sender.name
            Case "LineButton6"
                sender.imageindex = 4
                If Not IncomingLabel6.Tag = "trans" Then
                    ipClient.SetMuteInput(6, False)
                    ipClient.SetMuteOutput(6, False)
                    If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6,unmute")
                End If

            Case Else
                If ipClient.LineInUse(6) = True Then
                    LineButton6.ImageIndex = 6
                    cmd = sender.name

                    Select Case cmd
                        Case "LineButton1"
                            If IncomingLabel1.Tag = "conf" And IncomingLabel6.Tag = "conf" Then
                                ipClient.SetMuteInput(6, False)
                                ipClient.SetMuteOutput(6, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6-1,unmute")
                            End If
                        Case "LineButton2"
                            If IncomingLabel2.Tag = "conf" And IncomingLabel6.Tag = "conf" Then
                                ipClient.SetMuteInput(6, False)
                                ipClient.SetMuteOutput(6, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6-2,unmute")
                            End If
                        Case "LineButton3"
                            If IncomingLabel3.Tag = "conf" And IncomingLabel6.Tag = "conf" Then
                                ipClient.SetMuteInput(6, False)
                                ipClient.SetMuteOutput(6, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6-3,unmute")
                            End If
                        Case "LineButton4"
                            If IncomingLabel4.Tag = "conf" And IncomingLabel6.Tag = "conf" Then
                                ipClient.SetMuteInput(6, False)
                                ipClient.SetMuteOutput(6, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6-4,unmute")
                            End If
                        Case "LineButton5"
                            If IncomingLabel5.Tag = "conf" And IncomingLabel6.Tag = "conf" Then
                                ipClient.SetMuteInput(6, False)
                                ipClient.SetMuteOutput(6, False)
                                If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after linebutton6-5,unmute")
                            End If
                    End Select
                Else
                    LineButton6.ImageIndex = 2
                End If
        End Select

        ' The label keeps its designer default text until a mic level has been stored in it. In
        ' that case the slider value is copied in, so a slider at 70 makes the label read "70" and
        ' CInt below has a number to parse.
        If Label10.Text = "Label10" Then Label10.Text = CStr(MicSlider.Value)


        AudioMixerHelper.SetMicVolume(CInt(Label10.Text), ipClient.GetAudioInputDevices()(ipClient.GetAudioInputDeviceID(1)), Me)


        AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)), Me)


        ' Exactly one line button ends up tagged "current": the pressed one is marked and the
        ' other five are cleared.
        sender.Tag = "current"
        If Not sender.name = "LineButton1" Then LineButton1.Tag = ""
        If Not sender.name = "LineButton2" Then LineButton2.Tag = ""
        If Not sender.name = "LineButton3" Then LineButton3.Tag = ""
        If Not sender.name = "LineButton4" Then LineButton4.Tag = ""
        If Not sender.name = "LineButton5" Then LineButton5.Tag = ""
        If Not sender.name = "LineButton6" Then LineButton6.Tag = ""

        ' A button captioned "Pickup" clears the per-line answering machine state. It sets the
        ' countdown to -1, returns the status to ANS_Idle and stops the leave-message timer, so
        ' that logic stops acting on this line.
        If sender.Text = "Pickup" Then
            ' Each per-line array is indexed by the line number taken from the name's last
            ' character, for example 2 for LineButton2.
            AnswerMachineCountDown(CInt(Mid(sender.name, Len(sender.name), 1))) = -1
            If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - b4 pickup")
            btnDial.Enabled = False
            AnswerMachineStatus(CInt(Mid(sender.name, Len(sender.name), 1))) = ANS_Idle
            LeaveMessageTimer(CInt(Mid(sender.name, Len(sender.name), 1))).Stop()
            ' Recording and playback on the line are stopped only when active. Both directions are
            ' then unmuted and the volumes reapplied, so the caller is heard at the current slider
            ' levels.
            If ipClient.IsRecording(CInt(Mid(sender.name, Len(sender.name), 1))) = True Then
                ipClient.StopRecording(CInt(Mid(sender.name, Len(sender.name), 1)))
            End If

            If ipClient.IsSoundPlaying(CInt(Mid(sender.name, Len(sender.name), 1))) = True Then
                ipClient.StopSound(CInt(Mid(sender.name, Len(sender.name), 1)))
            End If

            ipClient.SetMuteInput(CInt(Mid(sender.name, Len(sender.name), 1)), False)
            AudioMixerHelper.SetMicVolume(CInt(Label10.Text), ipClient.GetAudioInputDevices()(ipClient.GetAudioInputDeviceID(1)), Me)
            ipClient.SetMuteOutput(CInt(Mid(sender.name, Len(sender.name), 1)), False)

            AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)), Me)
            ' CallerID is a form-level value, not the text of the pressed line's label.
            StatusBox.Text = "Current Call from:" & vbNewLine & CallerID
            If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after pickup")

        End If

        ' A button captioned "Answer" sets that line's countdown to -1 and disables that line's
        ' own answering machine timer before the call is answered, so the timer no longer runs for
        ' a call the user has taken.
        If sender.text = "Answer" Then
            If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - b4 answer")
            AnswerMachineCountDown(CInt(Mid(sender.name, Len(sender.name), 1))) = -1
            Select Case CInt(Mid(sender.name, Len(sender.name)))
                Case 1
                    AnswerMachineTimer1.Enabled = False
                Case 2
                    AnswerMachineTimer2.Enabled = False
                Case 3
                    AnswerMachineTimer3.Enabled = False
                Case 4
                    AnswerMachineTimer4.Enabled = False
                Case 5
                    AnswerMachineTimer5.Enabled = False
                Case 6
                    AnswerMachineTimer6.Enabled = False
            End Select
            btnDial.Enabled = False

            'check for TAPI line, which is always line 1
            If CInt(Mid(sender.name, Len(sender.name))) = 1 And IncomingLabel1.Text.EndsWith("JalsaRel P2P") Then
                TapiAnswer()
                Exit Sub
            End If
            'not TAPI call, external VoIP call
            cmd = sender.name
            ' A free line also leaves the method early and skips the speaker check; otherwise
            ' ipClient answers on the numbered line.
            If ipClient.LineInUse(CInt(Mid(cmd, Len(cmd)))) = False Then Exit Sub

            ipClient.AnswerCall(CInt(Mid(cmd, Len(cmd))))
            If PSettings.EnableDebug Then ToDebug("linebutton_mouseup - after AnswerCall")
        End If

        If AudioMixerHelper.GetSpeakerVolume(ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1))) < 16000 Then
            AudioMixerHelper.SetSpeakerVolume(16000, ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)))
        End If

    End Sub

#End Region


End Class
