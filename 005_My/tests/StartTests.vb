''' <summary>
''' J1 start and J15 the settings file.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub DialerStartsThroughTheTrialNoticeAndBootTimer()
        Using session As New DialerSession()
            Assert.True(session.TrialNoticeShown)
            Assert.Equal("Please go to Setup", session.Ui(Function() session.Dialer.RegisterBox.Text))
            For Each folder As String In {"data", "messages", "rec_conv"}
                Assert.True(Directory.Exists(Path.Combine(DialerSession.Folder, folder)), folder)
            Next
            Assert.Equal(6, session.Ui(Function() session.Dialer.ipClient.LineCount))
            Assert.Same(session.Dialer, dialerwindow)
            Assert.Equal("Online", session.Ui(Function() session.Dialer.StatusDisplay.Text))
            session.WaitUntil(Function() session.Dialer.LineButton1.Tag = "current")
        End Using
    End Sub

End Class
