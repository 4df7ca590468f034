Imports System.IO

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

#Region "Phone book panel"

    Private Sub btnPhoneBook_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPhoneBook.MouseDown
        If e.Button = MouseButtons.Right Then
            Exit Sub
        End If
        btnPhoneBook.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Shows the phone book in the right half of the dialer, widening the form; a second press
    ''' while the phone book shows collapses the form back to Panel2.
    ''' </summary>
    Private Sub btnPhoneBook_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPhoneBook.MouseUp
        btnPhoneBook.ImageIndex = 1
        If e.Button = MouseButtons.Right Then
            Exit Sub
        End If

        If Me.Width = Panel2.Width + PhonebookPanel.Width And PhoneListBox.Visible Then
            Me.Width = Panel2.Width
            Exit Sub
        End If
        LogList.Visible = False
        Label5.Text = "PhoneBook"
        PhonebookTabs.Visible = True
        LoggedInLabel.Visible = True
        StatusDisplay.Visible = True
        AddStatusButton.Visible = True
        RemoveStatusButton.Visible = True
        PhoneListBox.Visible = True
        btnAddPhoneEntry.Visible = True
        Label8.Visible = True
        Label3.Text = "Edit"
        btnDeletePhoneEntry.Visible = True
        Label6.Visible = True
        Me.Width = Panel2.Width + PhonebookPanel.Width
        PhonebookPanel.Refresh()
    End Sub

    Private Sub PhoneBookExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhoneBookExitButton.Click
        Me.Width = Panel2.Width
    End Sub

    Private Sub PhoneBookExitButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PhoneBookExitButton.MouseDown
        PhoneBookExitButton.Image = ControlBoxImages.Images(3)
    End Sub

    Private Sub PhoneBookExitButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PhoneBookExitButton.MouseUp
        PhoneBookExitButton.Image = ControlBoxImages.Images(4)
    End Sub

    Private Sub PhonebookTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhonebookTabs.SelectedIndexChanged
        UpdatePhoneList()
    End Sub

    Private Sub PhoneListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhoneListBox.Click
        ' the number is taken on AfterSelect and dialled on DoubleClick
    End Sub

    ''' <summary>
    ''' Adds the entry the form holds as a new row, saves the phone book and refreshes the tree.
    ''' </summary>
    Private Sub AddPhoneEntry(ByVal editPhoneEntryForm As addeditphonebookentry)
        Dim newrow As Phonebook.PhonebookRow
        newrow = CType(PhonebookDataSet.Phonebook.NewRow, Phonebook.PhonebookRow)

        newrow.Name = editPhoneEntryForm.txtName.Text
        newrow.PhoneNumber = editPhoneEntryForm.txtPhoneNumber.Text
        newrow.PhoneBookID = Val(PhonebookDataSet.Phonebook.Compute("Max(PhoneBookID)", "").ToString()) + 1
        newrow.Favourite = CInt(editPhoneEntryForm.chkFavourite.CheckState)
        newrow.RingTone = editPhoneEntryForm.txtRingtone.Text
        newrow.Extras1 = editPhoneEntryForm.txtMobile.Text
        newrow.Extras2 = editPhoneEntryForm.txtJalsaRelID.Text
        newrow.EndEdit()
        PhonebookDataSet.Phonebook.AddPhonebookRow(newrow)
        ' AcceptChanges commits the delete and the add before the XML is written, so the file
        ' holds only current rows.
        PhonebookDataSet.Phonebook.AcceptChanges()
        PhonebookDataSet.WriteXml(Application.StartupPath & "\data\phonebook.dat")
        UpdatePhoneList()
    End Sub

    Private Sub btnAddPhoneEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPhoneEntry.Click
        If btnAddPhoneEntry.Tag = "right" Then
            btnAddPhoneEntry.Tag = ""
            Exit Sub
        End If
        Dim addPhoneEntryForm As New addeditphonebookentry
        addPhoneEntryForm.Text = "Add Phonebook Entry"
        TopWindow = addPhoneEntryForm
        addPhoneEntryForm.ShowDialog()
        TopWindow = Nothing
        If addPhoneEntryForm.DialogResult = DialogResult.OK Then
            AddPhoneEntry(addPhoneEntryForm)
        End If
        addPhoneEntryForm.Dispose()
    End Sub

    ''' <summary>
    ''' Edits the selected phone book entry; in the log panel, where this button reads "Delete",
    ''' it deletes the selected calls from the list and from data\incominglog.csv.
    ''' </summary>
    Private Sub btnEditPhoneEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditPhoneEntry.Click
        If btnEditPhoneEntry.Tag = "right" Then
            btnEditPhoneEntry.Tag = ""
            Exit Sub
        End If
        If Not LogList.Visible Then
            EditPhoneEntry()
            Exit Sub
        End If

        Dim csvFileName As String = Application.StartupPath & "\data\incominglog.csv"
        Dim LogLines As New List(Of String)
        If File.Exists(csvFileName) Then LogLines.AddRange(File.ReadAllLines(csvFileName))
        For Each Item As ListViewItem In LogList.SelectedItems
            ' A row is written as "caller","start","end"; the first with this caller and start goes.
            Dim RowStart As String = """" & Item.Text & """,""" & Item.SubItems(1).Text & ""","
            Dim Index As Integer = LogLines.FindIndex(Function(LogLine) LogLine.StartsWith(RowStart))
            If Index >= 0 Then LogLines.RemoveAt(Index)
            Item.Remove()
        Next
        File.WriteAllLines(csvFileName, LogLines.ToArray())
    End Sub

    ''' <summary>
    ''' Asks, then deletes the selected entry, and its presence contact when it has a presence ID.
    ''' </summary>
    Private Sub btnDeletePhoneEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletePhoneEntry.Click
        If btnDeletePhoneEntry.Tag = "right" Then
            btnDeletePhoneEntry.Tag = ""
            Exit Sub
        End If
        Dim EntryNode As TreeNode = PhoneListBox.SelectedNode
        If EntryNode Is Nothing Then Exit Sub
        If EntryNode.Parent IsNot Nothing Then EntryNode = EntryNode.Parent
        Dim Entry As DataRowView = PhoneBookDataView(CInt(Mid(CStr(EntryNode.Tag), 2)))

        If MsgBox("Delete " & EntryNode.Text & " from the phone book?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If Not IsDBNull(Entry("Extras2")) AndAlso CStr(Entry("Extras2")) <> "" Then
            Dim strError As String = RemoveJalsaRelContact(CStr(Entry("Extras2")))
            If strError.Length > 0 Then
                MsgBox(strError)
                Exit Sub
            End If
        End If
        Entry.Delete()
        PhonebookDataSet.Phonebook.AcceptChanges()
        PhonebookDataSet.WriteXml(Application.StartupPath & "\data\phonebook.dat")
        UpdatePhoneList()
    End Sub

    ''' <summary>
    ''' The Add, Edit and Delete buttons share their pressed (0) and released (1) images and the
    ''' "right" Tag that makes the Click after a right press do nothing.
    ''' </summary>
    Private Sub PhoneEntryButtons_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddPhoneEntry.MouseDown, btnEditPhoneEntry.MouseDown, btnDeletePhoneEntry.MouseDown
        If e.Button = MouseButtons.Right Then
            sender.Tag = "right"
        Else
            sender.Tag = ""
            sender.ImageIndex = 0
        End If
    End Sub

    Private Sub PhoneEntryButtons_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddPhoneEntry.MouseUp, btnEditPhoneEntry.MouseUp, btnDeletePhoneEntry.MouseUp
        sender.ImageIndex = 1
    End Sub

#End Region

End Class
