Imports System.IO
Imports WOSI.NET.inTELIPhone

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The rest of the start-up, which Load leaves to this timer so that the window shows first.
    ''' </summary>
    Private Sub BootProgramTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BootProgramTimer.Tick
        BootProgramTimer.Stop()

        If File.Exists(Application.StartupPath & "\data\phonebook.dat") Then
            PhonebookDataSet.ReadXml(Application.StartupPath & "\data\phonebook.dat")
            PhonebookDataSet.Phonebook.AcceptChanges()
        End If
        UpdatePhoneList()
        LoadLog()
        LoadSpeedDials()

        ' Nothing has been sent to the directory yet, so with a presence ID saved the status that
        ' LoadStatusDisplays selects is published.
        Dim HasPresenceID As Boolean = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "") <> ""
        If HasPresenceID Then StatusDisplay.Tag = -1
        LoadStatusDisplays()
        EnableStatusControls()

        UnregisterProfiles()
        SetSoundOptions()
        Tapi_Listen()
        UpdateMessages()
        CheckForNewMessages()
        StartTimer.Start()
        Me.UseWaitCursor = False

        If GetSetting("JalsaRelVOIP", "startup", "startprogminimized", "0") = "True" Then
            Visible = False
        End If
    End Sub

    ''' <summary>
    ''' My Status and its + and - buttons work only with a presence ID saved.
    ''' </summary>
    Friend Sub EnableStatusControls()
        Dim HasPresenceID As Boolean = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "") <> ""
        StatusDisplay.Enabled = HasPresenceID
        AddStatusButton.Enabled = HasPresenceID
        RemoveStatusButton.Enabled = HasPresenceID
    End Sub

    ''' <summary>
    ''' Fills the phone book tree with the entries of the selected tab: "Fav" holds the favourites,
    ''' the other tabs the names whose first letter is in the tab's range, such as "A-C". A node's
    ''' Tag is "N" and its row in PhoneBookDataView; its children are tagged "TT" (phone), "TM"
    ''' (mobile) and "SD" (presence ID) followed by the value.
    ''' </summary>
    Private Sub UpdatePhoneList()
        Dim TabText As String = PhonebookTabs.SelectedTab.Text
        PhoneListBox.BeginUpdate()
        PhoneListBox.Nodes.Clear()
        For Row As Integer = 0 To PhoneBookDataView.Count - 1
            Dim Entry As DataRowView = PhoneBookDataView(Row)
            Dim EntryName As String = If(IsDBNull(Entry("Name")), "", CStr(Entry("Name")))
            Dim Shown As Boolean
            If TabText = "Fav" Then
                Shown = Not IsDBNull(Entry("Favourite")) AndAlso CInt(Entry("Favourite")) = CheckState.Checked
            Else
                Dim FirstLetter As String = UCase(Strings.Left(EntryName, 1))
                Shown = FirstLetter <> "" AndAlso FirstLetter >= Strings.Left(TabText, 1) AndAlso FirstLetter <= Strings.Right(TabText, 1)
            End If
            If Shown Then
                Dim EntryNode As TreeNode = PhoneListBox.Nodes.Add(EntryName)
                EntryNode.Tag = "N" & Row
                AddPhoneListChild(EntryNode, "TT", "Phone: ", Entry("PhoneNumber"))
                AddPhoneListChild(EntryNode, "TM", "Mobile: ", Entry("Extras1"))
                AddPhoneListChild(EntryNode, "SD", "ID: ", Entry("Extras2"))
            End If
        Next
        PhoneListBox.EndUpdate()
    End Sub

    Private Sub AddPhoneListChild(ByVal EntryNode As TreeNode, ByVal Kind As String, ByVal Caption As String, ByVal Value As Object)
        If IsDBNull(Value) OrElse CStr(Value) = "" Then Exit Sub
        EntryNode.Nodes.Add(Caption & CStr(Value)).Tag = Kind & CStr(Value)
    End Sub

    ''' <summary>
    ''' New items in the messages folder are recordings and web messages whose names start with "N"
    ''' and status requests (R*.req). When some are found the Messages button flashes, and the
    ''' new-message notice shows when the flashing starts; when none are left the flashing stops.
    ''' </summary>
    Private Sub CheckForNewMessages()
        Dim MessagesFolder As String = Application.StartupPath & "\messages\"
        NewMessage = Directory.Exists(MessagesFolder) AndAlso
            (Directory.GetFiles(MessagesFolder, "N*").Length > 0 Or Directory.GetFiles(MessagesFolder, "R*.req").Length > 0)
        If Not NewMessage Then
            MsgFlashTimer.Stop()
            btnMessages.ImageIndex = 4
            Exit Sub
        End If
        If MsgFlashTimer.Enabled Then Exit Sub
        MsgFlashTimer.Start()
        If NewMessageForm Is Nothing OrElse NewMessageForm.IsDisposed Then NewMessageForm = New frmNewMessage
        Dim WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        NewMessageForm.Location = New Point(WorkingArea.Right - NewMessageForm.Width, WorkingArea.Bottom - NewMessageForm.Height)
        NewMessageForm.Opacity = 0
        NewMessageForm.DisplayTimer.Enabled = True
        NewMessageForm.Show()
    End Sub

#Region "Registration timers"

    ''' <summary>
    ''' Sends the register or unregister request for the profile the sequence has moved on to.
    ''' </summary>
    Private Sub InterRegisterTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles InterRegisterTimer.Elapsed
        InterRegisterTimer.Enabled = False
        RegisterTimeOutTimer.Enabled = True
        If ProfileRegisterAction = "unregister" Then
            RegisterBox.Text = "Clearing " & ipProfile(ProfileToRegister).DisplayName
            ipClient.UnregisterProfile(ipProfile(ProfileToRegister))
        Else
            RegisterBox.Text = "Registering " & ipProfile(ProfileToRegister).DisplayName
            ipClient.RegisterProfile(ipProfile(ProfileToRegister))
        End If
    End Sub

    ''' <summary>
    ''' The awaited profile gave no answer: the sequence goes on as after a registration error.
    ''' </summary>
    Private Sub RegisterTimeOutTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles RegisterTimeOutTimer.Elapsed
        RegisterTimeOutTimer.Enabled = False
        If ProfileToRegister > ipProfile.GetUpperBound(0) Then Exit Sub
        If PSettings.EnableDebug Then ToDebug("RegisterTimeOutTimer - no answer for " & ipProfile(ProfileToRegister).DisplayName)
        ipClient_ProfileRegistrationError(ipClient, New SIPProfileEventArgs(ipProfile(ProfileToRegister)))
    End Sub

#End Region

End Class
