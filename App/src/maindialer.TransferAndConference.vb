Option Strict Off
Option Explicit On
Imports WOSI.NET.inTELIPhone
Imports System.Net.IPAddress
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

#Region " Inflash codes" 'Contains the inFlash routines that make recieving calls flash

    Private Sub inFlashTimer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inFlashTimer1.Tick
        ' Stopped while the image changes and started again after, so the next swap is a full
        ' interval away.
        inFlashTimer1.Enabled = False
        ' Only image 6 turns into 2; any other image becomes 6, so the first tick lights the
        ' button whatever it showed before.
        If LineButton1.ImageIndex = 6 Then
            LineButton1.ImageIndex = 2 'Change image to off
        Else
            LineButton1.ImageIndex = 6 'Change image to on
        End If
        inFlashTimer1.Enabled = True
    End Sub
    Private Sub inFlashTimer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inFlashTimer2.Tick
        inFlashTimer2.Enabled = False
        If LineButton2.ImageIndex = 6 Then
            LineButton2.ImageIndex = 2 'Change image to off
        Else
            LineButton2.ImageIndex = 6 'Change image to on
        End If
        inFlashTimer2.Enabled = True
    End Sub
    Private Sub inFlashTimer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inFlashTimer3.Tick
        inFlashTimer3.Enabled = False
        If LineButton3.ImageIndex = 6 Then
            LineButton3.ImageIndex = 2 'Change image to off
        Else
            LineButton3.ImageIndex = 6 'Change image to on
        End If
        inFlashTimer3.Enabled = True
    End Sub
    Private Sub InFlashTimer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InFlashTimer4.Tick

        InFlashTimer4.Enabled = False
        If LineButton4.ImageIndex = 6 Then
            LineButton4.ImageIndex = 2 'Change image to off
        Else
            LineButton4.ImageIndex = 6 'Change image to on
        End If
        InFlashTimer4.Enabled = True
    End Sub

