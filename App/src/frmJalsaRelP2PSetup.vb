' Lets the user choose between an automatic address and a fixed IP address or computer name, kept
' in the application settings store under JalsaRelVOIP/JalsaRelProfile. Load reads the
' "hasfixedip" flag to set the radio buttons and text box, OK validates and writes the choice
' back, and Cancel closes without saving. Keystrokes into the address box are filtered as they are
' typed.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmJalsaRelP2PSetup
    Inherits System.Windows.Forms.Form


    Private Sub frmJalsaRelP2PSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any stored value other than "1", including the "0" default when nothing was saved yet,
        ' selects automatic mode.
        If GetSetting("JalsaRelVOIP", "JalsaRelProfile", "hasfixedip", "0") = "1" Then
            HasFixedIP.Checked = True
            FixedIPAddress.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "fixedipaddress", "")
        Else
            HasAutomatic.Checked = True
            FixedIPAddress.Text = ""
        End If
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        If HasFixedIP.Checked = True Then
            ' A fixed choice with an empty box is rejected and the form stays open, so nothing is
            ' saved.
            If FixedIPAddress.TextLength = 0 Then
                MsgBox("Please enter a IP Address or a computer name")
                Exit Sub
            End If
        End If
        ' Choosing automatic writes only the flag, so a previously saved address stays stored and
        ' reappears if fixed mode is picked again.
        If HasAutomatic.Checked = True Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "hasfixedip", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "hasfixedip", "1")
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "fixedipaddress", FixedIPAddress.Text)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FixedIPAddress_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FixedIPAddress.TextChanged

    End Sub

    Private Sub FixedIPAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FixedIPAddress.KeyPress
        ' Digits, letters a-z and A-Z, dot and Backspace pass through; any other key is discarded
        ' by setting Handled.
        If IsNumeric(eventArgs.KeyChar) Then Exit Sub

        If eventArgs.KeyChar Like "[a-z]" Then Exit Sub
        If eventArgs.KeyChar Like "[A-Z]" Then Exit Sub
        If eventArgs.KeyChar = "." Then Exit Sub
        If eventArgs.KeyChar = ControlChars.Back Then Exit Sub

        eventArgs.Handled = True
    End Sub
End Class
