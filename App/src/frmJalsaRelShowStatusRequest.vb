' Modal prompt that records the pressed button in the public WhatOption as "agreeadd", "agree" or
' "deny" and then closes, so the caller can read the answer afterwards. Load resets it to "", so
' closing the window without a button leaves it empty.
Option Strict Off
Option Explicit On
Public Class frmJalsaRelShowStatusRequest
    Inherits System.Windows.Forms.Form

    Public WhatOption


    Private Sub frmJalsaRelShowStatusRequest_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        WhatOption = ""
    End Sub

    Private Sub Agree2Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Agree2Button.Click
        WhatOption = "agreeadd"
        Me.Close()
    End Sub

    Private Sub AgreeButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AgreeButton.Click
        WhatOption = "agree"
        Me.Close()
    End Sub

    Private Sub DenyButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DenyButton.Click
        WhatOption = "deny"
        Me.Close()
    End Sub
End Class
