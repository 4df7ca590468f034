' Dialog for adding or editing a phonebook entry. The OK handler requires a name and at least one
' number, and rejects the user's own JalsaRel ID read from the registry settings. It then syncs
' the JalsaRel contact through dialerwindow before closing with DialogResult OK. The ID box's Tag
' is treated as the previously stored ID.
Option Strict Off
Option Explicit On
Public Class addeditphonebookentry
    Inherits System.Windows.Forms.Form

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text.Length = 0 Then
            MsgBox("Please enter a name")
            txtName.Focus()
            Exit Sub
        ElseIf txtPhoneNumber.Text.Length = 0 And txtMobile.Text.Length = 0 Then
            MsgBox("Please enter a number")
            txtPhoneNumber.Focus()
            Exit Sub
        End If

        Dim strError As String
        'Check for JalsaRel account
        Dim ProfileID As String
        ProfileID = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid")
        ' Guards against Nothing before .Length is read.
        If ProfileID Is Nothing Then ProfileID = ""
        If ProfileID.Length > 0 Then
            If LCase(ProfileID) = LCase(txtJalsaRelID.Text) Then
                MsgBox("You cannot add your own JalsaRel ID to the phonebook")
                Exit Sub
            End If
        End If

        If Len(txtJalsaRelID.Tag) > 0 Then
            ' When the ID is unchanged, nothing is removed, but the add below still runs for the
            ' same ID.
            If Not txtJalsaRelID.Tag = txtJalsaRelID.Text Then
                ' An empty string means success; any other text is shown and the form stays open.
                strError = dialerwindow.RemoveJalsaRelContact(txtJalsaRelID.Tag)
                If strError.Length > 0 Then
                    MsgBox(strError)
                    Exit Sub
                End If
            End If
            If txtJalsaRelID.TextLength > 0 Then
                strError = dialerwindow.AddJalsaRelContact(txtJalsaRelID.Text)
                If strError.Length > 0 Then
                    MsgBox(strError)
                    Exit Sub
                End If
            End If

        Else

            If txtJalsaRelID.TextLength > 0 Then
                strError = dialerwindow.AddJalsaRelContact(txtJalsaRelID.Text)
                If strError.Length > 0 Then
                    MsgBox(strError)
                    Exit Sub
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Hide leaves the form undisposed, so the caller can still read its fields after
        ' ShowDialog.
        Me.Hide()
    End Sub
    Private Sub txtPhoneNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNumber.KeyPress
        Select Case e.KeyChar
            ' Keypad characters and backspace pass; setting Handled drops every other key.
            Case "#"c, "*"c, "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub BrowseRingtoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseRingtoneButton.Click
        Try
            ' For "C:\Sounds\ring.wav", LastIndexOf gives 9, so this yields "C:\Sounds" and the
            ' next line yields "ring.wav". An empty path makes Mid throw, and the Catch ignores
            ' it.
            OpenSoundFileDialog.InitialDirectory = Mid(txtRingtone.Text, 1, txtRingtone.Text.LastIndexOf("\"))
            OpenSoundFileDialog.FileName = Mid(txtRingtone.Text, txtRingtone.Text.LastIndexOf("\") + 2)
        Catch
        End Try
        If OpenSoundFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Lowercasing makes the extension test case-insensitive.
            OpenSoundFileDialog.FileName = LCase(OpenSoundFileDialog.FileName)
            If Not OpenSoundFileDialog.FileName.EndsWith("mp3") And _
                Not OpenSoundFileDialog.FileName.EndsWith("wav") Then
                MsgBox("You must select a Wave or MP3 file")
                Exit Sub
            Else
                txtRingtone.Text = OpenSoundFileDialog.FileName
            End If

        End If
    End Sub
    Private Sub addeditphonebookentry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
