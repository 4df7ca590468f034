Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Dialling out, the in-call controls, incoming calls and dial requests.
''' </summary>
Public Class CallTests

    Private Shared Function Registered(Optional ByVal extraIniLines As String() = Nothing) As DialerSession
        Dim session As New DialerSession(Sub()
                                             DialerSession.SaveAccount(0, "Work")
                                             DialerSession.WriteIni(New String() {"TRACE=1", "INTERDIALDELAY=1"}.Concat(If(extraIniLines, {})).ToArray())
                                         End Sub)
        session.WaitUntil(Function() session.Dialer.RegisterBox.Text = "1 of 1 Accounts Registered" AndAlso session.Dialer.LineButton1.Tag = "current")
        Return session
    End Function

    Private Shared Function Connected(ByVal session As DialerSession, ByVal line As Integer) As Boolean
        Return CType(session.DialerField("CallConnected"), Boolean())(line)
    End Function

    <Fact>
    Public Sub ANumberFromTheKeypadAndKeyboardIsDialledAndAQuickHangupIsDelayed()
        Using session As DialerSession = Registered()
            session.Press(session.Dialer.Btn5)
            session.Press(session.Dialer.Btn5)
            ' Two keypad 5s and typed "1x" followed by Enter dial 551, as asserted below, so the x
            ' does not reach the dialled number.
            session.Type("1x" & vbCr)
            session.WaitUntil(Function() Connected(session, 1))

            Assert.StartsWith("Out: 551" & vbCrLf & "on Work", session.Ui(Function() session.Dialer.IncomingLabel1.Text))
            Assert.Contains("Call line 1 to 551 on Work", session.Trace())
            ' Hanging up right after connecting does not free the line at once: the status shows
            ' "Ending Call" and Hangup is disabled until the line is released, then it is enabled
            ' again.
            session.Press(session.Dialer.btnHangup)
            Assert.Equal("Ending Call", session.Ui(Function() session.Dialer.StatusBox.Text))
            Assert.False(session.Ui(Function() session.Dialer.btnHangup.Enabled))
            session.WaitUntil(Function() Not session.Dialer.ipClient.LineInUse(1) And session.Dialer.btnHangup.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ASpeedDialIsExpandedByThePrefixAndRedialledAndAnOlderCallEndsAtOnce()
        Using session As DialerSession = Registered()
            session.Ui(Sub()
                           ' Speed dial 1 holds 0221234567 with prefixing enabled for country 47
                           ' and area 022; the trace assertion expects it dialled as
                           ' 0047221234567, meaning 00, then 47, then the number without its
                           ' leading 0.
                           SaveSetting("JalsaRelVOIP", "speeddial", "number1", "0221234567")
                           SaveSetting("JalsaRelVOIP", "prefix", "enableprefix", "1")
                           SaveSetting("JalsaRelVOIP", "prefix", "countrycode", "47")
                           SaveSetting("JalsaRelVOIP", "prefix", "areacode", "022")
                       End Sub)
            session.Press(session.Dialer.SpeedDial1)
            session.WaitUntil(Function() Connected(session, 1))
            ' Moves the dial start 5 seconds into the past, so this hangup counts as an older call
            ' and frees the line immediately, unlike the delayed quick hangup in the keypad test.
            session.SetDialerField("StartDialTime", Now.AddSeconds(-5))
            session.Press(session.Dialer.btnHangup)
            Assert.False(session.Ui(Function() session.Dialer.ipClient.LineInUse(1)))

            ' Redial repeats the expanded number, so the same trace line appears twice.
            session.Press(session.Dialer.btnRedial)
            session.WaitUntil(Function() Connected(session, 1))
            Assert.Equal(2, System.Text.RegularExpressions.Regex.Matches(session.Trace(), "Call line 1 to 0047221234567 on Work").Count)
        End Using
    End Sub

    <Fact>
    Public Sub DialingIsRefusedWithoutAnEnabledRegisteredDefaultAccount()
        Dim refusals As New List(Of String)
        ' Three refusals are collected in order: an empty registrar, account 0 not marked as
        ' default, and a registered account disabled afterwards. The expected texts follow that
        ' order.
        For Each account As Action In {Sub() DialerSession.SaveAccount(0, "Work", registrar:=""),
                                       Sub()
                                           DialerSession.SaveAccount(0, "Work")
                                           SaveSetting("JalsaRelVOIP", "account0", "default", "0")
                                       End Sub}
            Using session As New DialerSession(account)
                session.Type("555" & vbCr)
                session.WaitUntil(Function() session.MessageBoxTexts.Count > 0 And session.Dialer.StatusBox.Text = "Call Ended")
                refusals.AddRange(session.MessageBoxTexts)
            End Using
        Next
        Using session As DialerSession = Registered()
            ' Disabled only after registration, so the account is registered but disabled when the
            ' call is tried.
            SaveSetting("JalsaRelVOIP", "account0", "enabled", "0")
            session.Type("555" & vbCr)
            session.WaitUntil(Function() session.MessageBoxTexts.Count > 0 And session.Dialer.StatusBox.Text = "Call Ended")
            refusals.AddRange(session.MessageBoxTexts)
            Assert.False(session.Ui(Function() session.Dialer.ipClient.LineInUse(1)))
        End Using
        Assert.Equal({"This account is not registered",
                      "You have no account specified to make calls. Please go to Setup to correct this",
                      "The account Work is disabled"}, refusals)
    End Sub

    <Fact>
    Public Sub DigitsMuteRecordTransferConferenceLinesAndVolumesWorkDuringACall()
        ' GENERATEDIGITS=SIP makes keypad digits during a call go out as SIP out-of-band DTMF, as
        ' the trace shows for digit 7.
        Using session As DialerSession = Registered({"GENERATEDIGITS=SIP"})
            session.Type("555" & vbCr)
            session.WaitUntil(Function() Connected(session, 1))
            Dim client As WOSI.NET.inTELIPhone.inTELIPhoneClient = session.Dialer.ipClient

            session.Press(session.Dialer.Btn7)
            Assert.Contains("SendSIPOutofBandDTMF line 1 7", session.Trace())

            session.Press(session.Dialer.btnMute)
            Assert.True(session.Ui(Function() client.GetMuteInput(1)))
            session.Press(session.Dialer.btnMute)
            Assert.False(session.Ui(Function() client.GetMuteInput(1)))

            ' Registered before Record is pressed so the message window that recording brings up
            ' is dismissed by clicking its OK button.
            session.WhenShown(Of frmMessage)(Sub(notice) DialerSession.Click(notice.btnOK))
            session.Press(session.Dialer.btnRecord)
            Assert.True(session.Ui(Function() client.IsRecording(1)))
            session.Press(session.Dialer.btnRecord)
            ' The second Record press stops recording and leaves one .wav in the rec_conv folder.
            Assert.Single(Directory.GetFiles(Path.Combine(DialerSession.Folder, "rec_conv"), "*.wav"))

            session.Press(session.Dialer.btnXfer)
            Assert.Equal("trans", session.Ui(Function() session.Dialer.IncomingLabel1.Tag))
            session.Press(session.Dialer.btnXfer)
            session.Press(session.Dialer.btnConf)
            Assert.Equal("conf", session.Ui(Function() session.Dialer.IncomingLabel1.Tag))
            Assert.Contains("AddLineToConference 2 line 1", session.Trace())
            Assert.Contains("AddLineToConference 1 line 1", session.Trace())

            session.Press(session.Dialer.LineButton2)
            Assert.Equal("current", session.Ui(Function() session.Dialer.LineButton2.Tag))
            Assert.True(session.Ui(Function() client.GetMuteInput(1) And client.GetMuteOutput(1)))
            Assert.Equal(6, session.Ui(Function() session.Dialer.LineButton1.ImageIndex))

            session.Ui(Sub()
                           ' The volume slider value is passed unchanged to the speaker's wave
                           ' volume. For the mic slider at 50, the label is expected to show 65535
                           ' - (log 25 / log 100) * 65535, about 65535 * 0.30103, roughly 19728.
                           session.Dialer.VolumeSlider.Value = 12345
                           session.Dialer.MicSlider.Value = 50
                       End Sub)
            Assert.Equal(12345, AudioMixerHelper.GetWaveVolume("Stand-in Speaker"))
            Assert.Equal(CStr(65535 - (Math.Log(25) / Math.Log(100)) * 65535), session.Ui(Function() session.Dialer.Label10.Text))
        End Using
    End Sub

    <Fact>
    Public Sub AnIncomingCallRingsIsAnsweredAndIsLoggedWhenTheCallerHangsUp()
        Using session As DialerSession = Registered(), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            ' The first datagram the phone gets back must be 180 Ringing, sent before the call is
            ' answered. Meanwhile the line button shows Answer, the incoming flash timer runs and
            ' the popup is visible.
            session.SendSip(phone, "INVITE", "555", "call1")
            session.WaitUntil(Function() session.Dialer.LineButton1.Text = "Answer")
            Assert.True(session.Ui(Function() session.Dialer.inFlashTimer1.Enabled And Application.OpenForms.OfType(Of frmIncomingCall)().Any(Function(popup) popup.Visible)))
            Assert.Contains("PlayRingtoneSound " & DialerSession.Folder & "\voice\ringin.mp3", session.Trace())
            Dim remote As New IPEndPoint(IPAddress.Any, 0)
            Assert.StartsWith("SIP/2.0 180 Ringing", Text.Encoding.ASCII.GetString(phone.Receive(remote)))

            ' Answering from the line button makes the dialer send 200 OK. The caller's BYE then
            ' frees the line and adds an entry to the call log list.
            session.Press(session.Dialer.LineButton1)
            session.WaitUntil(Function() Connected(session, 1))
            Assert.StartsWith("SIP/2.0 200 OK", Text.Encoding.ASCII.GetString(phone.Receive(remote)))
            session.SendSip(phone, "BYE", "555", "call1")
            session.WaitUntil(Function() Not session.Dialer.ipClient.LineInUse(1) And session.Dialer.LogList.Items.Count > 0)

            ' The incoming log on disk starts with the caller number in quotes, as a CSV field.
            Assert.StartsWith("""555"",""", File.ReadAllText(Path.Combine(DialerSession.Folder, "data", "incominglog.csv")))
            Assert.Equal("555", session.Ui(Function() session.Dialer.LogList.Items(0).Text))
        End Using
    End Sub

    <Fact>
    Public Sub ASecondCallRingsWithItsOwnSoundAndIsAnsweredFromThePopup()
        Using session As DialerSession = Registered(), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            session.Type("555" & vbCr)
            session.WaitUntil(Function() Connected(session, 1))
            session.SendSip(phone, "INVITE", "777", "call2")
            session.WaitUntil(Function() session.Dialer.LineButton2.Text = "Answer")
            Assert.Contains("PlayRingtoneSound " & DialerSession.Folder & "\voice\2ndcall.wav", session.Trace())

            session.Ui(Sub()
                           Dim popup As frmIncomingCall = Application.OpenForms.OfType(Of frmIncomingCall)().First(Function(open) open.WhatLine = 2)
                           Dim args As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
                           DialerSession.Raise(popup.OkButton, "OnMouseDown", args)
                           DialerSession.Raise(popup.OkButton, "OnMouseUp", args)
                       End Sub)
            session.WaitUntil(Function() Connected(session, 2))
            Assert.Equal("current", session.Ui(Function() session.Dialer.LineButton2.Tag))

            session.Press(session.Dialer.btnXfer)
            Assert.Equal("trans", session.Ui(Function() session.Dialer.IncomingLabel2.Tag))
            session.Press(session.Dialer.LineButton1)
            session.Press(session.Dialer.btnXfer)
            Assert.NotEqual("trans", session.Ui(Function() session.Dialer.IncomingLabel1.Tag))
        End Using
    End Sub

    <Fact>
    Public Sub AContactRingsWithItsOwnRingtone()
        Using session As DialerSession = Registered(), phone As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            session.Ui(Sub()
                           ' Adds Bo, whose number ends in 555 but has no ringtone, before Ann,
                           ' whose number also ends in 555 and has one. A call from 555 plays
                           ' Ann's ringtone, so a matching row without a ringtone is passed over.
                           Dim noRingtone As Phonebook.PhonebookRow = session.Dialer.PhonebookDataSet.Phonebook.NewPhonebookRow()
                           noRingtone.Name = "Bo"
                           noRingtone.PhoneNumber = "8555"
                           session.Dialer.PhonebookDataSet.Phonebook.AddPhonebookRow(noRingtone)
                           Dim contact As Phonebook.PhonebookRow = session.Dialer.PhonebookDataSet.Phonebook.NewPhonebookRow()
                           contact.Name = "Ann"
                           contact.PhoneNumber = "9555"
                           contact.RingTone = "/sounds/ann.wav"
                           session.Dialer.PhonebookDataSet.Phonebook.AddPhonebookRow(contact)
                       End Sub)
            session.SendSip(phone, "INVITE", "555", "call3")
            session.WaitUntil(Function() session.Dialer.LineButton1.Text = "Answer")
            Assert.Contains("PlayRingtoneSound /sounds/ann.wav", session.Trace())
        End Using
    End Sub

    <Fact>
    Public Sub ADialRequestFileIsDialledWhenTheWindowMessageComes()
        Using session As DialerSession = Registered()
            ' The request file holds the number in quotes with a space; the call goes to 5550100,
            ' so the quotes and the space are removed, and the file is deleted once it has been
            ' dialled.
            File.WriteAllText(Path.Combine(DialerSession.Folder, "todial.txt"), """555 0100""")
            ' Calls OnNotifyMessage with message code &H401 and zero handles, which makes the
            ' dialer read todial.txt.
            session.CallDialer("OnNotifyMessage", Message.Create(IntPtr.Zero, &H401, IntPtr.Zero, IntPtr.Zero))
            session.WaitUntil(Function() Connected(session, 1))
            Assert.Contains("Call line 1 to 5550100 on Work", session.Trace())
            Assert.False(File.Exists(Path.Combine(DialerSession.Folder, "todial.txt")))
        End Using
    End Sub

End Class
