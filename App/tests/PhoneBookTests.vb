''' <summary>
''' The phone book and the call log.
''' </summary>
Public Class PhoneBookTests

    ''' <summary>
    ''' The tree of the phone book tab with the given text: each entry with its numbers' tags.
    ''' </summary>
    Friend Shared Function Tree(ByVal session As DialerSession, ByVal tabText As String) As String()
        ' Runs on the UI thread because it changes and reads controls. Single throws unless
        ' exactly one tab has that text. Selecting the tab refills PhoneListBox with that tab's
        ' entries, and the tree stays on that tab afterwards.
        Return session.Ui(Function()
                              session.Dialer.PhonebookTabs.SelectedTab = session.Dialer.PhonebookTabs.TabPages.Cast(Of TabPage)().Single(Function(page) page.Text = tabText)
                              ' Each top-level node becomes "name:tags", the Tags of its child
                              ' nodes joined by commas; for example, Ann with a number and a
                              ' mobile gives "Ann:TT5550100,TM5550199".
                              Return session.Dialer.PhoneListBox.Nodes.Cast(Of TreeNode)().Select(Function(entry) entry.Text & ":" & String.Join(",", entry.Nodes.Cast(Of TreeNode)().Select(Function(number) number.Tag))).ToArray()
                          End Function)
    End Function

    Private Shared Sub AddEntry(ByVal session As DialerSession, ByVal name As String, ByVal number As String, ByVal mobile As String, ByVal favourite As Boolean)
        ' The action is registered before the press, so it is waiting when the dialog shows. It
        ' fills the fields and clicks OK, which lets the dialog's own checks and saving run.
        session.WhenShown(Of addeditphonebookentry)(
            Sub(entry)
                entry.txtName.Text = name
                entry.txtPhoneNumber.Text = number
                entry.txtMobile.Text = mobile
                entry.chkFavourite.Checked = favourite
                DialerSession.Click(entry.btnOK)
            End Sub)
        session.Press(session.Dialer.btnAddPhoneEntry)
    End Sub

    <Fact>
    Public Sub EntriesAreAddedEditedDeletedAndKeptInThePhoneBookFile()
        Using session As New DialerSession()
            session.Press(session.Dialer.btnPhoneBook)
            Assert.Equal(session.Ui(Function() session.Dialer.Panel2.Width + session.Dialer.PhonebookPanel.Width), session.Ui(Function() session.Dialer.Width))
            AddEntry(session, "Bob", "5550101", "", True)
            AddEntry(session, "Ann", "5550100", "5550199", False)
            ' Bob was added first, yet Ann is listed first, so the tree is in name order. Only Bob
            ' is a favourite, so Fav holds him alone.
            Assert.Equal({"Ann:TT5550100,TM5550199", "Bob:TT5550101"}, Tree(session, "A-C"))
            Assert.Equal({"Bob:TT5550101"}, Tree(session, "Fav"))

            ' The tree still shows Fav from the last Tree call, so Nodes(0) is Bob, whom this edit
            ' renames to Bobby.
            session.Ui(Sub() session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0))
            session.WhenShown(Of addeditphonebookentry)(
                Sub(entry)
                    Assert.Equal("Edit Phonebook Entry", entry.Text)
                    entry.txtName.Text = "Bobby"
                    DialerSession.Click(entry.btnOK)
                End Sub)
            session.Press(session.Dialer.btnEditPhoneEntry)
            Assert.Equal({"Ann:TT5550100,TM5550199", "Bobby:TT5550101"}, Tree(session, "A-C"))
            session.Ui(Sub() session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0))
            session.WhenShown(Of addeditphonebookentry)(Sub(entry) DialerSession.Click(entry.btnOK))
            session.Press(session.Dialer.btnEditPhoneEntry)
            ' Saving Ann's unchanged entry must leave two distinct IDs for the two entries, with
            ' no new one.
            Assert.Equal(2, session.Ui(Function() session.Dialer.PhonebookDataSet.Phonebook.Cast(Of Phonebook.PhonebookRow)().Select(Function(row) row.PhoneBookID).Distinct().Count()))

            ' The tree is back on A-C, so Nodes(0) is Ann and Nodes(1) is her mobile. Deleting
            ' with that number selected removes her whole entry, as the next check shows.
            session.Ui(Sub() session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0).Nodes(1))
            ' The answer is queued before the press, because the watcher takes it when the
            ' confirmation shows; with an empty queue the watcher would answer OK.
            session.MessageBoxAnswers.Enqueue(DialogResult.Yes)
            session.Press(session.Dialer.btnDeletePhoneEntry)
            Assert.Equal({"Bobby:TT5550101"}, Tree(session, "A-C"))
        End Using
        ' Each session's start empties the data folder. So the file is kept outside it and copied
        ' back by saveSettings, which runs after the emptying and before the dialer loads.
        File.Copy(Path.Combine(DialerSession.Folder, "data", "phonebook.dat"), Path.Combine(DialerSession.Folder, "phonebook.keep"), True)
        Using session As New DialerSession(Sub() File.Copy(Path.Combine(DialerSession.Folder, "phonebook.keep"), Path.Combine(DialerSession.Folder, "data", "phonebook.dat")))
            Assert.Equal({"Bobby:TT5550101"}, Tree(session, "A-C"))
            Assert.Equal({"Bobby:TT5550101"}, Tree(session, "Fav"))
        End Using
    End Sub

    <Fact>
    Public Sub AnEntryWithoutANameOrANumberIsRefused()
        Using session As New DialerSession()
            ' The first pass leaves both fields empty, so the name check refuses; the second fills
            ' only the name, so the number check refuses.
            For Each missing As String In {"name", "number"}
                Dim field As String = missing
                session.WhenShown(Of addeditphonebookentry)(
                    Sub(entry)
                        If field = "number" Then entry.txtName.Text = "Ann"
                        ' The refused OK leaves the dialog open, and the watcher answers its
                        ' message box with OK. Cancel then closes the dialog so the press can
                        ' return.
                        DialerSession.Click(entry.btnOK)
                        DialerSession.Click(entry.btnCancel)
                    End Sub)
                session.Press(session.Dialer.btnAddPhoneEntry)
            Next
            Assert.Equal({"Please enter a name", "Please enter a number"}, session.MessageBoxTexts)
            Assert.Equal(0, session.Ui(Function() session.Dialer.PhonebookDataSet.Phonebook.Count))
        End Using
    End Sub

    <Fact>
    Public Sub ANumberInThePhoneBookOrTheLogIsDialledByDoubleClickAndLoggedCallsAreDeleted()
        ' Runs after the session has emptied the settings and data. It writes what the start
        ' needs: one account, trace on, and a log of two incoming calls.
        Using session As New DialerSession(Sub()
                                               DialerSession.SaveAccount(0, "Work")
                                               DialerSession.WriteIni("TRACE=1", "INTERDIALDELAY=1")
                                               ' Each log line holds a number, a start and an end;
                                               ' the first call lasts two minutes five seconds.
                                               File.WriteAllLines(Path.Combine(DialerSession.Folder, "data", "incominglog.csv"),
                                                                  {"""5550100"",""12/15/2026 10:00:00"",""12/15/2026 10:02:05""", """5550101"",""12/15/2026 11:00:00"",""12/15/2026 11:00:30"""})
                                           End Sub)
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered" And session.Dialer.LineButton1.Tag = "current")
            AddEntry(session, "Ann", "5550100", "5550199", False)
            Tree(session, "A-C")
            session.Ui(Sub()
                           ' Tree left A-C showing, so this selects Ann's mobile; the trace below
                           ' shows it was the number dialled.
                           session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0).Nodes(1)
                           DialerSession.Raise(session.Dialer.PhoneListBox, "OnDoubleClick", EventArgs.Empty)
                       End Sub)
            session.WaitUntil(Function() session.Dialer.ipClient.LineInUse(1))
            session.SetDialerField("StartDialTime", Now.AddSeconds(-5))
            session.Press(session.Dialer.btnHangup)

            session.Press(session.Dialer.btnLog)
            ' SubItems(2) is the duration: 10:00:00 to 10:02:05 gives "02:05".
            Assert.Equal("02:05", session.Ui(Function() session.Dialer.LogList.Items(0).SubItems(2).Text))

            session.Ui(Sub()
                           session.Dialer.LogList.Items(1).Selected = True
                           DialerSession.Raise(session.Dialer.LogList, "OnDoubleClick", EventArgs.Empty)
                       End Sub)
            session.WaitUntil(Function() session.Dialer.ipClient.LineInUse(1))
            Assert.Contains("Call line 1 to 5550199 on Work", session.Trace())
            Assert.Contains("Call line 1 to 5550101 on Work", session.Trace())

            ' In the log view the edit button acts as Delete. It removes the still-selected
            ' 5550101 row from both the list and incominglog.csv.
            Assert.Equal("Delete", session.Ui(Function() session.Dialer.Label3.Text))
            session.Press(session.Dialer.btnEditPhoneEntry)
            Assert.Equal({"5550100"}, session.Ui(Function() session.Dialer.LogList.Items.Cast(Of ListViewItem)().Select(Function(logged) logged.Text).ToArray()))
            Assert.Equal(1, File.ReadAllLines(Path.Combine(DialerSession.Folder, "data", "incominglog.csv")).Length)
        End Using
    End Sub

End Class
