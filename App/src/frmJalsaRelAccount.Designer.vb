<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJalsaRelAccount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJalsaRelAccount))
        Me.ProfileFrame = New System.Windows.Forms.GroupBox
        Me.btnRetrieve = New System.Windows.Forms.Button
        Me.ProfileBirthYear = New System.Windows.Forms.ComboBox
        Me.ProfileBirthMonth = New System.Windows.Forms.ComboBox
        Me.ProfileBirthDay = New System.Windows.Forms.ComboBox
        Me.ProfileAboutME = New System.Windows.Forms.TextBox
        Me.ProfileOfficePhone = New System.Windows.Forms.TextBox
        Me.ProfileMobilePhone = New System.Windows.Forms.TextBox
        Me.ProfileHomePhone = New System.Windows.Forms.TextBox
        Me.ProfileLanguage = New System.Windows.Forms.ComboBox
        Me.ProfileGender = New System.Windows.Forms.ComboBox
        Me.ProfileDisplay = New System.Windows.Forms.CheckBox
        Me.ProfileState = New System.Windows.Forms.TextBox
        Me.ProfileCountry = New System.Windows.Forms.ComboBox
        Me.ProfileCity = New System.Windows.Forms.TextBox
        Me.ProfileEmail = New System.Windows.Forms.TextBox
        Me.ProfileLastName = New System.Windows.Forms.TextBox
        Me.ProfileFirstName = New System.Windows.Forms.TextBox
        Me.JalsaRelPassword = New System.Windows.Forms.TextBox
        Me.JalsaRelID = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.AxInet1 = New AxInetCtlsObjects.AxInet
        Me.ProfileFrame.SuspendLayout()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProfileFrame
        '
        Me.ProfileFrame.BackColor = System.Drawing.SystemColors.Control
        Me.ProfileFrame.Controls.Add(Me.AxInet1)
        Me.ProfileFrame.Controls.Add(Me.btnRetrieve)
        Me.ProfileFrame.Controls.Add(Me.ProfileBirthYear)
        Me.ProfileFrame.Controls.Add(Me.ProfileBirthMonth)
        Me.ProfileFrame.Controls.Add(Me.ProfileBirthDay)
        Me.ProfileFrame.Controls.Add(Me.ProfileAboutME)
        Me.ProfileFrame.Controls.Add(Me.ProfileOfficePhone)
        Me.ProfileFrame.Controls.Add(Me.ProfileMobilePhone)
        Me.ProfileFrame.Controls.Add(Me.ProfileHomePhone)
        Me.ProfileFrame.Controls.Add(Me.ProfileLanguage)
        Me.ProfileFrame.Controls.Add(Me.ProfileGender)
        Me.ProfileFrame.Controls.Add(Me.ProfileDisplay)
        Me.ProfileFrame.Controls.Add(Me.ProfileState)
        Me.ProfileFrame.Controls.Add(Me.ProfileCountry)
        Me.ProfileFrame.Controls.Add(Me.ProfileCity)
        Me.ProfileFrame.Controls.Add(Me.ProfileEmail)
        Me.ProfileFrame.Controls.Add(Me.ProfileLastName)
        Me.ProfileFrame.Controls.Add(Me.ProfileFirstName)
        Me.ProfileFrame.Controls.Add(Me.JalsaRelPassword)
        Me.ProfileFrame.Controls.Add(Me.JalsaRelID)
        Me.ProfileFrame.Controls.Add(Me.Label25)
        Me.ProfileFrame.Controls.Add(Me.Label24)
        Me.ProfileFrame.Controls.Add(Me.Label23)
        Me.ProfileFrame.Controls.Add(Me.Label22)
        Me.ProfileFrame.Controls.Add(Me.Label21)
        Me.ProfileFrame.Controls.Add(Me.Label20)
        Me.ProfileFrame.Controls.Add(Me.Label19)
        Me.ProfileFrame.Controls.Add(Me.Label18)
        Me.ProfileFrame.Controls.Add(Me.Label14)
        Me.ProfileFrame.Controls.Add(Me.Label11)
        Me.ProfileFrame.Controls.Add(Me.Label10)
        Me.ProfileFrame.Controls.Add(Me.Label9)
        Me.ProfileFrame.Controls.Add(Me.Label8)
        Me.ProfileFrame.Controls.Add(Me.Label7)
        Me.ProfileFrame.Controls.Add(Me.Label6)
        Me.ProfileFrame.Controls.Add(Me.Label5)
        Me.ProfileFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileFrame.Location = New System.Drawing.Point(8, 8)
        Me.ProfileFrame.Name = "ProfileFrame"
        Me.ProfileFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileFrame.Size = New System.Drawing.Size(338, 404)
        Me.ProfileFrame.TabIndex = 10
        Me.ProfileFrame.TabStop = False
        Me.ProfileFrame.Text = "Please enter a JalsaRel ID and password of your choice"
        '
        'btnRetrieve
        '
        Me.btnRetrieve.Location = New System.Drawing.Point(221, 37)
        Me.btnRetrieve.Name = "btnRetrieve"
        Me.btnRetrieve.Size = New System.Drawing.Size(109, 23)
        Me.btnRetrieve.TabIndex = 2
        Me.btnRetrieve.Text = "&Retrieve Password"
        '
        'ProfileBirthYear
        '
        Me.ProfileBirthYear.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileBirthYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileBirthYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileBirthYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileBirthYear.Location = New System.Drawing.Point(266, 181)
        Me.ProfileBirthYear.Name = "ProfileBirthYear"
        Me.ProfileBirthYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileBirthYear.Size = New System.Drawing.Size(63, 22)
        Me.ProfileBirthYear.TabIndex = 8
        Me.ProfileBirthYear.Text = "Combo1"
        '
        'ProfileBirthMonth
        '
        Me.ProfileBirthMonth.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileBirthMonth.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileBirthMonth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileBirthMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileBirthMonth.Location = New System.Drawing.Point(147, 181)
        Me.ProfileBirthMonth.Name = "ProfileBirthMonth"
        Me.ProfileBirthMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileBirthMonth.Size = New System.Drawing.Size(118, 22)
        Me.ProfileBirthMonth.TabIndex = 7
        Me.ProfileBirthMonth.Text = "Combo1"
        '
        'ProfileBirthDay
        '
        Me.ProfileBirthDay.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileBirthDay.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileBirthDay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileBirthDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileBirthDay.Location = New System.Drawing.Point(103, 181)
        Me.ProfileBirthDay.Name = "ProfileBirthDay"
        Me.ProfileBirthDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileBirthDay.Size = New System.Drawing.Size(44, 22)
        Me.ProfileBirthDay.TabIndex = 6
        Me.ProfileBirthDay.Text = "Combo1"
        '
        'ProfileAboutME
        '
        Me.ProfileAboutME.AcceptsReturn = True
        Me.ProfileAboutME.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileAboutME.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileAboutME.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileAboutME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileAboutME.Location = New System.Drawing.Point(103, 347)
        Me.ProfileAboutME.MaxLength = 250
        Me.ProfileAboutME.Multiline = True
        Me.ProfileAboutME.Name = "ProfileAboutME"
        Me.ProfileAboutME.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileAboutME.Size = New System.Drawing.Size(226, 32)
        Me.ProfileAboutME.TabIndex = 16
        Me.ProfileAboutME.Text = "Text1"
        '
        'ProfileOfficePhone
        '
        Me.ProfileOfficePhone.AcceptsReturn = True
        Me.ProfileOfficePhone.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileOfficePhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileOfficePhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileOfficePhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileOfficePhone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileOfficePhone.Location = New System.Drawing.Point(103, 327)
        Me.ProfileOfficePhone.MaxLength = 40
        Me.ProfileOfficePhone.Name = "ProfileOfficePhone"
        Me.ProfileOfficePhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileOfficePhone.Size = New System.Drawing.Size(226, 20)
        Me.ProfileOfficePhone.TabIndex = 15
        '
        'ProfileMobilePhone
        '
        Me.ProfileMobilePhone.AcceptsReturn = True
        Me.ProfileMobilePhone.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileMobilePhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileMobilePhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileMobilePhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileMobilePhone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileMobilePhone.Location = New System.Drawing.Point(103, 287)
        Me.ProfileMobilePhone.MaxLength = 40
        Me.ProfileMobilePhone.Name = "ProfileMobilePhone"
        Me.ProfileMobilePhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileMobilePhone.Size = New System.Drawing.Size(226, 20)
        Me.ProfileMobilePhone.TabIndex = 13
        '
        'ProfileHomePhone
        '
        Me.ProfileHomePhone.AcceptsReturn = True
        Me.ProfileHomePhone.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileHomePhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileHomePhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileHomePhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileHomePhone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileHomePhone.Location = New System.Drawing.Point(103, 307)
        Me.ProfileHomePhone.MaxLength = 40
        Me.ProfileHomePhone.Name = "ProfileHomePhone"
        Me.ProfileHomePhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileHomePhone.Size = New System.Drawing.Size(226, 20)
        Me.ProfileHomePhone.TabIndex = 14
        '
        'ProfileLanguage
        '
        Me.ProfileLanguage.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileLanguage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLanguage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileLanguage.Location = New System.Drawing.Point(103, 265)
        Me.ProfileLanguage.Name = "ProfileLanguage"
        Me.ProfileLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileLanguage.Size = New System.Drawing.Size(226, 22)
        Me.ProfileLanguage.TabIndex = 12
        Me.ProfileLanguage.Text = "Combo1"
        '
        'ProfileGender
        '
        Me.ProfileGender.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileGender.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileGender.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileGender.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileGender.Location = New System.Drawing.Point(103, 159)
        Me.ProfileGender.Name = "ProfileGender"
        Me.ProfileGender.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileGender.Size = New System.Drawing.Size(226, 22)
        Me.ProfileGender.TabIndex = 5
        Me.ProfileGender.Text = "Combo1"
        '
        'ProfileDisplay
        '
        Me.ProfileDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.ProfileDisplay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProfileDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileDisplay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProfileDisplay.Location = New System.Drawing.Point(6, 381)
        Me.ProfileDisplay.Name = "ProfileDisplay"
        Me.ProfileDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileDisplay.Size = New System.Drawing.Size(109, 15)
        Me.ProfileDisplay.TabIndex = 17
        Me.ProfileDisplay.Text = "Display Online"
        Me.ProfileDisplay.UseVisualStyleBackColor = False
        '
        'ProfileState
        '
        Me.ProfileState.AcceptsReturn = True
        Me.ProfileState.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileState.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileState.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileState.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileState.Location = New System.Drawing.Point(103, 223)
        Me.ProfileState.MaxLength = 40
        Me.ProfileState.Name = "ProfileState"
        Me.ProfileState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileState.Size = New System.Drawing.Size(226, 20)
        Me.ProfileState.TabIndex = 10
        '
        'ProfileCountry
        '
        Me.ProfileCountry.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProfileCountry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileCountry.Location = New System.Drawing.Point(103, 243)
        Me.ProfileCountry.Name = "ProfileCountry"
        Me.ProfileCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileCountry.Size = New System.Drawing.Size(226, 22)
        Me.ProfileCountry.TabIndex = 11
        Me.ProfileCountry.Text = "Combo1"
        '
        'ProfileCity
        '
        Me.ProfileCity.AcceptsReturn = True
        Me.ProfileCity.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileCity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileCity.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileCity.Location = New System.Drawing.Point(103, 203)
        Me.ProfileCity.MaxLength = 40
        Me.ProfileCity.Name = "ProfileCity"
        Me.ProfileCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileCity.Size = New System.Drawing.Size(226, 20)
        Me.ProfileCity.TabIndex = 9
        '
        'ProfileEmail
        '
        Me.ProfileEmail.AcceptsReturn = True
        Me.ProfileEmail.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileEmail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileEmail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ProfileEmail.Location = New System.Drawing.Point(103, 62)
        Me.ProfileEmail.MaxLength = 40
        Me.ProfileEmail.Name = "ProfileEmail"
        Me.ProfileEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileEmail.Size = New System.Drawing.Size(227, 20)
        Me.ProfileEmail.TabIndex = 2
        '
        'ProfileLastName
        '
        Me.ProfileLastName.AcceptsReturn = True
        Me.ProfileLastName.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileLastName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileLastName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLastName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileLastName.Location = New System.Drawing.Point(198, 139)
        Me.ProfileLastName.MaxLength = 25
        Me.ProfileLastName.Name = "ProfileLastName"
        Me.ProfileLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileLastName.Size = New System.Drawing.Size(130, 20)
        Me.ProfileLastName.TabIndex = 4
        '
        'ProfileFirstName
        '
        Me.ProfileFirstName.AcceptsReturn = True
        Me.ProfileFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.ProfileFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProfileFirstName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileFirstName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProfileFirstName.Location = New System.Drawing.Point(103, 139)
        Me.ProfileFirstName.MaxLength = 25
        Me.ProfileFirstName.Name = "ProfileFirstName"
        Me.ProfileFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProfileFirstName.Size = New System.Drawing.Size(92, 20)
        Me.ProfileFirstName.TabIndex = 3
        '
        'JalsaRelPassword
        '
        Me.JalsaRelPassword.AcceptsReturn = True
        Me.JalsaRelPassword.BackColor = System.Drawing.SystemColors.Window
        Me.JalsaRelPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JalsaRelPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JalsaRelPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JalsaRelPassword.Location = New System.Drawing.Point(103, 39)
        Me.JalsaRelPassword.MaxLength = 20
        Me.JalsaRelPassword.Name = "JalsaRelPassword"
        Me.JalsaRelPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.JalsaRelPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.JalsaRelPassword.Size = New System.Drawing.Size(112, 20)
        Me.JalsaRelPassword.TabIndex = 1
        '
        'JalsaRelID
        '
        Me.JalsaRelID.AcceptsReturn = True
        Me.JalsaRelID.BackColor = System.Drawing.SystemColors.Window
        Me.JalsaRelID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JalsaRelID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JalsaRelID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JalsaRelID.Location = New System.Drawing.Point(103, 16)
        Me.JalsaRelID.MaxLength = 20
        Me.JalsaRelID.Name = "JalsaRelID"
        Me.JalsaRelID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.JalsaRelID.Size = New System.Drawing.Size(227, 20)
        Me.JalsaRelID.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(10, 351)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(86, 28)
        Me.Label25.TabIndex = 81
        Me.Label25.Text = "Something About Me"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(7, 326)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(98, 17)
        Me.Label24.TabIndex = 80
        Me.Label24.Text = "Office Telephone:"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(9, 288)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(96, 17)
        Me.Label23.TabIndex = 78
        Me.Label23.Text = "Mobile Telephone:"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(7, 306)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(98, 17)
        Me.Label22.TabIndex = 77
        Me.Label22.Text = "Home Telephone:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 266)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(73, 17)
        Me.Label21.TabIndex = 74
        Me.Label21.Text = "Language :"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(5, 107)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(329, 29)
        Me.Label20.TabIndex = 72
        Me.Label20.Text = "All of the fields below are optional. But the more information you provide, the e" & _
            "asier it will be for your friends to find you."
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(103, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(229, 28)
        Me.Label19.TabIndex = 71
        Me.Label19.Text = "Your Email Address always will be kept private"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(9, 181)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(73, 17)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "Birth Date :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(9, 162)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(73, 17)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Gender :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 221)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(90, 17)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Province / State"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Country :"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(10, 203)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(73, 17)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "City:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(73, 17)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Email :"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(9, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(50, 19)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Name:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(73, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Password:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(89, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "JalsaRel ID:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(102, 418)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(182, 418)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "&Cancel"
        '
        'AxInet1
        '
        Me.AxInet1.Enabled = True
        Me.AxInet1.Location = New System.Drawing.Point(300, 95)
        Me.AxInet1.Name = "AxInet1"
        Me.AxInet1.OcxState = CType(resources.GetObject("AxInet1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet1.Size = New System.Drawing.Size(38, 38)
        Me.AxInet1.TabIndex = 82
        '
        'frmJalsaRelAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(352, 453)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ProfileFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmJalsaRelAccount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "JalsaRel ID Setup"
        Me.ProfileFrame.ResumeLayout(False)
        Me.ProfileFrame.PerformLayout()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ProfileFrame As System.Windows.Forms.GroupBox
    Public WithEvents ProfileBirthYear As System.Windows.Forms.ComboBox
    Public WithEvents ProfileBirthMonth As System.Windows.Forms.ComboBox
    Public WithEvents ProfileBirthDay As System.Windows.Forms.ComboBox
    Public WithEvents ProfileAboutME As System.Windows.Forms.TextBox
    Public WithEvents ProfileOfficePhone As System.Windows.Forms.TextBox
    Public WithEvents ProfileMobilePhone As System.Windows.Forms.TextBox
    Public WithEvents ProfileHomePhone As System.Windows.Forms.TextBox
    Public WithEvents ProfileLanguage As System.Windows.Forms.ComboBox
    Public WithEvents ProfileGender As System.Windows.Forms.ComboBox
    Public WithEvents ProfileDisplay As System.Windows.Forms.CheckBox
    Public WithEvents ProfileState As System.Windows.Forms.TextBox
    Public WithEvents ProfileCountry As System.Windows.Forms.ComboBox
    Public WithEvents ProfileCity As System.Windows.Forms.TextBox
    Public WithEvents ProfileEmail As System.Windows.Forms.TextBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents JalsaRelID As System.Windows.Forms.TextBox
    Public WithEvents JalsaRelPassword As System.Windows.Forms.TextBox
    Public WithEvents ProfileLastName As System.Windows.Forms.TextBox
    Public WithEvents ProfileFirstName As System.Windows.Forms.TextBox
    Friend WithEvents btnRetrieve As System.Windows.Forms.Button
    Friend WithEvents AxInet1 As AxInetCtlsObjects.AxInet
End Class