#End Region
#Region "Line Select Dropdown" 'Contains routines for changing line select dropdowns on mouse leave, etc...
    ''' <summary>
    ''' Sends focus back to the dial box so typed digits land there, not in the dropdown.
    ''' </summary>
    Private Sub cbAccountToUse1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub

    Private Sub cbAccountToUse4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        NumberToDial.Focus()
    End Sub
#End Region

#Region "Transfer function" 'Contains  the routine that triggers the transfer function
    ''' <summary>
    ''' Only the pressed look is set here; the transfer itself runs on MouseUp.
    ''' </summary>
    Private Sub btnXfer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnXfer.MouseDown
        'Highlight the transfer button the pressed image
        sender.imageindex = 2
    End Sub

    ''' <summary>
    ''' Puts the selected line on transfer hold, or takes it off. Each line's IncomingLabel.Tag
    ''' holds its state: "trans", "conf" or empty. The first two exclude each other, so a line in
    ''' conference is left alone here.
    ''' </summary>
    Private Sub btnXfer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnXfer.MouseUp
        Dim WhichLine As Integer
        Dim sTrans As Integer

        'Remove the highlight on the transfer button
        sender.imageindex = 0
        sender.imageindex = 0

        'Allow only one party to be on transfer, also tag this incoming call so that it
        'can be removed from conference after transfer is used
        WhichLine = GetWhichLine()
        sTrans = 0
        ' Nothing happens unless the selected line has a call.
        If ipClient.LineInUse(WhichLine) Then
            Select Case WhichLine
                Case 1
                    ' A conference line cannot go on transfer hold; it must leave the conference
                    ' first.
                    If IncomingLabel1.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel1.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel1.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        ' Clearing the tag lets the next press put this line on hold again.
                        IncomingLabel1.Tag = ""
                    Else

                        'Don't start a new transfer if already on one.....
                        If IncomingLabel2.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel3.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel4.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel5.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel6.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        ' Transfer legs are added with first argument 2, where the conference
                        ' button uses 1. The tag is set here because the mute pass after the
                        ' Select reads it.
                        IncomingLabel1.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel1.BackColor = Color.FromArgb(255, 0, 0)
                    End If
                ' Cases 2 to 6 repeat case 1 for their own label and skip their own line in the
                ' count; a change to one case must be made in all six.
                Case 2
                    If IncomingLabel2.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel2.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel2.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel2.Tag = ""
                    Else

                        'Don't start a new transfer if already on one.....
                        If IncomingLabel1.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel3.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel4.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel5.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel6.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        IncomingLabel2.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel2.BackColor = Color.FromArgb(255, 0, 0)
                    End If
                Case 3
                    If IncomingLabel3.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel3.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel3.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel3.Tag = ""
                    Else
                        'Don't start a new transfer if already on one.....
                        If IncomingLabel1.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel2.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel4.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel5.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel6.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        IncomingLabel3.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel3.BackColor = Color.FromArgb(255, 0, 0)
                    End If
                Case 4
                    If IncomingLabel4.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel4.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel4.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel4.Tag = ""
                    Else
                        'Don't start a new transfer if already on one.....
                        If IncomingLabel1.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel2.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel3.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel5.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel6.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        IncomingLabel4.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel4.BackColor = Color.FromArgb(255, 0, 0)
                    End If
                Case 5
                    If IncomingLabel5.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel5.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel5.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel5.Tag = ""
                    Else

                        'Don't start a new transfer if already on one.....
                        If IncomingLabel1.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel2.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel3.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel4.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel6.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        IncomingLabel5.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel5.BackColor = Color.FromArgb(255, 0, 0)
                    End If
                Case 6
                    If IncomingLabel6.Tag = "conf" Then
                        Exit Sub
                    ElseIf IncomingLabel6.Tag = "trans" Then
                        'If it is already on hold for transfer, get rid of it
                        'Unhighlight the button
                        IncomingLabel6.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel6.Tag = ""
                    Else

                        'Don't start a new transfer if already on one.....
                        If IncomingLabel1.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel2.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel3.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel4.Tag = "trans" Then sTrans = sTrans + 1
                        If IncomingLabel5.Tag = "trans" Then sTrans = sTrans + 1
                        If sTrans > 0 Then Exit Sub

                        IncomingLabel6.Tag = "trans"

                        'Add it's leg to conference
                        ipClient.AddLineToConference(2, WhichLine)

                        'Set it's background color to show it is on transfer
                        IncomingLabel6.BackColor = Color.FromArgb(255, 0, 0)
                    End If
            End Select
            'Mute calls on hold for transfer
            If IncomingLabel1.Tag = "trans" Then
                ' Every line tagged trans is muted both ways on each press, not only the line just
                ' changed, so all held legs stay silent.
                ipClient.SetMuteInput(1, True)
                ipClient.SetMuteOutput(1, True)
            End If

            If IncomingLabel2.Tag = "trans" Then
                ipClient.SetMuteInput(2, True)
                ipClient.SetMuteOutput(2, True)
            End If

            If IncomingLabel3.Tag = "trans" Then
                ipClient.SetMuteInput(3, True)
                ipClient.SetMuteOutput(3, True)
            End If

            If IncomingLabel4.Tag = "trans" Then
                ipClient.SetMuteInput(4, True)
                ipClient.SetMuteOutput(4, True)
            End If

            If IncomingLabel5.Tag = "trans" Then
                ipClient.SetMuteInput(5, True)
                ipClient.SetMuteOutput(5, True)
            End If

            If IncomingLabel6.Tag = "trans" Then
                ipClient.SetMuteInput(6, True)
                ipClient.SetMuteOutput(6, True)
            End If
        End If


    End Sub
#End Region
#Region "Conference function" 'Contains routine that triggers conference() function
    ''' <summary>
    ''' Only the pressed look is set here; the conference change runs on MouseUp.
    ''' </summary>
    Private Sub btnConf_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnConf.MouseDown
        'Highlight the conference button
        sender.imageindex = 1
    End Sub
    ''' <summary>
    ''' Adds the selected line to the conference, or takes it out. Lines on transfer hold are left
    ''' alone. After any change every conf line is unmuted both ways, so a line that was muted on
    ''' hold can speak once it joins.
    ''' </summary>
    Private Sub btnConf_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnConf.MouseUp
        Dim WhichLine As Integer

        'UnHighlight the conference button
        sender.imageindex = 0

        WhichLine = GetWhichLine()
        ' Nothing happens unless the selected line has a call.
        If ipClient.LineInUse(WhichLine) Then

            Select Case WhichLine
                Case 1
                    ' A line on transfer hold must be released with the transfer button before it
                    ' can join.
                    If IncomingLabel1.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel1.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel1.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel1.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel1.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel1.BackColor = Color.FromArgb(218, 218, 197)
                    End If
                ' Cases 2 to 6 repeat case 1 for their own label; keep all six alike.
                Case 2
                    If IncomingLabel2.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel2.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel2.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel2.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel2.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel2.BackColor = Color.FromArgb(218, 218, 197)
                    End If
                Case 3
                    If IncomingLabel3.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel3.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel3.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel3.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel3.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel3.BackColor = Color.FromArgb(218, 218, 197)
                    End If
                Case 4
                    If IncomingLabel4.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel4.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel4.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel4.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel4.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel4.BackColor = Color.FromArgb(218, 218, 197)
                    End If
                Case 5
                    If IncomingLabel5.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel5.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel5.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel5.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel5.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel5.BackColor = Color.FromArgb(218, 218, 197)
                    End If
                Case 6
                    If IncomingLabel6.Tag = "trans" Then
                        Exit Sub
                    ElseIf IncomingLabel6.Tag = "conf" Then
                        'Unhighlight the button
                        IncomingLabel6.BackColor = Color.FromArgb(192, 255, 255)

                        'Remove it from conference
                        ipClient.RemoveLineFromConference(WhichLine)
                        IncomingLabel6.Tag = ""
                    Else
                        'Set this line in conference
                        IncomingLabel6.Tag = "conf"

                        'Add it to conference
                        ipClient.AddLineToConference(1, WhichLine)

                        'Set the label color to show it is on conference
                        IncomingLabel6.BackColor = Color.FromArgb(218, 218, 197)
                    End If
            End Select

            'Unmute calls on conference
            If IncomingLabel1.Tag = "conf" Then
                ' Runs for every line tagged conf on each press, so the lines in conference end
                ' with matching mute states.
                ipClient.SetMuteInput(1, False)
                ipClient.SetMuteOutput(1, False)
            End If

            If IncomingLabel2.Tag = "conf" Then
                ipClient.SetMuteInput(2, False)
                ipClient.SetMuteOutput(2, False)
            End If

            If IncomingLabel3.Tag = "conf" Then
                ipClient.SetMuteInput(3, False)
                ipClient.SetMuteOutput(3, False)
            End If

            If IncomingLabel4.Tag = "conf" Then
                ipClient.SetMuteInput(4, False)
                ipClient.SetMuteOutput(4, False)
            End If

            If IncomingLabel5.Tag = "conf" Then
                ipClient.SetMuteInput(5, False)
                ipClient.SetMuteOutput(5, False)
            End If

            If IncomingLabel6.Tag = "conf" Then
                ipClient.SetMuteInput(6, False)
                ipClient.SetMuteOutput(6, False)
            End If

        End If

    End Sub
#End Region
#Region "Messaging Timers" 'Contains Timers for messages, answering, etc...
    Private Sub inFlashTimer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inFlashTimer5.Tick
        inFlashTimer5.Enabled = False
        If LineButton5.ImageIndex = 6 Then
            LineButton5.ImageIndex = 2 'Change image to off
        Else
            LineButton5.ImageIndex = 6 'Change image to on
        End If
        inFlashTimer5.Enabled = True
    End Sub
    Private Sub inFlashTimer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inFlashTimer6.Tick
        inFlashTimer6.Enabled = False
        If LineButton6.ImageIndex = 6 Then
            LineButton6.ImageIndex = 2 'Change image to off
        Else
            LineButton6.ImageIndex = 6 'Change image to on
        End If
        inFlashTimer6.Enabled = True
    End Sub

    Private Sub LeaveMessageTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeaveMessageTimer1.Tick, LeaveMessageTimer2.Tick, LeaveMessageTimer3.Tick, LeaveMessageTimer4.Tick, LeaveMessageTimer5.Tick, LeaveMessageTimer6.Tick

        'stop the current timer
        sender.stop()

        'see if we have gone over the total allowable time for a message...
        If CurrentMessageTime(sender.interval - 1000) < MaxMessageLength Then

            'no we haven't so, bump the time one second
            CurrentMessageTime(sender.interval - 1000) = CurrentMessageTime(sender.interval - 1000) + 1

            'restart the timer and bail
            sender.start()

        ElseIf ipClient.LineInUse(sender.interval - 1000) Then

            'we have so, stop recording....
            ipClient.StopRecording(sender.interval - 1000)

            'set the current status to complete.
            AnswerMachineStatus(sender.interval - 1000) = ANS_PlayingTimeOut

            'play timeout.wav and then we're done....
            ipClient.PlaySound(sender.interval - 1000, Application.StartupPath & "\voice\timeout.wav")

        End If

    End Sub
#End Region

#Region "History Logging and Auto-Dial" 'Contains routine for auto-dial on double-click of History items
    ''' <summary>
    ''' Double-clicking a history entry copies its text to the dial box and dials it.
    ''' </summary>
    Private Sub LogList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogList.DoubleClick

        ' An empty history has nothing to dial.
        If LogList.Items.Count = 0 Then Exit Sub

        If LogList.SelectedItems.Count > 1 Then Exit Sub

        ' Val reads only the leading number, so an entry such as "Unknown" gives 0 and is not
        ' dialled. An entry such as "555-1234" gives 555 and is dialled with its full text.
        If Val(LogList.SelectedItems(0).Text) = 0 Then Exit Sub

        NumberToDial.Text = LogList.SelectedItems(0).Text

        DialNumber()
    End Sub
