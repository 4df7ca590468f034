' Shows an incoming call on one line and lets the user answer it or cancel the answer machine for
' it. Both buttons show image 0 while pressed with a non-right button, and image 1 again on
' release. Answering brings the dialer window forward and replays a press and release on the
' dialer's matching line button. Cancelling zeroes the answer machine countdown for the line, and
' answers through ipClient when the answer machine is off. WhatLine must be set by the caller
' before the buttons are used.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmIncomingCall
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only values 1 to 6 map to a dialer line button; any other value leaves the answer button
    ''' disabled with nothing pressed.
    ''' </summary>
    Public WhatLine As Long

    Private Sub OkButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OkButton.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        OkButton.ImageIndex = 0
    End Sub

    Private Sub OkButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OkButton.MouseUp
        ' The up image is restored before the right-button check, so the button never stays
        ' showing image 0.
        OkButton.ImageIndex = 1
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        'This is a real answer
        If dialerwindow.btnDial.Text = "Hangup" Then Exit Sub 'Something is dialing, so do nothing
        ' Nothing in this form turns the button back on, so each instance answers at most once.
        OkButton.Enabled = False
        'Turn on the Dialer
        If dialerwindow.WindowState = FormWindowState.Minimized Then dialerwindow.WindowState = FormWindowState.Normal
        If Not dialerwindow.Visible Then dialerwindow.Visible = True
        dialerwindow.Activate()
        'Press the matching line button on the dialer
        Select Case WhatLine
            Case 1
                ' The same mouse arguments are passed on, so the dialer's handlers see the same
                ' non-right button that released this one.
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton1, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton1, e)
            Case 2
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton2, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton2, e)
            Case 3
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton3, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton3, e)
            Case 4
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton4, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton4, e)
            Case 5
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton5, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton5, e)
            Case 6
                dialerwindow.Linebutton_MouseDown(dialerwindow.LineButton6, e)
                dialerwindow.Linebutton_MouseUp(dialerwindow.LineButton6, e)
        End Select
    End Sub

    Private Sub RejectButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RejectButton.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        RejectButton.ImageIndex = 0
    End Sub

    Private Sub RejectButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RejectButton.MouseUp
        RejectButton.ImageIndex = 1
        If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        'This is actually answer machine cancel!
        dialerwindow.AnswerMachineCountDown(WhatLine) = 0
        'Answer the call if we have to.
        If Not dialerwindow.EnableAnswerMachine Then
            dialerwindow.ipClient.AnswerCall(WhatLine)
        End If
    End Sub

    Private Sub RejectButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RejectButton.Click

    End Sub

    Private Sub frmIncomingCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmIncomingCall_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time the form is activated it is raised above other windows and repainted, so it
        ' stays visible over the dialer.
        Me.BringToFront()
        Me.Refresh()
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click

    End Sub
End Class
