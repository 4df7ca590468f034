Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Presence and P2P calls, against the directory stand-in.
''' </summary>
Public Class PresenceTests

    ''' <summary>
    ''' Publishes bob123 at 127.0.0.1. The directory server is the web proxy, so it answers whatever
    ''' host the URL names.
    ''' </summary>
    Private Const Bob As String = "http://directory.example/asp/directory_update.asp?ID=bob123&P=secret2&IP=127.0.0.1"

    ''' <summary>
    ''' Passed as saveSettings, so the dialer starts with profile alice1 and its password.
    ''' </summary>
    Private Shared Sub SavePresence()
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "alice1")
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "secret1")
    End Sub

    <Fact>
    Public Sub APresenceAccountIsCreatedInSetupAndItsStatusIsPublished()
        Using directory As New DirectoryStandIn(), session As New DialerSession()
            ' With no presence profile the status list is disabled; the setup below must enable
            ' it.
            Assert.False(session.Ui(Function() session.Dialer.StatusDisplay.Enabled))
            ' The account dialog's action is registered inside the setup form's action, so it is
            ' queued only once setup shows. btnPresenceAccount then opens that dialog, and setup's
            ' OK saves.
            session.WhenShown(Of Form1)(
                Sub(setup)
                    session.WhenShown(Of frmJalsaRelAccount)(
                        Sub(account)
                            account.JalsaRelID.Text = "alice1"
                            account.JalsaRelPassword.Text = "secret1"
                            account.ProfileEmail.Text = "alice@mail.example"
                            DialerSession.Click(account.btnOK)
                        End Sub)
                    DialerSession.Click(setup.btnPresenceAccount)
                    DialerSession.Click(setup.btnOK)
                End Sub)
            session.Press(session.Dialer.btnSetup)
            Assert.Equal("alice1", GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid"))
            Assert.True(session.Ui(Function() session.Dialer.StatusDisplay.Enabled))

            ' Asks, as bob123, for alice1's address; the answer follows the status she picks.
            Dim query As String = "http://phonebook.example/asp/directory_query.asp?IDq=alice1&P=secret2&Id=bob123"
            ' Index 1 ("gone Out" among the built-ins listed below) still gives her address. Index
            ' 2 ("-Invisible to Everyone-") makes the directory answer BLOCKED.
            session.Ui(Sub() session.Dialer.StatusDisplay.SelectedIndex = 1)
            Assert.Equal("<RESPONSE>IP=127.0.0.1</RESPONSE>", directory.Page(query))
            Assert.True(session.Ui(Function() session.Dialer.JalsaRelNetworkStatus))
            session.Ui(Sub() session.Dialer.StatusDisplay.SelectedIndex = 2)
            Assert.Equal("<RESPONSE>BLOCKED</RESPONSE>", directory.Page(query))
        End Using
    End Sub

    <Fact>
    Public Sub OwnStatusesAreAddedAndRemovedKeepingTheirKeysNumbered()
        Using directory As New DirectoryStandIn(), session As New DialerSession(AddressOf SavePresence)
            session.Press(session.Dialer.btnPhoneBook)
            ' "online" differs from the built-in "Online" only in case. It is refused with a
            ' message box, so the action cancels when OK left the dialog open.
            For Each status As String In {"In a meeting", "At lunch", "online"}
                Dim text As String = status
                session.WhenShown(Of frmAddStatus)(Sub(add)
                                                       add.NewStatusBox.Text = text
                                                       DialerSession.Click(add.btnOK)
                                                       If add.Visible Then DialerSession.Click(add.btnCancel)
                                                   End Sub)
                ' Click does not go through Ui itself, so it is wrapped here to run on the UI
                ' thread.
                session.Ui(Sub() DialerSession.Click(session.Dialer.AddStatusButton))
            Next
            session.Ui(Sub()
                           ' After the three built-ins, index 3 is "In a meeting". Removing it
                           ' must move "At lunch" from key status2 to status1 and clear status2.
                           session.Dialer.StatusDisplay.SelectedIndex = 3
                           DialerSession.Click(session.Dialer.RemoveStatusButton)
                       End Sub)
            Assert.Equal({"This status already exists"}, session.MessageBoxTexts)
            Assert.Equal("At lunch", GetSetting("JalsaRelVOIP", "JalsaRelProfile", "status1"))
            Assert.Equal("", GetSetting("JalsaRelVOIP", "JalsaRelProfile", "status2", ""))
            Assert.Equal({"Online", "gone Out", "-Invisible to Everyone-", "At lunch"}, session.Ui(Function() session.Dialer.StatusDisplay.Items.Cast(Of String)().ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub ContactsStatusRequestsTextMessagesAndNewsComeThroughTheDirectory()
        Using directory As New DirectoryStandIn(), session As New DialerSession(AddressOf SavePresence)
            directory.Page(Bob)
            ' This answer shows alice1 is already published once the dialer has started with the
            ' saved profile.
            Assert.Equal("<RESPONSE>IP=127.0.0.1</RESPONSE>", directory.Page("http://phonebook.example/asp/directory_query.asp?IDq=alice1&P=secret2&Id=bob123"))
            session.Ui(Sub() session.Dialer.StatusDisplay.SelectedIndex = 1)
            ' AddJalsaRelContact returns error text on failure, as the error test shows; here it
            ' must return none.
            Assert.Equal("", session.Ui(Function() session.Dialer.AddJalsaRelContact("bob123")))
            ' The add leaves bob123 a status request naming alice1.
            Assert.Contains("<oceanid>alice1</oceanid>", directory.Page("http://phonebook.example/asp/get_messages.asp?ID=bob123&P=secret2"))
            directory.Page("http://phonebook.example/asp/add_contact.asp?ID=bob123&P=secret2&contact=alice1")
            ' A text message waiting at the directory. It must be stored in messages under a name
            ' starting bob123_s1_ and removed from the feed once delivered.
            File.WriteAllLines(Path.Combine(directory.Feed, "text-s1.txt"), {"alice1", "bob123", "Lunch today?"})
            ' An N8 news file is already present before news-7 arrives; news-7 must still be
            ' stored as N7.svm.
            File.WriteAllText(Path.Combine(DialerSession.Folder, "messages", "N8.svm"), "<from>News Desk</from>")
            File.WriteAllLines(Path.Combine(directory.Feed, "news-7.txt"), {"News Desk", "http://news.example/7"})

            Dim rows As String() = Nothing
            ' Reads the rows first, then registers the agree action before playing row 0, bob123's
            ' status request, so the request dialog is answered when it shows.
            session.WhenShown(Of messagesform)(
                Sub(window)
                    rows = window.MessageList.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text & "|" & row.SubItems(3).Text).ToArray()
                    session.WhenShown(Of frmJalsaRelShowStatusRequest)(Sub(request) DialerSession.Click(request.AgreeButton))
                    window.MessageList.Items(0).Selected = True
                    DialerSession.Click(window.btnPlay)
                    DialerSession.Click(window.btnOK)
                End Sub)
            session.Press(session.Dialer.btnMessages)

            Assert.Equal("bob123|your status", rows(0))
            Assert.EndsWith("|news desk", rows(1))
            Dim messages As String() = System.IO.Directory.GetFiles(Path.Combine(DialerSession.Folder, "messages")).Select(Function(file) Path.GetFileName(file)).ToArray()
            Assert.Contains("N7.svm", messages)
            Assert.Equal("Lunch today?", File.ReadAllText(Path.Combine(DialerSession.Folder, "messages", Assert.Single(messages, Function(name) name.StartsWith("bob123_s1_")))).Trim())
            ' Agreeing removes bob123's request file, and the query below still gets alice1's
            ' address.
            Assert.DoesNotContain("Rbob123.req", messages)
            Assert.Equal("<RESPONSE>IP=127.0.0.1</RESPONSE>", directory.Page("http://phonebook.example/asp/directory_query.asp?IDq=alice1&P=secret2&Id=bob123"))
            Assert.Empty(System.IO.Directory.GetFiles(directory.Feed, "text-*"))
        End Using
    End Sub

    <Fact>
    Public Sub TheDirectorysErrorAnswersAreReported()
        ' The directory server runs only inside the inner Using. The last add therefore meets no
        ' server while the proxy still names its port, and reports no connection.
        Using session As New DialerSession()
            Using directory As New DirectoryStandIn()
                directory.Page(Bob)
                directory.Page("http://directory.example/asp/directory_update.asp?ID=alice1&P=secret1&IP=127.0.0.1")
                ' Saved after the dialer's start; the checks below rely on the dialer reading the
                ' profile at each call.
                session.Ui(AddressOf SavePresence)
                Assert.Equal("This JalsaRel ID does not exist", session.Ui(Function() session.Dialer.AddJalsaRelContact("nobody1")))
                session.Ui(Sub() SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "wrong1"))
                Assert.Equal("Your JalsaRel ID and/or Password is incorrect", session.Ui(Function() session.Dialer.UpdateJalsaRelContact("bob123", "1")))
                Assert.Equal("Unknown JalsaRel ID", session.Ui(Function() session.Dialer.QueryDirectory("nobody1")))
            End Using
            Assert.Equal("No Internet Connection, cannot add Contact", session.Ui(Function() session.Dialer.AddJalsaRelContact("bob123")))
        End Using
    End Sub

    <Fact>
    Public Sub AnEntrysPresenceIDIsAddedAtTheDirectoryAndEditMovesIt()
        Using directory As New DirectoryStandIn(), session As New DialerSession(AddressOf SavePresence)
            ' Publishes bob123, carol1 and alice1, so the entry can name the first two and
            ' requests can come from alice1.
            directory.Page(Bob)
            directory.Page("http://directory.example/asp/directory_update.asp?ID=carol1&P=secret2&IP=127.0.0.1")
            directory.Page("http://directory.example/asp/directory_update.asp?ID=alice1&P=secret1&IP=127.0.0.1")
            ' Reads an ID's pending messages, where a request from alice1 shows as her oceanid
            ' tag.
            Dim requests As Func(Of String, String) = Function(id) directory.Page("http://phonebook.example/asp/get_messages.asp?ID=" & id & "&P=secret2")
            Dim shown As Boolean
            ' nobody1 is refused by a message box that leaves the dialog open, so the action
            ' cancels and no row is saved; bob123 is then saved.
            For Each id As String In {"nobody1", "bob123"}
                Dim typed As String = id
                session.WhenShown(Of addeditphonebookentry)(
                    Sub(entry)
                        shown = entry.txtJalsaRelID.Visible And entry.Label1.Visible
                        entry.txtName.Text = "Bob"
                        entry.txtPhoneNumber.Text = "5550101"
                        entry.txtJalsaRelID.Text = typed
                        DialerSession.Click(entry.btnOK)
                        If entry.Visible Then DialerSession.Click(entry.btnCancel)
                    End Sub)
                session.Press(session.Dialer.btnAddPhoneEntry)
                Assert.True(shown)
                If typed = "nobody1" Then Assert.Equal(0, session.Ui(Function() session.Dialer.PhonebookDataSet.Phonebook.Count))
            Next
            Assert.Equal({"This JalsaRel ID does not exist"}, session.MessageBoxTexts)
            ' The presence ID is stored as Extras2 and shows in the tree as an extra child tagged
            ' SDbob123.
            Assert.Contains("<Extras2>bob123</Extras2>", File.ReadAllText(Path.Combine(DialerSession.Folder, "data", "phonebook.dat")))
            Assert.Contains("<oceanid>alice1</oceanid>", requests("bob123"))
            Assert.Equal({"Bob:TT5550101,SDbob123"}, PhoneBookTests.Tree(session, "A-C"))

            ' The tree stays on A-C from the Tree call above, and Bob is its only entry.
            session.Ui(Sub() session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0))
            session.WhenShown(Of addeditphonebookentry)(Sub(entry)
                                                            ' Changing the ID to carol1 must withdraw the
                                                            ' request at bob123 and place one at carol1.
                                                            entry.txtJalsaRelID.Text = "carol1"
                                                            DialerSession.Click(entry.btnOK)
                                                        End Sub)
            session.Press(session.Dialer.btnEditPhoneEntry)
            Assert.DoesNotContain("<oceanid>alice1</oceanid>", requests("bob123"))
            Assert.Contains("<oceanid>alice1</oceanid>", requests("carol1"))
            Assert.Contains("<Extras2>carol1</Extras2>", File.ReadAllText(Path.Combine(DialerSession.Folder, "data", "phonebook.dat")))
        End Using
    End Sub

    <Fact>
    Public Sub APresenceIDInThePhoneBookIsCalledPeerToPeer()
        Using directory As New DirectoryStandIn(), session As New DialerSession(AddressOf SavePresence)
            ' The peer-to-peer call is expected to connect to this fixed loopback port;
            ' AcceptTcpClient below blocks until the dialer connects.
            Dim peer As New TcpListener(IPAddress.Loopback, 1720)
            peer.Start()
            ' Finally stops the listener even when a check fails, so the fixed port is free for
            ' later tests.
            Try
                directory.Page(Bob)
                session.Ui(Sub()
                               ' The entry has a presence ID but no phone number. CallDialer goes
                               ' through Ui, which runs at once because this is already the UI
                               ' thread.
                               Dim contact As Phonebook.PhonebookRow = session.Dialer.PhonebookDataSet.Phonebook.NewPhonebookRow()
                               contact.Name = "Bob"
                               contact.Favourite = 1
                               contact.Extras2 = "bob123"
                               session.Dialer.PhonebookDataSet.Phonebook.AddPhonebookRow(contact)
                               session.CallDialer("UpdatePhoneList")
                               ' Nodes(0).Nodes(0) is the entry's only child, its presence ID, so
                               ' the double-click calls bob123 peer to peer.
                               session.Dialer.PhoneListBox.SelectedNode = session.Dialer.PhoneListBox.Nodes(0).Nodes(0)
                               DialerSession.Raise(session.Dialer.PhoneListBox, "OnDoubleClick", EventArgs.Empty)
                           End Sub)
                Using callee As TcpClient = peer.AcceptTcpClient()
                    session.WaitUntil(Function() session.Dialer.StatusBox.Text = "Connected")
                    Assert.Equal("bob123", session.Ui(Function() session.Dialer.NumberToDial.Text))
                End Using
                session.WaitUntil(Function() Not CType(session.DialerField("CallConnected"), Boolean())(1))
            Finally
                peer.Stop()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AnIncomingPeerToPeerCallRingsLineOneAndIsAnswered()
        Using session As New DialerSession()
            Using caller As New TcpClient("127.0.0.1", session.TapiPort)
                session.WaitUntil(Function() session.Dialer.LineButton1.Text = "Answer")
                ' The label holds two spaces, a line break and no caller number.
                Assert.Equal("In:  " & vbCrLf & "on JalsaRel P2P", session.Ui(Function() session.Dialer.IncomingLabel1.Text))
                session.Press(session.Dialer.LineButton1)
                session.WaitUntil(Function() session.Dialer.StatusBox.Text = "Connected")
            End Using
            session.WaitUntil(Function() session.Dialer.LineButton1.Text = "" And session.Dialer.IncomingLabel1.BackColor = Drawing.Color.Silver)
        End Using
    End Sub

    <Fact>
    Public Sub AnswerOnAnotherLineAnswersThatLineWhileAPeerToPeerCallRings()
        ' Port 0 binds the phone to a free loopback port, from which SendSip sends to the dialer's
        ' SIP port.
        Using session As New DialerSession(Sub() DialerSession.SaveAccount(0, "Work")), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered")
            session.SendSip(phone, "INVITE", "555", "first")
            session.WaitUntil(Function() session.Dialer.LineButton1.Text = "Answer")
            session.Press(session.Dialer.LineButton1)
            Using caller As New TcpClient("127.0.0.1", session.TapiPort)
                session.WaitUntil(Function() session.Dialer.IncomingLabel1.Text.EndsWith("JalsaRel P2P"))
                session.SendSip(phone, "INVITE", "777", "second")
                session.WaitUntil(Function() session.Dialer.LineButton2.Text = "Answer")
                session.Press(session.Dialer.LineButton2)
                session.WaitUntil(Function() CType(session.DialerField("CallConnected"), Boolean())(2))
            End Using
        End Using
    End Sub

End Class
