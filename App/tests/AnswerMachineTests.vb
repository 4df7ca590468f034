Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The answer machine and the messages it keeps.
''' </summary>
Public Class AnswerMachineTests

    ''' <summary>
    ''' Builds a session whose setup action saves account 0 and, before the dialer starts, stores
    ''' the two answer machine settings as strings along with the TRACE=1 line that the trace
    ''' assertions rely on. It returns only after the register box reports the single account
    ''' registered, so an INVITE sent afterwards reaches a registered line.
    ''' </summary>
    Private Shared Function Registered(ByVal maximumMessageLength As String, ByVal secsBeforeAnswer As String) As DialerSession
        Dim session As New DialerSession(Sub()
                                             DialerSession.SaveAccount(0, "Work")
                                             SaveSetting("JalsaRelVOIP", "answermachine", "secsbeforeanswer", secsBeforeAnswer)
                                             SaveSetting("JalsaRelVOIP", "answermachine", "maximummessagelength", maximumMessageLength)
                                             DialerSession.WriteIni("TRACE=1")
                                         End Sub)
        session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered")
        Return session
    End Function

    ''' <summary>
    ''' Returns bare file names, not full paths, so the assertions can compare against names such as
    ''' "Rfriend1.req" or match them with a pattern.
    ''' </summary>
    Private Shared Function Messages() As String()
        Return Directory.GetFiles(Path.Combine(DialerSession.Folder, "messages")).Select(Function(file) Path.GetFileName(file)).ToArray()
    End Function

    <Fact>
    Public Sub AnUnansweredCallGetsTheGreetingTheBeepAndLeavesAMessageAfterTheSecondsSetInSetup()
        ' Starts with 30 seconds before answer, and the setup dialog then lowers it to 1, so the
        ' machine's pickup comes from the value saved in setup and not from the initial setting.
        Using session As DialerSession = Registered("60", "30"), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            ' The handler is registered before Setup is pressed, so the dialog's changes are made
            ' as soon as Setup opens it.
            session.WhenShown(Of Form1)(Sub(setup)
                                            setup.nudSecsBeforeAnswer.Value = 1
                                            DialerSession.Click(setup.btnOK)
                                        End Sub)
            session.Press(session.Dialer.btnSetup)
            session.SendSip(phone, "INVITE", "555", "am1")
            session.WaitUntil(Function() session.Dialer.LineButton1.Text = "Pickup")
            session.WaitUntil(Function() session.Dialer.ipClient.IsRecording(1), 10)
            Dim trace As String = session.Trace()
            ' Checks the order of events in the trace: the greeting sound comes before the beep,
            ' and the beep comes before recording starts.
            Assert.True(trace.IndexOf("greetsa.wav") < trace.IndexOf("beep.wav") And trace.IndexOf("beep.wav") < trace.IndexOf("StartRecordingWAV"))

            session.SendSip(phone, "BYE", "555", "am1")
            session.WaitUntil(Function() Not session.Dialer.ipClient.LineInUse(1) And Not session.Dialer.ipClient.IsRecording(1))
            ' Exactly one message must exist, named N, the caller 555, two underscores, then date
            ' and time parts with the time written as dashed pairs and the .wav extension.
            Assert.Matches("^N555__\d\d_\w+_\d{4}_\d\d-\d\d-\d\d\.wav$", Assert.Single(Messages()))
            ' Evaluated on the UI thread: a new message starts the flash timer and shows a visible
            ' new-message notice.
            Assert.True(session.Ui(Function() session.Dialer.MsgFlashTimer.Enabled And Application.OpenForms.OfType(Of frmNewMessage)().Any(Function(notice) notice.Visible)))
        End Using
    End Sub

    <Fact>
    Public Sub ThePopupSendsTheCallerToTheMachineAtOnceAndPickupTakesTheCallBack()
        ' Thirty seconds before answer means the recording seen below comes from the popup's
        ' reject action and not from the timed pickup; the maximum length of "1" is relied on
        ' after the call is taken back.
        Using session As DialerSession = Registered("1", "30"), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            session.SendSip(phone, "INVITE", "555", "am2")
            session.WaitUntil(Function() Application.OpenForms.OfType(Of frmIncomingCall)().Any())
            session.Ui(Sub()
                           Dim popup As frmIncomingCall = Application.OpenForms.OfType(Of frmIncomingCall)().Single()
                           ' A mouse down followed by a mouse up on the reject button stands for a
                           ' click, raised on the UI thread.
                           Dim args As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
                           DialerSession.Raise(popup.RejectButton, "OnMouseDown", args)
                           DialerSession.Raise(popup.RejectButton, "OnMouseUp", args)
                       End Sub)
            session.WaitUntil(Function() session.Dialer.ipClient.IsRecording(1), 10)
            session.Press(session.Dialer.LineButton1)

            ' Taking the call back must stop the recording and unmute the input.
            Assert.False(session.Ui(Function() session.Dialer.ipClient.IsRecording(1) Or session.Dialer.ipClient.GetMuteInput(1)))
            ' Waits 3000 ms, three times the 1-second maximum length, so a message timer still
            ' running would have played timeout.wav by now.
            Thread.Sleep(3000)
            Assert.DoesNotContain("timeout.wav", session.Trace())
            Assert.True(session.Ui(Function() session.Dialer.ipClient.LineInUse(1)))
        End Using
    End Sub

    <Fact>
    Public Sub AMessageEndsAtTheMaximumLengthWithTheTimeOutSound()
        ' Both values are "1": the machine answers after one second and cuts the message off after
        ' one second.
        Using session As DialerSession = Registered("1", "1"), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            session.SendSip(phone, "INVITE", "555", "am3")
            session.WaitUntil(Function() session.Dialer.ipClient.IsRecording(1), 10)
            ' No BYE is sent from the phone, so the line becomes free only if the machine ends the
            ' call itself.
            session.WaitUntil(Function() Not session.Dialer.ipClient.LineInUse(1), 10)

            Assert.Contains("timeout.wav", session.Trace())
            Assert.Single(Messages())
            Dim remote As New IPEndPoint(IPAddress.Any, 0)
            Dim replies As New List(Of String)
            ' Drains every datagram the phone socket has queued; Receive fills remote with the
            ' sender. The last reply must be the BYE the dialer sent when the time ran out.
            Do While phone.Available > 0
                replies.Add(Text.Encoding.ASCII.GetString(phone.Receive(remote)))
            Loop
            Assert.StartsWith("BYE ", replies.Last())
        End Using
    End Sub

    <Fact>
    Public Sub TheMessagesWindowListsPlaysAndDeletesTheMessages()
        ' No account is needed here because the messages are read from the folder, not received
        ' over SIP.
        Using session As New DialerSession()
            Dim folder As String = Path.Combine(DialerSession.Folder, "messages")
            ' Places two entries in the messages folder: a .wav using the N<caller>__ naming, and
            ' a .req file whose text is the requesting name.
            File.Copy(Path.Combine(DialerSession.Folder, "voice", "timeout.wav"), Path.Combine(folder, "N555__15_Dec_2026_10-30-00.wav"))
            File.WriteAllText(Path.Combine(folder, "Rfriend1.req"), "friend1")
            session.Ui(Sub() session.CallDialer("CheckForNewMessages"))
            Assert.True(session.Ui(Function() session.Dialer.MsgFlashTimer.Enabled))

            Dim rows As String() = Nothing
            session.WhenShown(Of messagesform)(
                Sub(window)
                    ' Each row is flattened to its subitem texts joined with "|", giving strings
                    ' such as the ones asserted below.
                    rows = window.MessageList.Items.Cast(Of ListViewItem)().Select(Function(row) String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(cell) cell.Text))).ToArray()
                    ' Selects only row 1, the voice message, so Play and Delete act on it and
                    ' leave the request in row 0.
                    window.MessageList.Items(1).Selected = True
                    window.MessageList.Items(0).Selected = False
                    DialerSession.Click(window.btnPlay)
                    DialerSession.Click(window.btnDelete)
                    DialerSession.Click(window.btnOK)
                End Sub)
            session.Press(session.Dialer.btnMessages)

            ' The request row reads as a sentence across its columns; the voice row shows a 00:01
            ' duration, New and caller 555.
            Assert.Equal("friend1|wants to|see|your status", rows(0))
            Assert.Matches("^.+\|00:01\|New\|555$", rows(1))
            Assert.Equal({"Rfriend1.req"}, Messages())
            ' The flash timer stays enabled while the request file is still in the folder.
            Assert.True(session.Ui(Function() session.Dialer.MsgFlashTimer.Enabled))
        End Using
    End Sub

End Class
