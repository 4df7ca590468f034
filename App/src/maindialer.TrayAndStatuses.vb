Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

#Region "Tray menu and help"

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        MenuShowDialer_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        MenuExit_Click(sender, e)
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' both items always apply, so nothing is prepared before the menu opens
    End Sub

    Private Sub btnHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHelp.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            btnHelp.Tag = "right"
        Else
            btnHelp.Tag = ""
            btnHelp.ImageIndex = 0
        End If
    End Sub

    Private Sub btnHelp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHelp.MouseUp
        btnHelp.ImageIndex = 1
    End Sub

    ''' <summary>
    ''' The program names no help page, so the button opens nothing; a right press only clears its
    ''' mark.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        If btnHelp.Tag = "right" Then btnHelp.Tag = ""
    End Sub

    Private Sub Label12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label12.Click, Label4.Click
        ' the patent and version labels only show their text
    End Sub

    Private Sub Label12_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseUp
    End Sub

    Private Sub AxWebBrowser1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxWebBrowser1.Enter
        ' the hidden browser only checks the connection; it takes no input
    End Sub

#End Region

#Region "Own statuses"

    ''' <summary>
    ''' Removes the selected own status; the three built-in ones stay. The saved status1, status2,
    ''' ... keys are written again from the list, so they stay numbered from 1.
    ''' </summary>
    Private Sub RemoveStatusButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveStatusButton.Click
        Dim Index As Integer = StatusDisplay.SelectedIndex
        If Index < 3 Then Exit Sub
        Dim LastKey As Integer = StatusDisplay.Items.Count - 3
        StatusDisplay.SelectedIndex = 0
        StatusDisplay.Items.RemoveAt(Index)
        For i As Integer = 3 To StatusDisplay.Items.Count - 1
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "status" & CStr(i - 2), CStr(StatusDisplay.Items(i)))
        Next
        DeleteSetting("JalsaRelVOIP", "JalsaRelProfile", "status" & CStr(LastKey))
    End Sub

#End Region

End Class
