''' <summary>
''' Collects a description for an account the user already has. Load sets Cancel to True, so any
''' close other than a valid OK reports a cancel. OK requires a non-empty description before it
''' clears Cancel and sets WhatAccount, which the caller reads after the form closes.
''' </summary>
Public Class frmAddSipAccount
    Inherits System.Windows.Forms.Form
    Public Cancel As Boolean
    Public WhatAccount As String
    Private Sub frmAddSipAccount_Load _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        AccountNameAlready.Text = ""
        ' Selecting index 0 needs the combo box to hold at least one item when the form loads.
        cboAlready.SelectedIndex = 0
        Cancel = True
    End Sub

    Private Sub btnCancel_Click _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click

        ' TextLength counts spaces, so a description of only blanks passes this check.
        If AccountNameAlready.TextLength = 0 Then
            MsgBox("Enter an Account Description")
            AccountNameAlready.Focus()
            Exit Sub
        End If

        ' This is the only value the form ever assigns, so WhatAccount stays Nothing after a
        ' cancel.
        WhatAccount = "already"

        Cancel = False
        ' A dialog that is closed is not disposed, so the caller can still read Cancel and WhatAccount.
        Me.Close()
    End Sub

    Private Sub cboProvider_SelectedIndexChanged _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboAlready.SelectedIndexChanged


    End Sub

    Private Sub ShowMeButton_Click _
        (ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ShowMeButton.Click
        ' Opens a fixed web page in Internet Explorer and leaves Cancel and WhatAccount unchanged.
        System.Diagnostics.Process.Start("IExplore.exe", "http://www.provider-directory.example/providers.asp")
    End Sub
End Class
