''' <summary>
''' The start and the settings file.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub DialerStartsThroughTheTrialNoticeAndBootTimer()
        ' rec_conv is deleted before the dialer starts, so the folder check below proves that
        ' startup recreates it.
        Using session As New DialerSession(Sub() Directory.Delete(Path.Combine(DialerSession.Folder, "rec_conv")))
            Assert.True(session.TrialNoticeShown)
            ' With no account saved, the status box asks the user to go to setup.
            Assert.Equal("Please go to Setup", session.Ui(Function() session.Dialer.RegisterBox.Text))
            For Each folder As String In {"data", "messages", "rec_conv"}
                Assert.True(Directory.Exists(Path.Combine(DialerSession.Folder, folder)), folder)
            Next
            Assert.Equal(6, session.Ui(Function() session.Dialer.ipClient.LineCount))
            Assert.Same(session.Dialer, dialerwindow)
            Assert.Equal("Online", session.Ui(Function() session.Dialer.StatusDisplay.Text))
            ' The first line button becomes current some time after start, so it is polled rather
            ' than checked once.
            session.WaitUntil(Function() session.Dialer.LineButton1.Tag = "current")
        End Using
    End Sub

    <Fact>
    Public Sub TheSettingsFileSetsDebugTheInterDialDelayAndTheDigitMethod()
        ' A delay of 0 is read back as 1, and an empty GENERATEDIGITS leaves the digit method at
        ' DTMF. DEBUG=1 also creates svvoip.deb in the data folder.
        Using session As New DialerSession(Sub() DialerSession.WriteIni("DEBUG=1", "INTERDIALDELAY=0", "GENERATEDIGITS="))
            Dim settings As progsettings = session.Ui(Function() session.Dialer.PSettings)
            Assert.True(settings.EnableDebug)
            Assert.Equal(1, settings.InterDialDelay)
            Assert.Equal("DTMF", settings.DigitType)
            Assert.True(File.Exists(Path.Combine(DialerSession.Folder, "data", "svvoip.deb")))

            ' On re-reading, the line starting with ';' and the line with no key change nothing,
            ' so debug stays on. The other three keys take their new values.
            DialerSession.WriteIni(";DEBUG=0", "=1", "INTERDIALDELAY=9", "GENERATEDIGITS=RTP", "NOCONNECTDELAY=30")
            session.CallDialer("ReadIniFile")
            settings = session.Ui(Function() session.Dialer.PSettings)
            Assert.True(settings.EnableDebug)
            Assert.Equal(9, settings.InterDialDelay)
            Assert.Equal("RTP", settings.DigitType)
            Assert.Equal(30, settings.NoConnectDelay)
        End Using
    End Sub

    <Fact>
    Public Sub ThePrefixTurnsNumbersIntoFullInternationalNumbers()
        Using session As New DialerSession()
            ' With no prefix saved, the number is returned as given.
            Assert.Equal("0221234567", session.CallDialer("CreateFullNumber", "0221234567"))
            session.Ui(Sub()
                           SaveSetting("JalsaRelVOIP", "prefix", "countrycode", "Norway 47")
                           SaveSetting("JalsaRelVOIP", "prefix", "areacode", "022")
                       End Sub)
            ' Country 47 and area 022 give these results. A leading 0 is replaced by 0047
            ' (0221234567 becomes 0047221234567). A number with no leading 0 also gets the area
            ' code minus its 0 (2345678 becomes 0047222345678). A number starting with 1 gets only
            ' 00. Numbers already starting with 00, and SIP addresses, pass through unchanged.
            For Each expansion As String() In {({"0221234567", "0047221234567"}), ({"15551234", "0015551234"}), ({"2345678", "0047222345678"}),
                                               ({"0311234567", "0047311234567"}), ({"00441234567", "00441234567"}), ({"bob@sip.example", "bob@sip.example"})}
                Assert.Equal(expansion(1), session.CallDialer("CreateFullNumber", expansion(0)))
            Next
        End Using
    End Sub

End Class
