Partial Public Class addeditphonebookentry
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents chkFavourite As System.Windows.Forms.CheckBox
    Friend WithEvents txtRingtone As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseRingtoneButton As System.Windows.Forms.Button
    Friend WithEvents OpenSoundFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtJalsaRelID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.NameLabel = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkFavourite = New System.Windows.Forms.CheckBox
        Me.txtRingtone = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.BrowseRingtoneButton = New System.Windows.Forms.Button
        Me.OpenSoundFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtJalsaRelID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(84, 153)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(164, 153)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(90, 33)
        Me.txtPhoneNumber.MaxLength = 50
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(211, 20)
        Me.txtPhoneNumber.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(90, 9)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(211, 20)
        Me.txtName.TabIndex = 0
        '
        'NameLabel
        '
        Me.NameLabel.Location = New System.Drawing.Point(4, 10)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(80, 16)
        Me.NameLabel.TabIndex = 106
        Me.NameLabel.Text = "Name:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(4, 34)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 16)
        Me.Label22.TabIndex = 107
        Me.Label22.Text = "Phone Number :"
        '
        'chkFavourite
        '
        Me.chkFavourite.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFavourite.Location = New System.Drawing.Point(4, 129)
        Me.chkFavourite.Name = "chkFavourite"
        Me.chkFavourite.Size = New System.Drawing.Size(99, 15)
        Me.chkFavourite.TabIndex = 6
        Me.chkFavourite.Text = "Favourite:"
        '
        'txtRingtone
        '
        Me.txtRingtone.Location = New System.Drawing.Point(90, 105)
        Me.txtRingtone.MaxLength = 50
        Me.txtRingtone.Name = "txtRingtone"
        Me.txtRingtone.Size = New System.Drawing.Size(175, 20)
        Me.txtRingtone.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 16)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Ringtone:"
        '
        'BrowseRingtoneButton
        '
        Me.BrowseRingtoneButton.Location = New System.Drawing.Point(275, 105)
        Me.BrowseRingtoneButton.Name = "BrowseRingtoneButton"
        Me.BrowseRingtoneButton.Size = New System.Drawing.Size(29, 22)
        Me.BrowseRingtoneButton.TabIndex = 5
        Me.BrowseRingtoneButton.Text = "..."
        '
        'OpenSoundFileDialog
        '
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(90, 58)
        Me.txtMobile.MaxLength = 50
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(211, 20)
        Me.txtMobile.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 16)
        Me.Label3.TabIndex = 114
        Me.Label3.Text = "Mobile :"
        '
        'txtJalsaRelID
        '
        Me.txtJalsaRelID.Location = New System.Drawing.Point(90, 80)
        Me.txtJalsaRelID.MaxLength = 50
        Me.txtJalsaRelID.Name = "txtJalsaRelID"
        Me.txtJalsaRelID.Size = New System.Drawing.Size(211, 20)
        Me.txtJalsaRelID.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 116
        Me.Label1.Text = "JalsaRel ID:"
        '
        'addeditphonebookentry
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(307, 181)
        Me.Controls.Add(Me.txtJalsaRelID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BrowseRingtoneButton)
        Me.Controls.Add(Me.txtRingtone)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkFavourite)
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "addeditphonebookentry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Phonebook Entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
