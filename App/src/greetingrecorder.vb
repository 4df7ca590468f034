''' <summary>
''' Lets the user record a new greeting or pick an existing wav or mp3 file, play it back, and keep
''' it. Recording goes to voice\temp.wav, which is rebuilt from voice\empty.wav each time. OK saves
''' the device and copies temp.wav to the path in txtAnswerMachineFile, but only if GreetingRecorded
''' is set. Cancel starts True on load and becomes False only when OK finishes, so a caller can read
''' it after the form closes.
''' </summary>
Public Class greetingrecorder
    Public Cancel As Boolean
    Friend GreetingRecorded As Boolean
    Private Sub greetingrecorder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cancel = True
        GreetingRecorded = False
    End Sub

    Private Sub PlayControl_Done(ByVal sender As Object, ByVal e As AxMCI.DmciEvents_DoneEvent) Handles PlayControl.Done
        ' For notify code 1 or 4 the device is stopped and stepped back with prev, so the next
        ' play starts from the beginning.
        If e.notifyCode = 1 Or e.notifyCode = 4 Then
            PlayControl.Command = "stop"
            PlayControl.Command = "prev"
        End If
    End Sub
    Private Sub RecordButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordButton.Click
        ' The device is closed first so temp.wav is released before it is deleted and recreated.
        PlayControl.Command = "close"
        System.IO.File.Delete(Application.StartupPath & "\voice\temp.wav")
        ' This copy does not overwrite, so it relies on the delete above having removed temp.wav.
        System.IO.File.Copy(Application.StartupPath & "\voice\empty.wav", Application.StartupPath & "\voice\temp.wav")
        PlayControl.FileName = Application.StartupPath & "\voice\temp.wav"
        GreetingRecorded = True
        PlayControl.Command = "open"
        PlayControl.Command = "record"
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        PlayControl.Command = "stop"
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        PlayControl.Command = "stop"
        If GreetingRecorded = True Then
            ' The recording is written to the open temp.wav before that file is copied to the
            ' target.
            PlayControl.Command = "save"
            If System.IO.File.Exists(txtAnswerMachineFile.Text) Then
                Try
                    ' The copy overwrites the old greeting, so a failed copy leaves it in place. On
                    ' failure the dialog stays open and Cancel stays True.
                    System.IO.File.Copy(Application.StartupPath & "\voice\temp.wav", txtAnswerMachineFile.Text, True)
                Catch ex As Exception
                    MsgBox("The new recording could not be saved, please make sure it is not in use")
                    Exit Sub
                End Try
            Else
                Try
                    ' The target does not exist, so a plain copy without overwrite is enough.
                    System.IO.File.Copy(Application.StartupPath & "\voice\temp.wav", txtAnswerMachineFile.Text)
                Catch ex As Exception
                    MsgBox("The new recording could not be saved, please make sure it is not in use")
                    Exit Sub
                End Try
            End If
        End If
        ' Also reached when nothing was recorded, so OK without a recording still reports Cancel
        ' as False.
        Cancel = False
        Me.Close()
    End Sub

    Private Sub PlayButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayButton.Click
        If PlayControl.PlayEnabled Then
            PlayControl.Command = "stop"
            PlayControl.Command = "prev"
            PlayControl.Command = "play"
        End If
    End Sub

    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        PlayControl.Command = "stop"

    End Sub

    Private Sub BrowseAnswerGreeting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseAnswerGreeting.Click
        Try
            ' Splits the path at its last backslash. For C:\a\b.wav, LastIndexOf returns 4, so
            ' Mid(s,1,4) is C:\a and Mid(s,6) is b.wav. Mid is 1-based, hence the +2. An empty
            ' path makes Mid throw, and the empty Catch ignores that.
            openSoundFileDialog.InitialDirectory = Mid(txtAnswerMachineFile.Text, 1, txtAnswerMachineFile.Text.LastIndexOf("\"))
            openSoundFileDialog.FileName = Mid(txtAnswerMachineFile.Text, txtAnswerMachineFile.Text.LastIndexOf("\") + 2)
        Catch
        End Try
        If openSoundFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The path is lowercased so the extension check ignores case, and the lowercased path
            ' is what gets stored.
            openSoundFileDialog.FileName = LCase(openSoundFileDialog.FileName)
            If Not openSoundFileDialog.FileName.EndsWith("mp3") And Not openSoundFileDialog.FileName.EndsWith("wav") Then
                MsgBox("You must select a Wave or MP3 file")
                Exit Sub
            End If
            ' Choosing a file drops any pending recording, so OK will not copy temp.wav over it.
            GreetingRecorded = False
            txtAnswerMachineFile.Text = openSoundFileDialog.FileName
            PlayControl.Command = "close"
            PlayControl.FileName = txtAnswerMachineFile.Text
            PlayControl.Command = "open"
            If openSoundFileDialog.FileName.EndsWith("mp3") Then
                PlayControl.RecordEnabled = False
                RecordButton.Enabled = False
            Else
                PlayControl.RecordEnabled = True
                RecordButton.Enabled = True
            End If
        End If
    End Sub

End Class
