Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

#Region "Line buttons and hang-up"

    ''' <summary>
    ''' The pressed look of a line button (image 5); Linebutton_MouseUp then draws the lines.
    ''' </summary>
    Public Sub Linebutton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LineButton1.MouseDown, LineButton2.MouseDown, LineButton3.MouseDown, LineButton4.MouseDown, LineButton5.MouseDown, LineButton6.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        sender.ImageIndex = 5
    End Sub

    Private Sub LineButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineButton1.Click
        ' stub to avoid speaker button sounds; the line is switched on MouseUp
    End Sub

    Private Sub btnHangup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHangup.MouseDown
        ' Only a right press changes the Tag, which otherwise marks a pending redial.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            btnHangup.Tag = "right"
            Exit Sub
        End If
        btnHangup.ImageIndex = 0
    End Sub

    Private Sub btnHangup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHangup.MouseUp
        btnHangup.ImageIndex = 1
    End Sub

    ''' <summary>
    ''' Ends the call that HangupCall deferred because it was less than 3 seconds old.
    ''' </summary>
    Private Sub DelayedStopCall_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelayedStopCall.Tick
        DelayedStopCall.Stop()
        ipClient.EndCall(DelayedLineToStop)
        If PSettings.EnableDebug Then ToDebug("DelayedStopCall - after EndCall")
        btnDial.Text = "Dial"
        btnHangup.Enabled = True
    End Sub

#End Region

#Region "Volume sliders"

    ''' <summary>
    ''' The mixer level for a mic slider value. Slider 0 and 99 are fixed because Log(0) has no
    ''' value and log base 100 of 99 is not 1. Otherwise, values below 60 are halved into a Long
    ''' first. Example: 50 becomes 25, and 65535 - log100(25) * 65535 is about 19728.
    ''' </summary>
    Private Function MicLevel(ByVal SliderValue As Integer) As String
        If SliderValue = 0 Then
            Return "65535"
        ElseIf SliderValue = 99 Then
            Return "0"
        Else
            Dim volume As Long = SliderValue
            If volume < 60 Then ' we take a linear set of values but we want an exponenital set of
                volume = volume / 2
            End If

            Return CStr(65535 - (Math.Log(volume) / Math.Log(100)) * 65535)
        End If
    End Function

    Private Sub MicSlider_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicSlider.ValueChanged
        Label10.Text = MicLevel(MicSlider.Value)
        If ipClient Is Nothing Then Exit Sub
        AudioMixerHelper.SetMicVolume(CInt(Label10.Text), ipClient.GetAudioInputDevices()(ipClient.GetAudioInputDeviceID(1)), Me)
    End Sub

    Private Sub VolumeSlider_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles VolumeSlider.Scroll, VolumeSlider.ValueChanged
        If ipClient Is Nothing Then Exit Sub
        AudioMixerHelper.SetWaveVolume(VolumeSlider.Value, ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1)), Me)
    End Sub

#End Region

#Region "Answer machine"

    ''' <summary>
    ''' Ticks every second for the line given by Interval - 1000. It counts the line's countdown
    ''' down and answers at 0; ipClient_CallConnected then plays the greeting. Each sound that ends
    ''' moves the machine on: greeting, beep, recording (LeaveMessageTimer ends it at the maximum
    ''' length), and after the time-out sound the call is ended. A countdown of -1 means the call
    ''' was answered by hand.
    ''' </summary>
    Private Sub AnswerMachineTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnswerMachineTimer1.Tick, AnswerMachineTimer2.Tick, AnswerMachineTimer3.Tick, AnswerMachineTimer4.Tick, AnswerMachineTimer5.Tick, AnswerMachineTimer6.Tick
        Dim line As Integer = sender.Interval - 1000

        If AnswerMachineCountDown(line) > 0 Then AnswerMachineCountDown(line) = AnswerMachineCountDown(line) - 1
        If AnswerMachineCountDown(line) <> 0 Then Exit Sub
        If Not ipClient.LineInUse(line) Then Exit Sub
        If Not CallConnected(line) Then
            ipClient.AnswerCall(line)
            Exit Sub
        End If
        If ipClient.IsSoundPlaying(line) Then Exit Sub

        Select Case AnswerMachineStatus(line)
            Case ANS_PlayingGreeting
                AnswerMachineStatus(line) = ANS_PlayingBeep
                ipClient.PlaySound(line, Application.StartupPath & "\voice\beep.wav")
            Case ANS_PlayingBeep
                AnswerMachineStatus(line) = ANS_RecordingMessage
                ' Named as messagesform reads it: "N", the caller, "__" and the time.
                ipClient.StartRecordingWAV(line, Application.StartupPath & "\messages\N" & logCallerID(line) & Format(Now, "__dd_MMM_yyyy_HH-mm-ss") & ".wav")
                CurrentMessageTime(line) = 0
                LeaveMessageTimer(line).Start()
            Case ANS_PlayingTimeOut
                ipClient.EndCall(line)
        End Select
    End Sub

    ''' <summary>
    ''' The timer that counts the seconds of the message being left on the line.
    ''' </summary>
    Private Function LeaveMessageTimer(ByVal line As Integer) As System.Windows.Forms.Timer
        Return New System.Windows.Forms.Timer() {LeaveMessageTimer1, LeaveMessageTimer2, LeaveMessageTimer3, LeaveMessageTimer4, LeaveMessageTimer5, LeaveMessageTimer6}(line - 1)
    End Function

#End Region

#Region "Messages"

    ''' <summary>
    ''' Flashes the Messages button between its lit image (2) and its resting image (4).
    ''' </summary>
    Private Sub MsgFlashTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsgFlashTimer.Tick
        If btnMessages.ImageIndex = 4 Then
            btnMessages.ImageIndex = 2
        Else
            btnMessages.ImageIndex = 4
        End If
    End Sub

    Private Sub btnMessages_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMessages.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            btnMessages.Tag = "right"
        Else
            btnMessages.Tag = ""
            btnMessages.ImageIndex = 3
        End If
    End Sub

    Private Sub btnMessages_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMessages.MouseUp
        btnMessages.ImageIndex = 4
    End Sub

    ''' <summary>
    ''' Fetches what the presence service holds, opens the Messages window and, when it closes,
    ''' looks again for new messages.
    ''' </summary>
    Public Sub btnMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMessages.Click
        If btnMessages.Tag = "right" Then
            btnMessages.Tag = ""
            Exit Sub
        End If
        UpdateMessages()
        Dim MessagesWindow As New messagesform
        TopWindow = MessagesWindow
        MessagesWindow.ShowDialog()
        TopWindow = Nothing
        MessagesWindow.Dispose()
        CheckForNewMessages()
    End Sub

#End Region

End Class
