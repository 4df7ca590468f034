''' <summary>
''' The setup dialog: the SIP accounts, the sound devices, the answer machine, the dial prefix and
''' the start-up, with buttons to the speed dial, presence account and P2P address dialogs. OK saves
''' every setting in the form its reader parses; ProfileHasChanged then tells whether an account
''' key changed, so that the dialer registers the accounts again.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Stays False until OK is clicked. OK then sets it True only if the account sections,
    ''' nrofaccounts or the STUN server differ from what was saved before; device, answer machine,
    ''' prefix and start-up changes never set it.
    ''' </summary>
    Public ProfileHasChanged As Boolean

    ''' <summary>
    ''' The keys of an account section ("account0", "account1", ...), as RegisterProfiles reads them.
    ''' </summary>
    Private Shared ReadOnly AccountKeys() As String = {"accountname", "displayname", "username", "authusername", "authpassword", "domain", "proxy", "registrar", "enabled", "default", "answergreeting"}

    ''' <summary>
    ''' The accounts in list order, each a value per key; ShownAccount is the one in the boxes, -1
    ''' while none is (or while the boxes are being filled).
    ''' </summary>
    Private ReadOnly Accounts As New List(Of Dictionary(Of String, String))
    Private ShownAccount As Integer = -1

    ''' <summary>
    ''' The account saved in section, with the dialer's defaults for keys not saved; a section that
    ''' is not saved gives a new account.
    ''' </summary>
    Private Function NewAccount(ByVal section As String) As Dictionary(Of String, String)
        Dim Account As New Dictionary(Of String, String)
        For Each Key As String In AccountKeys
            Dim KeyDefault As String = ""
            Select Case Key
                Case "accountname" : KeyDefault = "Default Account"
                Case "enabled" : KeyDefault = "1"
                Case "default" : KeyDefault = "0"
                Case "answergreeting" : KeyDefault = Application.StartupPath & "\voice\greetsa.wav"
            End Select
            ' GetSetting returns KeyDefault when the section or key is missing, so
            ' NewAccount("noaccount") gives an account made only of these defaults.
            Account(Key) = GetSetting("JalsaRelVOIP", section, Key, KeyDefault)
        Next
        Return Account
    End Function

    ''' <summary>
    ''' Every saved account key, nrofaccounts and the STUN server, to tell whether OK changed one.
    ''' </summary>
    Private Function SavedAccounts() As String
        ' nrofaccounts holds the highest account number, not a count: "2" means account0 to
        ' account2. The "-1" default makes the loop below run zero times.
        Dim NrOfAccounts As String = GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1")
        Dim Saved As String = NrOfAccounts & vbLf & GetSetting("JalsaRelVOIP", "account", "stun", "")
        For i As Integer = 0 To CInt(NrOfAccounts)
            ' Joining with vbLf means a change to any value of any account changes the string.
            ' btnOK_Click builds this snapshot twice in the same way and compares the two.
            Saved = Saved & vbLf & String.Join(vbLf, NewAccount("account" & i).Values)
        Next
        Return Saved
    End Function

    Private Sub SelectDevice(ByVal Box As ComboBox, ByVal Devices As String(), ByVal Saved As String)
        Box.Items.AddRange(Devices)
        ' FindStringExact gives -1 for a saved name that is not listed. Math.Max then falls back
        ' to the first device. For example, a saved "Headset" missing from three devices gives
        ' Max(-1, 0) = 0. With no devices it stays at -1, so nothing is selected.
        Box.SelectedIndex = Math.Max(Box.FindStringExact(Saved), If(Devices.Length > 0, 0, -1))
    End Sub

    ''' <summary>
    ''' Fills the dialog from the saved settings, with the defaults their readers use.
    ''' </summary>
    Public Sub LoadSettings()
        ' Both lists are cleared and filled together, so an index in lstAccounts is always the
        ' same index in Accounts; ShowAccount and btnRemoveAccount_Click rely on this.
        Accounts.Clear()
        lstAccounts.Items.Clear()
        For i As Integer = 0 To CInt(GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1"))
            Accounts.Add(NewAccount("account" & i))
            lstAccounts.Items.Add(Accounts(i)("accountname"))
        Next
        txtStun.Text = GetSetting("JalsaRelVOIP", "account", "stun", "")
        ' Items.Clear left no selection, so setting index 0 raises SelectedIndexChanged and shows
        ' the first account. With no accounts the boxes are blanked and disabled directly.
        If lstAccounts.Items.Count > 0 Then lstAccounts.SelectedIndex = 0 Else ShowAccount(-1)

        ' dialerwindow must already be set by the dialer's Load before LoadSettings runs.
        SelectDevice(cboInputDevice, dialerwindow.ipClient.GetAudioInputDevices(), GetSetting("JalsaRelVOIP", "audiosettings", "inputdevice", ""))
        SelectDevice(cboOutputDevice, dialerwindow.ipClient.GetAudioOutputDevices(), GetSetting("JalsaRelVOIP", "audiosettings", "outputdevice", ""))
        SelectDevice(cboRingtoneDevice, dialerwindow.ipClient.GetAudioOutputDevices(), GetSetting("JalsaRelVOIP", "ringtonesettings", "outputdevice", ""))
        txtRingtoneSound.Text = GetSetting("JalsaRelVOIP", "ringtonesettings", "ringtonesound", Application.StartupPath & "\voice\ringin.mp3")
        ' CInt fails on a non-numeric saved value, and the Value setter of a NumericUpDown rejects
        ' a number outside its Minimum and Maximum.
        nudRingtoneVolume.Value = CInt(GetSetting("JalsaRelVOIP", "ringtonesettings", "ringtonevolume", "100"))
        ' This key lives in section "audiosetting", not the "audiosettings" used above;
        ' btnOK_Click writes it to the same section.
        chkSilenceSuppression.Checked = GetSetting("JalsaRelVOIP", "audiosetting", "enableSS", "1") = "1"

        chkAnswerMachine.Checked = GetSetting("JalsaRelVOIP", "answermachine", "enableanswermachine", "1") = "1"
        chkCallScreening.Checked = GetSetting("JalsaRelVOIP", "answermachine", "enablecallscreening", "1") = "1"
        nudSecsBeforeAnswer.Value = CInt(GetSetting("JalsaRelVOIP", "answermachine", "secsbeforeanswer", "20"))
        nudMaxMessageLength.Value = CInt(GetSetting("JalsaRelVOIP", "answermachine", "maximummessagelength", "60"))
        nudAnswerPlayVolume.Value = CInt(GetSetting("JalsaRelVOIP", "answermachine", "answerplayvolume", "100"))
        nudAnswerRecordVolume.Value = CInt(GetSetting("JalsaRelVOIP", "answermachine", "answerrecordvolume", "100"))

        chkEnablePrefix.Checked = GetSetting("JalsaRelVOIP", "prefix", "enableprefix", "0") = "1"
        txtCountryCode.Text = GetSetting("JalsaRelVOIP", "prefix", "countrycode", "")
        txtAreaCode.Text = GetSetting("JalsaRelVOIP", "prefix", "areacode", "")
        ' Unlike the other check boxes, this one is compared with "True". btnOK_Click saves
        ' CStr(Boolean), so the default "0" reads as unchecked.
        chkStartMinimized.Checked = GetSetting("JalsaRelVOIP", "startup", "startprogminimized", "0") = "True"
    End Sub

    Private Sub ShowAccount(ByVal Index As Integer)
        ' Filling the boxes raises TextChanged and CheckedChanged. With ShownAccount at -1,
        ' AccountField_Changed ignores them. Without this, the new account's values would be
        ' written into the previously shown account.
        ShownAccount = -1
        AccountBox.Enabled = Index >= 0
        ' Index -1 shows the default values in disabled boxes.
        Dim Account As Dictionary(Of String, String) = If(Index >= 0, Accounts(Index), NewAccount("noaccount"))
        txtDisplayName.Text = Account("displayname")
        txtUsername.Text = Account("username")
        txtAuthUsername.Text = Account("authusername")
        txtAuthPassword.Text = Account("authpassword")
        txtDomain.Text = Account("domain")
        txtProxy.Text = Account("proxy")
        txtRegistrar.Text = Account("registrar")
        chkEnabled.Checked = Account("enabled") = "1"
        chkDefault.Checked = Account("default") = "1"
        txtAnswerGreeting.Text = Account("answergreeting")
        ' Set only after every box is filled, so that from now on edits go to this account.
        ShownAccount = Index
    End Sub

    Private Sub lstAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAccounts.SelectedIndexChanged
        ShowAccount(lstAccounts.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Keeps an edited box in the shown account; each box's Tag names its key. Only one account is
    ''' the default.
    ''' </summary>
    Private Sub AccountField_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisplayName.TextChanged, txtUsername.TextChanged, txtAuthUsername.TextChanged, txtAuthPassword.TextChanged, txtDomain.TextChanged, txtProxy.TextChanged, txtRegistrar.TextChanged, txtAnswerGreeting.TextChanged, chkEnabled.CheckedChanged, chkDefault.CheckedChanged
        If ShownAccount < 0 Then Exit Sub
        ' sender.Tag is read late-bound. The Tag must be one of AccountKeys, because btnOK_Click
        ' saves only those keys and would drop any other.
        Dim Key As String = CStr(sender.Tag)
        If TypeOf sender Is CheckBox Then
            Accounts(ShownAccount)(Key) = If(sender.Checked, "1", "0")
            ' Checking "default" on one account sets it to "0" on every other account. Unchecking
            ' it leaves no default. The other accounts are not in the boxes, so no events fire for
            ' them.
            If Key = "default" And sender.Checked Then
                For Each Account As Dictionary(Of String, String) In Accounts
                    If Account IsNot Accounts(ShownAccount) Then Account("default") = "0"
                Next
            End If
        Else
            Accounts(ShownAccount)(Key) = sender.Text
        End If
    End Sub

    ''' <summary>
    ''' A new account for the provider the program offers, with its servers as the defaults.
    ''' </summary>
    Private Sub btnAddAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAccount.Click
        Dim AddAccountForm As New frmAddSipAccount
        ' frmAddSipAccount sets SelectedIndex to 0 on Load, so its list needs this item before
        ' ShowDialog.
        AddAccountForm.cboAlready.Items.Add(OEMSettings.SIPName)
        AddAccountForm.ShowDialog()
        If Not AddAccountForm.Cancel Then
            ' Starts from the defaults. Only the name and the three server keys come from the
            ' dialog and OEMSettings, so the new account is enabled, not default, and has the
            ' standard greeting.
            Dim Account As Dictionary(Of String, String) = NewAccount("noaccount")
            Account("accountname") = AddAccountForm.AccountNameAlready.Text
            Account("proxy") = OEMSettings.SIPProxyServer
            Account("registrar") = OEMSettings.SIPRegistrarServer
            Account("domain") = OEMSettings.SIPDomain
            Accounts.Add(Account)
            lstAccounts.Items.Add(Account("accountname"))
            ' Selecting the new last entry raises SelectedIndexChanged, which shows it in the
            ' boxes.
            lstAccounts.SelectedIndex = lstAccounts.Items.Count - 1
        End If
        ' The closed dialog is not disposed, so its fields are read first and the dialog is
        ' disposed here.
        AddAccountForm.Dispose()
    End Sub

    Private Sub btnRemoveAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAccount.Click
        Dim Index As Integer = lstAccounts.SelectedIndex
        If Index < 0 Then Exit Sub
        ' The same index is removed from both lists to keep them aligned.
        Accounts.RemoveAt(Index)
        lstAccounts.Items.RemoveAt(Index)
        ' Keeps the same position, or the new last one. For example, removing index 2 of 3 selects
        ' Min(2, 1) = 1.
        If lstAccounts.Items.Count > 0 Then lstAccounts.SelectedIndex = Math.Min(Index, lstAccounts.Items.Count - 1) Else ShowAccount(-1)
    End Sub

    Private Sub btnGreeting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGreeting.Click
        Dim Recorder As New greetingrecorder
        Recorder.txtAnswerMachineFile.Text = txtAnswerGreeting.Text
        Recorder.PlayControl.FileName = txtAnswerGreeting.Text
        Recorder.PlayControl.Command = "open"
        Recorder.ShowDialog()
        ' Setting the box raises TextChanged, so AccountField_Changed stores the new file in the
        ' shown account.
        If Not Recorder.Cancel Then txtAnswerGreeting.Text = Recorder.txtAnswerMachineFile.Text
        Recorder.Dispose()
    End Sub

    Private Sub btnSpeedDials_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSpeedDials.Click
        Dim SpeedDials As New frmDialerSetup
        SpeedDials.ShowDialog()
        SpeedDials.Dispose()
    End Sub

    Private Sub btnPresenceAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPresenceAccount.Click
        Dim PresenceAccount As New frmJalsaRelAccount
        PresenceAccount.ShowDialog()
        PresenceAccount.Dispose()
        dialerwindow.EnableStatusControls()
    End Sub

    Private Sub btnP2PAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnP2PAddress.Click
        Dim P2PAddress As New frmJalsaRelP2PSetup
        P2PAddress.ShowDialog()
        P2PAddress.Dispose()
    End Sub

    ''' <summary>
    ''' Saves every setting; accounts are numbered from 0 again, and nrofaccounts is the highest
    ''' number (no key at all when there is no account).
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Snapshot taken before anything is written, for the comparison at the end of the account
        ' block.
        Dim SavedBefore As String = SavedAccounts()
        ' OldHighest is -1 when nrofaccounts is absent.
        Dim OldHighest As Integer = CInt(GetSetting("JalsaRelVOIP", "account", "nrofaccounts", "-1"))
        ' Accounts are written as account0 to account(n-1) in list order, so a removal shifts
        ' every later account down one number.
        For i As Integer = 0 To Accounts.Count - 1
            For Each Key As String In AccountKeys
                SaveSetting("JalsaRelVOIP", "account" & i, Key, Accounts(i)(Key))
            Next
        Next
        ' This clears sections past the new end. For example, with an old highest of 3 and two
        ' accounts left, account2 and account3 are deleted. GetAllSettings returns Nothing for a
        ' missing section, and DeleteSetting raises an error on one, hence the check.
        For i As Integer = Accounts.Count To OldHighest
            If GetAllSettings("JalsaRelVOIP", "account" & i) IsNot Nothing Then DeleteSetting("JalsaRelVOIP", "account" & i)
        Next
        If Accounts.Count > 0 Then
            SaveSetting("JalsaRelVOIP", "account", "nrofaccounts", CStr(Accounts.Count - 1))
        ElseIf OldHighest >= 0 Then
            DeleteSetting("JalsaRelVOIP", "account", "nrofaccounts")
        End If
        SaveSetting("JalsaRelVOIP", "account", "stun", txtStun.Text)
        ' The comparison happens before the other sections are written, so only account data and
        ' STUN can make it differ.
        ProfileHasChanged = SavedAccounts() <> SavedBefore

        ' With no device selected, Text is empty. LoadSettings then finds no match and falls back
        ' to the first device.
        SaveSetting("JalsaRelVOIP", "audiosettings", "inputdevice", cboInputDevice.Text)
        SaveSetting("JalsaRelVOIP", "audiosettings", "outputdevice", cboOutputDevice.Text)
        SaveSetting("JalsaRelVOIP", "ringtonesettings", "outputdevice", cboRingtoneDevice.Text)
        SaveSetting("JalsaRelVOIP", "ringtonesettings", "ringtonesound", txtRingtoneSound.Text)
        SaveSetting("JalsaRelVOIP", "ringtonesettings", "ringtonevolume", CStr(nudRingtoneVolume.Value))
        SaveSetting("JalsaRelVOIP", "audiosetting", "enableSS", If(chkSilenceSuppression.Checked, "1", "0"))

        SaveSetting("JalsaRelVOIP", "answermachine", "enableanswermachine", If(chkAnswerMachine.Checked, "1", "0"))
        SaveSetting("JalsaRelVOIP", "answermachine", "enablecallscreening", If(chkCallScreening.Checked, "1", "0"))
        SaveSetting("JalsaRelVOIP", "answermachine", "secsbeforeanswer", CStr(nudSecsBeforeAnswer.Value))
        SaveSetting("JalsaRelVOIP", "answermachine", "maximummessagelength", CStr(nudMaxMessageLength.Value))
        SaveSetting("JalsaRelVOIP", "answermachine", "answerplayvolume", CStr(nudAnswerPlayVolume.Value))
        SaveSetting("JalsaRelVOIP", "answermachine", "answerrecordvolume", CStr(nudAnswerRecordVolume.Value))

        SaveSetting("JalsaRelVOIP", "prefix", "enableprefix", If(chkEnablePrefix.Checked, "1", "0"))
        SaveSetting("JalsaRelVOIP", "prefix", "countrycode", txtCountryCode.Text)
        SaveSetting("JalsaRelVOIP", "prefix", "areacode", txtAreaCode.Text)
        ' Saves "True" or "False", which is what LoadSettings compares against.
        SaveSetting("JalsaRelVOIP", "startup", "startprogminimized", CStr(chkStartMinimized.Checked))

        ' Setting DialogResult on a modal dialog closes it, and the caller's ShowDialog returns
        ' OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