#End Region

    Private Sub btnConf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConf.Click

    End Sub
    Private Sub PhoneBookDataView_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles PhoneBookDataView.ListChanged

    End Sub

#Region "PhoneBook Double Click" 'Double clicking a number in the phonebook
    'will dial it out.
    Private Sub PhoneListBox_AfterSelect(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles PhoneListBox.AfterSelect
        ' A node's Tag starts with a two-letter kind: TT or TM for a phone number, SD for a
        ' directory ID. The rest of the tag is the value.
        Dim WhichLine As Long

        WhichLine = GetWhichLine()
        ' While the selected line is busy, selecting a node leaves the dial box untouched.
        If ipClient.LineInUse(WhichLine) Then Exit Sub
        If Mid(e.Node.Tag, 1, 2) = "TT" Or Mid(e.Node.Tag, 1, 2) = "TM" Then
            ' For example, the Tag "TM 555 0100 " puts "555 0100" in the box. A tag with only
            ' blanks after the kind changes nothing.
            If Trim(Mid(e.Node.Tag, 3)).Length > 0 Then
                NumberToDial.Text = Trim(Mid(e.Node.Tag, 3))
            End If
        End If
    End Sub

    ''' <summary>
    ''' A double-click comes after AfterSelect, so for TT and TM nodes the dial box already holds
    ''' the node's number.
    ''' </summary>
    Private Sub PhoneListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhoneListBox.DoubleClick


        'dial from the phonebook tree
        Dim TheNumber As String
        Dim WhichLine As Long

        If Mid(PhoneListBox.SelectedNode.Tag, 1, 2) = "TT" Or Mid(PhoneListBox.SelectedNode.Tag, 1, 2) = "TM" Then
            WhichLine = GetWhichLine()
            ' A busy line is not redialled.
            If ipClient.LineInUse(WhichLine) Then Exit Sub

            DialNumber()
        ElseIf Mid(PhoneListBox.SelectedNode.Tag, 1, 2) = "SD" Then
            'Direct Dial a member
            If Mid(PhoneListBox.SelectedNode.Tag, 3) = "" Then
                ' An SD node with nothing after its kind has no ID to look up.
                MsgBox("Please enter a JalsaRelID for this entry")
                Exit Sub
            End If

            WhichLine = GetWhichLine()
            If ipClient.LineInUse(WhichLine) Then Exit Sub

            ' The lookup gives back either a number or, when longer than 20 characters, a message
            ' to show instead of dialling.
            TheNumber = QueryDirectory(Mid(PhoneListBox.SelectedNode.Tag, 3))

            If TheNumber.Length > 20 Then
                MsgBox(TheNumber)
            Else
                ' The box shows the directory ID, while the call goes to the number found for it.
                NumberToDial.Text = Mid(PhoneListBox.SelectedNode.Tag, 3)
                StatusBox.Text = "Setting up Call"
                TP_MakeCall(TheNumber)
            End If
        Else
            ' Any other tag, such as a group node, only expands its branch.
            PhoneListBox.SelectedNode.ExpandAll()
        End If


    End Sub
#End Region

    ''' <summary>
    ''' The directory timer turns itself off in its own Elapsed handler, so it fires once each time
    ''' it is enabled.
    ''' </summary>
    Private Sub directoryTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles directoryTimer.Elapsed

        directoryTimer.Enabled = False

    End Sub
End Class
