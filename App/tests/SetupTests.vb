''' <summary>
''' Setup and registration.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub SetupAddsAnAccountThatRegisters()
        Using session As New DialerSession()
            ' The handlers are registered before the Setup button is pressed, and the add-account
            ' handler is nested so it is in place before btnAddAccount opens that window.
            session.WhenShown(Of Form1)(
                Sub(setup)
                    session.WhenShown(Of frmAddSipAccount)(
                        Sub(add)
                            add.AccountNameAlready.Text = "Home line"
                            DialerSession.Click(add.btnOK)
                        End Sub)
                    ' Clicking Add Account runs the handler above, which names the new account
                    ' "Home line" before the other fields are filled in.
                    DialerSession.Click(setup.btnAddAccount)
                    setup.txtDisplayName.Text = "Home"
                    setup.txtUsername.Text = "200"
                    setup.chkDefault.Checked = True
                    setup.nudSecsBeforeAnswer.Value = 5
                    setup.chkStartMinimized.Checked = True
                    DialerSession.Click(setup.btnOK)
                End Sub)
            session.Press(session.Dialer.btnSetup)

            ' The checks below read what the OK click saved. One account is stored as nrofaccounts
            ' "0" with its fields under account0, so this setting holds the last index and not the
            ' number of accounts.
            Assert.Equal("0", GetSetting("JalsaRelVOIP", "account", "nrofaccounts"))
            Assert.Equal("Home line", GetSetting("JalsaRelVOIP", "account0", "accountname"))
            Assert.Equal("200", GetSetting("JalsaRelVOIP", "account0", "username"))
            ' The test never enters a registrar, so this value is one the setup window fills in by
            ' itself.
            Assert.Equal("sip1.sipdiscount.com", GetSetting("JalsaRelVOIP", "account0", "registrar"))
            ' The two checkboxes are saved in different forms: the default flag as "1" and the
            ' start-minimized flag as "True".
            Assert.Equal("1", GetSetting("JalsaRelVOIP", "account0", "default"))
            Assert.Equal("5", GetSetting("JalsaRelVOIP", "answermachine", "secsbeforeanswer"))
            Assert.Equal("True", GetSetting("JalsaRelVOIP", "startup", "startprogminimized"))
            ' Registration happens after setup closes, so the status box is polled until it
            ' reports the one account.
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered")
        End Using
    End Sub

    <Fact>
    Public Sub AGreetingRecordedInSetupIsSavedAsTheAccountsGreeting()
        Dim greeting As String = Path.Combine(DialerSession.Folder, "data", "greeting.wav")
        Using session As New DialerSession(Sub()
                                               DialerSession.SaveAccount(0, "Work")
                                               ' The saved greeting path is the file the recorder
                                               ' must write over.
                                               SaveSetting("JalsaRelVOIP", "account0", "answergreeting", greeting)
                                           End Sub)
            session.WhenShown(Of Form1)(
                Sub(setup)
                    session.WhenShown(Of greetingrecorder)(
                        Sub(recorder)
                            DialerSession.Click(recorder.RecordButton)
                            ' Recording runs for about one second, and that length decides the
                            ' file size checked at the end.
                            Thread.Sleep(1000)
                            ' With an empty file name the OK click cannot save. The failure
                            ' message is shown and the recorder stays open, which the next
                            ' assertion checks before the path is put back.
                            recorder.txtAnswerMachineFile.Text = ""
                            DialerSession.Click(recorder.btnOK)
                            Assert.True(recorder.Visible)
                            recorder.txtAnswerMachineFile.Text = greeting
                            DialerSession.Click(recorder.btnOK)
                        End Sub)
                    DialerSession.Click(setup.btnGreeting)
                    DialerSession.Click(setup.btnOK)
                End Sub)
            session.Press(session.Dialer.btnSetup)
            ' Exactly one message box appears, the one from the empty-name attempt.
            Assert.Equal({"The new recording could not be saved, please make sure it is not in use"}, session.MessageBoxTexts)
            ' About one second of audio must reach the file, and the range leaves room for the
            ' time the clicks take.
            Assert.InRange(New FileInfo(greeting).Length, 16000, 40000)
            Assert.Equal(greeting, GetSetting("JalsaRelVOIP", "account0", "answergreeting"))
        End Using
    End Sub

    <Fact>
    Public Sub SetupLoadsTheSavedAccountsAndTellsWhetherOneChanged()
        Using session As New DialerSession(Sub()
                                               DialerSession.SaveAccount(0, "Work")
                                               DialerSession.SaveAccount(1, "Home")
                                           End Sub)
            Dim unchanged, removed As Boolean
            ' The first pass closes setup without any edits, so ProfileHasChanged, read after
            ' btnOK, must stay false.
            session.WhenShown(Of Form1)(Sub(setup)
                                            DialerSession.Click(setup.btnOK)
                                            unchanged = setup.ProfileHasChanged
                                        End Sub)
            session.Press(session.Dialer.btnSetup)
            session.WhenShown(Of Form1)(Sub(setup)
                                            ' Both saved accounts are listed in index order, and
                                            ' the registrar field is filled from the stored
                                            ' account.
                                            Assert.Equal({"Work", "Home"}, setup.lstAccounts.Items.Cast(Of String)().ToArray())
                                            Assert.Equal("sip.example", setup.txtRegistrar.Text)
                                            ' The account removed is Work, at index 0. Home is
                                            ' therefore renumbered to account0, the count falls to
                                            ' "0", and the account1 section is deleted, which
                                            ' GetAllSettings shows as Nothing.
                                            DialerSession.Click(setup.btnRemoveAccount)
                                            DialerSession.Click(setup.btnOK)
                                            removed = setup.ProfileHasChanged
                                        End Sub)
            session.Press(session.Dialer.btnSetup)

            Assert.False(unchanged)
            Assert.True(removed)
            Assert.Equal("0", GetSetting("JalsaRelVOIP", "account", "nrofaccounts"))
            Assert.Equal("Home", GetSetting("JalsaRelVOIP", "account0", "accountname"))
            Assert.Null(GetAllSettings("JalsaRelVOIP", "account1"))
        End Using
    End Sub

    <Fact>
    Public Sub AccountsRegisterOneAfterAnother()
        Using session As New DialerSession(Sub()
                                               DialerSession.SaveAccount(0, "Work")
                                               DialerSession.SaveAccount(1, "Home")
                                           End Sub)
            ' With two accounts the box shows "1 of 2" before "2 of 2", so the accounts register
            ' one at a time.
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 2 Accounts Registered")
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "2 of 2 Accounts Registered")
        End Using
    End Sub

    <Fact>
    Public Sub AFailedRegistrationIsRetried()
        Using directory As New DirectoryStandIn(), session As New DialerSession(Sub()
                                               ' An empty registrar makes registration fail.
                                               ' TRACE=1 writes each RegisterProfile attempt to the
                                               ' trace that the last step counts.
                                               DialerSession.SaveAccount(0, "Nowhere", registrar:="")
                                               DialerSession.WriteIni("TRACE=1")
                                           End Sub)
            ' A failed attempt arms RegisterTimer for a retry and leaves the box at "0 of 1".
            session.WaitUntil(Function() session.Dialer.RegisterTimer.Enabled)
            Assert.Equal("0 of 1 Accounts Registered", session.Ui(Function() session.Dialer.RegisterBox.Text))
            ' The retry interval is cut to 100 ms so the next attempt comes quickly. Two matches
            ' mean the first try plus at least one retry.
            session.Ui(Sub() session.Dialer.RegisterTimer.Interval = 100)
            session.WaitUntil(Function() System.Text.RegularExpressions.Regex.Matches(session.Trace(), "RegisterProfile Nowhere").Count >= 2)
        End Using
    End Sub

    <Fact>
    Public Sub ARegistrationThatTimesOutGoesOnAsAnError()
        Using session As New DialerSession(Sub() DialerSession.SaveAccount(0, "Work"))
            session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered")
            ' These fields make the dialer treat profile 0 as being in the middle of registering
            ' when the timeout timer fires.
            session.SetDialerField("ProfileRegisterAction", "register")
            session.SetDialerField("ProfileToRegister", 0)
            session.Ui(Sub()
                           session.Dialer.RegisterTimeOutTimer.Interval = 100
                           session.Dialer.RegisterTimeOutTimer.Enabled = True
                       End Sub)
            ' A timeout is handled like a failure: the timeout timer is switched off and
            ' RegisterTimer is started for a retry.
            session.WaitUntil(Function() session.Dialer.RegisterTimer.Enabled And Not session.Dialer.RegisterTimeOutTimer.Enabled)
        End Using
    End Sub

End Class
