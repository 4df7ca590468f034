''' <summary>
''' The window and the tray icon.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub TheTrayButtonHidesTheDialerAfterANoticeShownOnceAndTheTrayMenusShowItAgain()
        Using session As New DialerSession()
            ' The pointer rests away from the window: under Mono its entering the window is message
            ' &H401, the message by which a second copy of the program brings the window up.
            session.Ui(Sub() Cursor.Position = New Drawing.Point(0, 0))
            Dim notices As Integer = 0
            session.WhenShown(Of frmMessage)(Sub(notice)
                                                 notices += 1
                                                 notice.DoNotShowMessage.Checked = True
                                                 DialerSession.Click(notice.btnOK)
                                             End Sub)
            session.Press(session.Dialer.MaxButton)
            Assert.False(session.Ui(Function() session.Dialer.Visible))
            Assert.Equal("1", GetSetting("JalsaRelVOIP", "minimize", "displaynomessage"))
            session.Ui(Sub() session.Dialer.ToolStripMenuItem1.PerformClick())
            Assert.True(session.Ui(Function() session.Dialer.Visible And session.Dialer.WindowState = FormWindowState.Normal))

            session.Press(session.Dialer.MaxButton)
            Assert.False(session.Ui(Function() session.Dialer.Visible))
            session.Ui(Sub() session.Dialer.MenuShowDialer.PerformClick())
            Assert.True(session.Ui(Function() session.Dialer.Visible))
            session.Press(session.Dialer.MaxButton)
            Assert.False(session.Ui(Function() session.Dialer.Visible))
            session.Ui(Sub() session.Dialer.ToolStripMenuItem1.PerformClick())
            Assert.True(session.Ui(Function() session.Dialer.Visible))
            Assert.Equal(1, notices)
        End Using
    End Sub

End Class
