' Pulses the new message notice while it is shown. DisplayTimer raises Opacity by 0.05 per tick
' and drops it to 0 once it reaches 1, so it fades in about twenty ticks and repeats. Either
' button stops the timer and hides the form, and OK also opens messages through the dialer window.
Option Strict Off
Option Explicit On
Partial Public Class frmNewMessage
	Inherits System.Windows.Forms.Form

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DisplayTimer.Enabled = False
        Me.Hide()
    End Sub

    Private Sub DisplayTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayTimer.Tick
        ' The timer is off while DoEvents runs, so a pending tick cannot run this handler again
        ' inside itself.
        DisplayTimer.Enabled = False
        If Me.Opacity < 1 Then
            Me.Opacity = Me.Opacity + 0.05
        Else
            Me.Opacity = 0
        End If
        System.Windows.Forms.Application.DoEvents()
        DisplayTimer.Enabled = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DisplayTimer.Enabled = False
        Me.Hide()
        dialerwindow.btnMessages_Click(sender, e)
    End Sub

    Private Sub frmNewMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
