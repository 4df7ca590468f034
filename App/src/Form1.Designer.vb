<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents AccountsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccounts As System.Windows.Forms.ListBox
    Friend WithEvents btnAddAccount As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAccount As System.Windows.Forms.Button
    Friend WithEvents AccountBox As System.Windows.Forms.Panel
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents txtProxy As System.Windows.Forms.TextBox
    Friend WithEvents txtRegistrar As System.Windows.Forms.TextBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents txtAnswerGreeting As System.Windows.Forms.TextBox
    Friend WithEvents btnGreeting As System.Windows.Forms.Button
    Friend WithEvents txtStun As System.Windows.Forms.TextBox
    Friend WithEvents SoundGroup As System.Windows.Forms.GroupBox
    Friend WithEvents cboInputDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cboOutputDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cboRingtoneDevice As System.Windows.Forms.ComboBox
    Friend WithEvents txtRingtoneSound As System.Windows.Forms.TextBox
    Friend WithEvents nudRingtoneVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSilenceSuppression As System.Windows.Forms.CheckBox
    Friend WithEvents AnswerMachineGroup As System.Windows.Forms.GroupBox
    Friend WithEvents chkAnswerMachine As System.Windows.Forms.CheckBox
    Friend WithEvents chkCallScreening As System.Windows.Forms.CheckBox
    Friend WithEvents nudSecsBeforeAnswer As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMaxMessageLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAnswerPlayVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAnswerRecordVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents PrefixGroup As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnablePrefix As System.Windows.Forms.CheckBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents chkStartMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents btnSpeedDials As System.Windows.Forms.Button
    Friend WithEvents btnPresenceAccount As System.Windows.Forms.Button
    Friend WithEvents btnP2PAddress As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Puts a caption on parent at the given place; the captions need no field of their own.
    ''' </summary>
    Private Sub AddCaption(ByVal parent As System.Windows.Forms.Control, ByVal text As String, ByVal x As Integer, ByVal y As Integer)
        Dim Caption As New System.Windows.Forms.Label
        Caption.AutoSize = True
        Caption.Location = New System.Drawing.Point(x, y + 3)
        Caption.Text = text
        parent.Controls.Add(Caption)
    End Sub

    ''' <summary>
    ''' Places a field on parent; Tag names the account key an account field edits.
    ''' </summary>
    Private Sub Place(ByVal parent As System.Windows.Forms.Control, ByVal field As System.Windows.Forms.Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, Optional ByVal tag As String = Nothing)
        field.Location = New System.Drawing.Point(x, y)
        field.Width = width
        field.Tag = tag
        parent.Controls.Add(field)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AccountsGroup = New System.Windows.Forms.GroupBox
        Me.lstAccounts = New System.Windows.Forms.ListBox
        Me.btnAddAccount = New System.Windows.Forms.Button
        Me.btnRemoveAccount = New System.Windows.Forms.Button
        Me.AccountBox = New System.Windows.Forms.Panel
        Me.txtDisplayName = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtAuthUsername = New System.Windows.Forms.TextBox
        Me.txtAuthPassword = New System.Windows.Forms.TextBox
        Me.txtDomain = New System.Windows.Forms.TextBox
        Me.txtProxy = New System.Windows.Forms.TextBox
        Me.txtRegistrar = New System.Windows.Forms.TextBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.txtAnswerGreeting = New System.Windows.Forms.TextBox
        Me.btnGreeting = New System.Windows.Forms.Button
        Me.txtStun = New System.Windows.Forms.TextBox
        Me.SoundGroup = New System.Windows.Forms.GroupBox
        Me.cboInputDevice = New System.Windows.Forms.ComboBox
        Me.cboOutputDevice = New System.Windows.Forms.ComboBox
        Me.cboRingtoneDevice = New System.Windows.Forms.ComboBox
        Me.txtRingtoneSound = New System.Windows.Forms.TextBox
        Me.nudRingtoneVolume = New System.Windows.Forms.NumericUpDown
        Me.chkSilenceSuppression = New System.Windows.Forms.CheckBox
        Me.AnswerMachineGroup = New System.Windows.Forms.GroupBox
        Me.chkAnswerMachine = New System.Windows.Forms.CheckBox
        Me.chkCallScreening = New System.Windows.Forms.CheckBox
        Me.nudSecsBeforeAnswer = New System.Windows.Forms.NumericUpDown
        Me.nudMaxMessageLength = New System.Windows.Forms.NumericUpDown
        Me.nudAnswerPlayVolume = New System.Windows.Forms.NumericUpDown
        Me.nudAnswerRecordVolume = New System.Windows.Forms.NumericUpDown
        Me.PrefixGroup = New System.Windows.Forms.GroupBox
        Me.chkEnablePrefix = New System.Windows.Forms.CheckBox
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.chkStartMinimized = New System.Windows.Forms.CheckBox
        Me.btnSpeedDials = New System.Windows.Forms.Button
        Me.btnPresenceAccount = New System.Windows.Forms.Button
        Me.btnP2PAddress = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'AccountsGroup: the account list and the selected account's fields
        '
        Me.AccountsGroup.Location = New System.Drawing.Point(8, 8)
        Me.AccountsGroup.Size = New System.Drawing.Size(300, 412)
        Me.AccountsGroup.Text = "SIP Accounts"
        Me.lstAccounts.Location = New System.Drawing.Point(10, 20)
        Me.lstAccounts.Size = New System.Drawing.Size(180, 82)
        Me.AccountsGroup.Controls.Add(Me.lstAccounts)
        Me.btnAddAccount.Text = "Add..."
        Place(Me.AccountsGroup, Me.btnAddAccount, 200, 20, 90)
        Me.btnRemoveAccount.Text = "Remove"
        Place(Me.AccountsGroup, Me.btnRemoveAccount, 200, 50, 90)
        Me.AccountBox.Location = New System.Drawing.Point(4, 108)
        Me.AccountBox.Size = New System.Drawing.Size(292, 270)
        Me.AccountsGroup.Controls.Add(Me.AccountBox)
        AddCaption(Me.AccountBox, "Display name", 6, 4)
        Place(Me.AccountBox, Me.txtDisplayName, 110, 4, 176, "displayname")
        AddCaption(Me.AccountBox, "User name", 6, 30)
        Place(Me.AccountBox, Me.txtUsername, 110, 30, 176, "username")
        AddCaption(Me.AccountBox, "Auth. user name", 6, 56)
        Place(Me.AccountBox, Me.txtAuthUsername, 110, 56, 176, "authusername")
        AddCaption(Me.AccountBox, "Password", 6, 82)
        Me.txtAuthPassword.PasswordChar = "*"c
        Place(Me.AccountBox, Me.txtAuthPassword, 110, 82, 176, "authpassword")
        AddCaption(Me.AccountBox, "Domain", 6, 108)
        Place(Me.AccountBox, Me.txtDomain, 110, 108, 176, "domain")
        AddCaption(Me.AccountBox, "Proxy", 6, 134)
        Place(Me.AccountBox, Me.txtProxy, 110, 134, 176, "proxy")
        AddCaption(Me.AccountBox, "Registrar", 6, 160)
        Place(Me.AccountBox, Me.txtRegistrar, 110, 160, 176, "registrar")
        Me.chkEnabled.Text = "Enabled"
        Place(Me.AccountBox, Me.chkEnabled, 110, 186, 80, "enabled")
        Me.chkDefault.Text = "Default"
        Place(Me.AccountBox, Me.chkDefault, 190, 186, 100, "default")
        AddCaption(Me.AccountBox, "Answer greeting", 6, 214)
        Place(Me.AccountBox, Me.txtAnswerGreeting, 110, 214, 176, "answergreeting")
        Me.btnGreeting.Text = "Record greeting..."
        Place(Me.AccountBox, Me.btnGreeting, 110, 240, 176)
        AddCaption(Me.AccountsGroup, "STUN server", 10, 382)
        Place(Me.AccountsGroup, Me.txtStun, 114, 382, 176)
        '
        'SoundGroup
        '
        Me.SoundGroup.Location = New System.Drawing.Point(316, 8)
        Me.SoundGroup.Size = New System.Drawing.Size(310, 182)
        Me.SoundGroup.Text = "Sound"
        Me.cboInputDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutputDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRingtoneDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        AddCaption(Me.SoundGroup, "Microphone", 10, 20)
        Place(Me.SoundGroup, Me.cboInputDevice, 120, 20, 180)
        AddCaption(Me.SoundGroup, "Speaker", 10, 46)
        Place(Me.SoundGroup, Me.cboOutputDevice, 120, 46, 180)
        AddCaption(Me.SoundGroup, "Ringtone device", 10, 72)
        Place(Me.SoundGroup, Me.cboRingtoneDevice, 120, 72, 180)
        AddCaption(Me.SoundGroup, "Ringtone", 10, 98)
        Place(Me.SoundGroup, Me.txtRingtoneSound, 120, 98, 180)
        AddCaption(Me.SoundGroup, "Ringtone volume", 10, 124)
        Me.nudRingtoneVolume.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Place(Me.SoundGroup, Me.nudRingtoneVolume, 120, 124, 70)
        Me.chkSilenceSuppression.Text = "Silence suppression"
        Place(Me.SoundGroup, Me.chkSilenceSuppression, 120, 150, 180)
        '
        'AnswerMachineGroup
        '
        Me.AnswerMachineGroup.Location = New System.Drawing.Point(316, 194)
        Me.AnswerMachineGroup.Size = New System.Drawing.Size(310, 150)
        Me.AnswerMachineGroup.Text = "Answer machine"
        Me.chkAnswerMachine.Text = "Answer machine on"
        Place(Me.AnswerMachineGroup, Me.chkAnswerMachine, 10, 18, 140)
        Me.chkCallScreening.Text = "Call screening"
        Place(Me.AnswerMachineGroup, Me.chkCallScreening, 160, 18, 140)
        AddCaption(Me.AnswerMachineGroup, "Seconds before answer", 10, 44)
        Me.nudSecsBeforeAnswer.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Place(Me.AnswerMachineGroup, Me.nudSecsBeforeAnswer, 200, 44, 70)
        AddCaption(Me.AnswerMachineGroup, "Maximum message seconds", 10, 70)
        Me.nudMaxMessageLength.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Place(Me.AnswerMachineGroup, Me.nudMaxMessageLength, 200, 70, 70)
        AddCaption(Me.AnswerMachineGroup, "Playback volume", 10, 96)
        Me.nudAnswerPlayVolume.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Place(Me.AnswerMachineGroup, Me.nudAnswerPlayVolume, 200, 96, 70)
        AddCaption(Me.AnswerMachineGroup, "Recording volume", 10, 122)
        Me.nudAnswerRecordVolume.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Place(Me.AnswerMachineGroup, Me.nudAnswerRecordVolume, 200, 122, 70)
        '
        'PrefixGroup
        '
        Me.PrefixGroup.Location = New System.Drawing.Point(316, 348)
        Me.PrefixGroup.Size = New System.Drawing.Size(310, 46)
        Me.PrefixGroup.Text = "Dial prefix"
        Me.chkEnablePrefix.Text = "On"
        Place(Me.PrefixGroup, Me.chkEnablePrefix, 10, 18, 46)
        AddCaption(Me.PrefixGroup, "Country", 60, 18)
        Place(Me.PrefixGroup, Me.txtCountryCode, 110, 18, 80)
        AddCaption(Me.PrefixGroup, "Area", 200, 18)
        Place(Me.PrefixGroup, Me.txtAreaCode, 240, 18, 60)
        Me.chkStartMinimized.Text = "Start minimised in the tray"
        Place(Me, Me.chkStartMinimized, 326, 398, 290)
        '
        'Buttons
        '
        Me.btnSpeedDials.Text = "Speed Dials..."
        Place(Me, Me.btnSpeedDials, 8, 430, 110)
        Me.btnPresenceAccount.Text = "Presence Account..."
        Place(Me, Me.btnPresenceAccount, 124, 430, 130)
        Me.btnP2PAddress.Text = "P2P Address..."
        Place(Me, Me.btnP2PAddress, 260, 430, 110)
        Me.btnOK.Text = "OK"
        Place(Me, Me.btnOK, 456, 430, 80)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Text = "Cancel"
        Place(Me, Me.btnCancel, 546, 430, 80)
        '
        'Form1
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 464)
        Me.Controls.Add(Me.AccountsGroup)
        Me.Controls.Add(Me.SoundGroup)
        Me.Controls.Add(Me.AnswerMachineGroup)
        Me.Controls.Add(Me.PrefixGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
