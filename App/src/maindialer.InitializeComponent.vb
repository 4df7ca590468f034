Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System
Imports System.net.sockets
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(maindialer))
        Me.DialerImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Btn1 = New System.Windows.Forms.PictureBox
        Me.Btn2 = New System.Windows.Forms.PictureBox
        Me.Btn3 = New System.Windows.Forms.PictureBox
        Me.Btn6 = New System.Windows.Forms.PictureBox
        Me.Btn5 = New System.Windows.Forms.PictureBox
        Me.Btn4 = New System.Windows.Forms.PictureBox
        Me.Btn9 = New System.Windows.Forms.PictureBox
        Me.Btn8 = New System.Windows.Forms.PictureBox
        Me.Btn7 = New System.Windows.Forms.PictureBox
        Me.BtnHash = New System.Windows.Forms.PictureBox
        Me.Btn0 = New System.Windows.Forms.PictureBox
        Me.BtnStar = New System.Windows.Forms.PictureBox
        Me.NumberToDial = New System.Windows.Forms.TextBox
        Me.SpeedMenuDialImages = New System.Windows.Forms.ImageList(Me.components)
        Me.functionImages = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDial = New System.Windows.Forms.Label
        Me.ControlBoxImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ExitButton = New System.Windows.Forms.PictureBox
        Me.MaxButton = New System.Windows.Forms.PictureBox
        Me.MinButton = New System.Windows.Forms.PictureBox
        Me.btnSetup = New System.Windows.Forms.Label
        Me.RubberImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnClear = New System.Windows.Forms.Label
        Me.SpeedDialImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SpeedDial5 = New System.Windows.Forms.Label
        Me.SpeedDial6 = New System.Windows.Forms.Label
        Me.SpeedDial4 = New System.Windows.Forms.Label
        Me.SpeedDial2 = New System.Windows.Forms.Label
        Me.SpeedDial3 = New System.Windows.Forms.Label
        Me.SpeedDial1 = New System.Windows.Forms.Label
        Me.SpeedLabel1 = New System.Windows.Forms.Label
        Me.SpeedLabel3 = New System.Windows.Forms.Label
        Me.SpeedLabel4 = New System.Windows.Forms.Label
        Me.SpeedLabel5 = New System.Windows.Forms.Label
        Me.SpeedLabel6 = New System.Windows.Forms.Label
        Me.btnHangup = New System.Windows.Forms.Label
        Me.MicSlider = New System.Windows.Forms.TrackBar
        Me.VolumeSlider = New System.Windows.Forms.TrackBar
        Me.RegisterBox = New System.Windows.Forms.Label
        Me.StatusBox = New System.Windows.Forms.Label
        Me.labelhelp = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnMessages = New System.Windows.Forms.Label
        Me.MsgFlashTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PhonebookTabs = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.PhonebookPanel = New System.Windows.Forms.Panel
        Me.RemoveStatusButton = New System.Windows.Forms.Button
        Me.AddStatusButton = New System.Windows.Forms.Button
        Me.StatusDisplay = New System.Windows.Forms.ComboBox
        Me.LoggedInLabel = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnAddPhoneEntry = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnEditPhoneEntry = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnDeletePhoneEntry = New System.Windows.Forms.Label
        Me.PhoneBookExitButton = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PhoneListBox = New System.Windows.Forms.TreeView
        Me.LogList = New System.Windows.Forms.ListView
        Me.ColumnCallerID = New System.Windows.Forms.ColumnHeader
        Me.ColumnFrom = New System.Windows.Forms.ColumnHeader
        Me.ColumnTo = New System.Windows.Forms.ColumnHeader
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.InetRelation = New AxInetCtlsObjects.AxInet
        Me.InetMessages = New AxInetCtlsObjects.AxInet
        Me.AxInet1 = New AxInetCtlsObjects.AxInet
        Me.OemLogo = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.LineButton6 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.LineButton5 = New System.Windows.Forms.Label
        Me.btnConf = New System.Windows.Forms.Label
        Me.smallHold = New System.Windows.Forms.ImageList(Me.components)
        Me.btnXfer = New System.Windows.Forms.Label
        Me.LineButton4 = New System.Windows.Forms.Label
        Me.LineButton3 = New System.Windows.Forms.Label
        Me.LineButton2 = New System.Windows.Forms.Label
        Me.LineButton1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnRecord = New System.Windows.Forms.Label
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ProductLabel = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnLog = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnMute = New System.Windows.Forms.Label
        Me.btnRedial = New System.Windows.Forms.Label
        Me.btnPhoneBook = New System.Windows.Forms.Label
        Me.SpeedLabel2 = New System.Windows.Forms.Label
        Me.IncomingLabel1 = New System.Windows.Forms.Label
        Me.IncomingLabel2 = New System.Windows.Forms.Label
        Me.IncomingLabel3 = New System.Windows.Forms.Label
        Me.IncomingLabel4 = New System.Windows.Forms.Label
        Me.IncomingLabel5 = New System.Windows.Forms.Label
        Me.IncomingLabel6 = New System.Windows.Forms.Label
        Me.ClearStatusBoxTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusIconMenu = New System.Windows.Forms.ContextMenu
        Me.MenuShowDialer = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.RegisterTimer = New System.Timers.Timer
        Me.StartTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ClearTimer = New System.Windows.Forms.Timer(Me.components)
        Me.InterDialDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FlashTimer = New System.Windows.Forms.Timer(Me.components)
        Me.inFlashTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.inFlashTimer3 = New System.Windows.Forms.Timer(Me.components)
        Me.InFlashTimer4 = New System.Windows.Forms.Timer(Me.components)
        Me.inFlashTimer1 = New System.Windows.Forms.Timer(Me.components)
        Me.inFlashTimer5 = New System.Windows.Forms.Timer(Me.components)
        Me.inFlashTimer6 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer1 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer3 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer4 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer5 = New System.Windows.Forms.Timer(Me.components)
        Me.AnswerMachineTimer6 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer3 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer4 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer5 = New System.Windows.Forms.Timer(Me.components)
        Me.LeaveMessageTimer6 = New System.Windows.Forms.Timer(Me.components)
        Me.directoryTimer = New System.Timers.Timer
        Me.InterRegisterTimer = New System.Timers.Timer
        Me.RegisterTimeOutTimer = New System.Timers.Timer
        Me.BootProgramTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DelayedStopCall = New System.Windows.Forms.Timer(Me.components)
        Me.imageVistaClose = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageVistaRest = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.PhoneBookDataView = New System.Data.DataView
        Me.PhonebookDataSet = New Phonebook
        CType(Me.Btn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnHash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnStar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MicSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VolumeSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PhonebookTabs.SuspendLayout()
        Me.PhonebookPanel.SuspendLayout()
        CType(Me.PhoneBookExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetRelation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OemLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegisterTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.directoryTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InterRegisterTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegisterTimeOutTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PhoneBookDataView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PhonebookDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DialerImages
        '
        Me.DialerImages.ImageStream = CType(resources.GetObject("DialerImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.DialerImages.TransparentColor = System.Drawing.Color.Transparent
        Me.DialerImages.Images.SetKeyName(0, "")
        Me.DialerImages.Images.SetKeyName(1, "")
        Me.DialerImages.Images.SetKeyName(2, "")
        Me.DialerImages.Images.SetKeyName(3, "")
        Me.DialerImages.Images.SetKeyName(4, "")
        Me.DialerImages.Images.SetKeyName(5, "")
        Me.DialerImages.Images.SetKeyName(6, "")
        Me.DialerImages.Images.SetKeyName(7, "")
        Me.DialerImages.Images.SetKeyName(8, "")
        Me.DialerImages.Images.SetKeyName(9, "")
        Me.DialerImages.Images.SetKeyName(10, "")
        Me.DialerImages.Images.SetKeyName(11, "")
        Me.DialerImages.Images.SetKeyName(12, "")
        Me.DialerImages.Images.SetKeyName(13, "")
        Me.DialerImages.Images.SetKeyName(14, "")
        Me.DialerImages.Images.SetKeyName(15, "")
        Me.DialerImages.Images.SetKeyName(16, "")
        Me.DialerImages.Images.SetKeyName(17, "")
        Me.DialerImages.Images.SetKeyName(18, "")
        Me.DialerImages.Images.SetKeyName(19, "")
        Me.DialerImages.Images.SetKeyName(20, "")
        Me.DialerImages.Images.SetKeyName(21, "")
        Me.DialerImages.Images.SetKeyName(22, "")
        Me.DialerImages.Images.SetKeyName(23, "")
        '
        'Btn1
        '
        Me.Btn1.Image = CType(resources.GetObject("Btn1.Image"), System.Drawing.Image)
        Me.Btn1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn1.Location = New System.Drawing.Point(30, 129)
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(37, 38)
        Me.Btn1.TabIndex = 0
        Me.Btn1.TabStop = False
        Me.Btn1.Tag = "1"
        '
        'Btn2
        '
        Me.Btn2.Image = CType(resources.GetObject("Btn2.Image"), System.Drawing.Image)
        Me.Btn2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn2.Location = New System.Drawing.Point(68, 129)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(37, 38)
        Me.Btn2.TabIndex = 1
        Me.Btn2.TabStop = False
        Me.Btn2.Tag = "2"
        '
        'Btn3
        '
        Me.Btn3.Image = CType(resources.GetObject("Btn3.Image"), System.Drawing.Image)
        Me.Btn3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn3.Location = New System.Drawing.Point(106, 129)
        Me.Btn3.Name = "Btn3"
        Me.Btn3.Size = New System.Drawing.Size(37, 38)
        Me.Btn3.TabIndex = 2
        Me.Btn3.TabStop = False
        Me.Btn3.Tag = "3"
        '
        'Btn6
        '
        Me.Btn6.Image = CType(resources.GetObject("Btn6.Image"), System.Drawing.Image)
        Me.Btn6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn6.Location = New System.Drawing.Point(106, 168)
        Me.Btn6.Name = "Btn6"
        Me.Btn6.Size = New System.Drawing.Size(37, 38)
        Me.Btn6.TabIndex = 5
        Me.Btn6.TabStop = False
        Me.Btn6.Tag = "6"
        '
        'Btn5
        '
        Me.Btn5.Image = CType(resources.GetObject("Btn5.Image"), System.Drawing.Image)
        Me.Btn5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn5.Location = New System.Drawing.Point(68, 168)
        Me.Btn5.Name = "Btn5"
        Me.Btn5.Size = New System.Drawing.Size(37, 38)
        Me.Btn5.TabIndex = 4
        Me.Btn5.TabStop = False
        Me.Btn5.Tag = "5"
        '
        'Btn4
        '
        Me.Btn4.Image = CType(resources.GetObject("Btn4.Image"), System.Drawing.Image)
        Me.Btn4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn4.Location = New System.Drawing.Point(30, 168)
        Me.Btn4.Name = "Btn4"
        Me.Btn4.Size = New System.Drawing.Size(37, 38)
        Me.Btn4.TabIndex = 3
        Me.Btn4.TabStop = False
        Me.Btn4.Tag = "4"
        '
        'Btn9
        '
        Me.Btn9.Image = CType(resources.GetObject("Btn9.Image"), System.Drawing.Image)
        Me.Btn9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn9.Location = New System.Drawing.Point(106, 207)
        Me.Btn9.Name = "Btn9"
        Me.Btn9.Size = New System.Drawing.Size(37, 38)
        Me.Btn9.TabIndex = 8
        Me.Btn9.TabStop = False
        Me.Btn9.Tag = "9"
        '
        'Btn8
        '
        Me.Btn8.Image = CType(resources.GetObject("Btn8.Image"), System.Drawing.Image)
        Me.Btn8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn8.Location = New System.Drawing.Point(68, 207)
        Me.Btn8.Name = "Btn8"
        Me.Btn8.Size = New System.Drawing.Size(37, 38)
        Me.Btn8.TabIndex = 7
        Me.Btn8.TabStop = False
        Me.Btn8.Tag = "8"
        '
        'Btn7
        '
        Me.Btn7.Image = CType(resources.GetObject("Btn7.Image"), System.Drawing.Image)
        Me.Btn7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn7.Location = New System.Drawing.Point(30, 207)
        Me.Btn7.Name = "Btn7"
        Me.Btn7.Size = New System.Drawing.Size(37, 38)
        Me.Btn7.TabIndex = 6
        Me.Btn7.TabStop = False
        Me.Btn7.Tag = "7"
        '
        'BtnHash
        '
        Me.BtnHash.Image = CType(resources.GetObject("BtnHash.Image"), System.Drawing.Image)
        Me.BtnHash.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnHash.Location = New System.Drawing.Point(107, 246)
        Me.BtnHash.Name = "BtnHash"
        Me.BtnHash.Size = New System.Drawing.Size(37, 38)
        Me.BtnHash.TabIndex = 11
        Me.BtnHash.TabStop = False
        Me.BtnHash.Tag = "#"
        '
        'Btn0
        '
        Me.Btn0.Image = CType(resources.GetObject("Btn0.Image"), System.Drawing.Image)
        Me.Btn0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn0.Location = New System.Drawing.Point(69, 246)
        Me.Btn0.Name = "Btn0"
        Me.Btn0.Size = New System.Drawing.Size(37, 38)
        Me.Btn0.TabIndex = 10
        Me.Btn0.TabStop = False
        Me.Btn0.Tag = "0"
        '
        'BtnStar
        '
        Me.BtnStar.Image = CType(resources.GetObject("BtnStar.Image"), System.Drawing.Image)
        Me.BtnStar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnStar.Location = New System.Drawing.Point(31, 246)
        Me.BtnStar.Name = "BtnStar"
        Me.BtnStar.Size = New System.Drawing.Size(37, 38)
        Me.BtnStar.TabIndex = 9
        Me.BtnStar.TabStop = False
        Me.BtnStar.Tag = "*"
        '
        'NumberToDial
        '
        Me.NumberToDial.BackColor = System.Drawing.Color.White
        Me.NumberToDial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumberToDial.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.NumberToDial.ForeColor = System.Drawing.Color.Blue
        Me.NumberToDial.Location = New System.Drawing.Point(46, 96)
        Me.NumberToDial.MaxLength = 50
        Me.NumberToDial.Name = "NumberToDial"
        Me.NumberToDial.Size = New System.Drawing.Size(184, 20)
        Me.NumberToDial.TabIndex = 1
        Me.NumberToDial.Text = "NumberToDial"
        '
        'SpeedMenuDialImages
        '
        Me.SpeedMenuDialImages.ImageStream = CType(resources.GetObject("SpeedMenuDialImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SpeedMenuDialImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SpeedMenuDialImages.Images.SetKeyName(0, "")
        Me.SpeedMenuDialImages.Images.SetKeyName(1, "")
        '
        'functionImages
        '
        Me.functionImages.ImageStream = CType(resources.GetObject("functionImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.functionImages.TransparentColor = System.Drawing.Color.Transparent
        Me.functionImages.Images.SetKeyName(0, "")
        Me.functionImages.Images.SetKeyName(1, "")
        Me.functionImages.Images.SetKeyName(2, "")
        Me.functionImages.Images.SetKeyName(3, "")
        '
        'btnDial
        '
        Me.btnDial.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnDial.ForeColor = System.Drawing.Color.Green
        Me.btnDial.ImageIndex = 1
        Me.btnDial.ImageList = Me.functionImages
        Me.btnDial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDial.Location = New System.Drawing.Point(152, 191)
        Me.btnDial.Name = "btnDial"
        Me.btnDial.Size = New System.Drawing.Size(87, 24)
        Me.btnDial.TabIndex = 16
        Me.btnDial.Text = "Dial"
        Me.btnDial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ControlBoxImages
        '
        Me.ControlBoxImages.ImageStream = CType(resources.GetObject("ControlBoxImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ControlBoxImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ControlBoxImages.Images.SetKeyName(0, "")
        Me.ControlBoxImages.Images.SetKeyName(1, "")
        Me.ControlBoxImages.Images.SetKeyName(2, "")
        Me.ControlBoxImages.Images.SetKeyName(3, "")
        Me.ControlBoxImages.Images.SetKeyName(4, "")
        Me.ControlBoxImages.Images.SetKeyName(5, "")
        Me.ControlBoxImages.Images.SetKeyName(6, "")
        '
        'ExitButton
        '
        Me.ExitButton.AccessibleDescription = ""
        Me.ExitButton.Image = CType(resources.GetObject("ExitButton.Image"), System.Drawing.Image)
        Me.ExitButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExitButton.Location = New System.Drawing.Point(367, 2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(43, 18)
        Me.ExitButton.TabIndex = 19
        Me.ExitButton.TabStop = False
        Me.ExitButton.Tag = "1"
        '
        'MaxButton
        '
        Me.MaxButton.Image = CType(resources.GetObject("MaxButton.Image"), System.Drawing.Image)
        Me.MaxButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MaxButton.Location = New System.Drawing.Point(341, 2)
        Me.MaxButton.Name = "MaxButton"
        Me.MaxButton.Size = New System.Drawing.Size(26, 18)
        Me.MaxButton.TabIndex = 20
        Me.MaxButton.TabStop = False
        Me.MaxButton.Tag = "1"
        '
        'MinButton
        '
        Me.MinButton.Image = CType(resources.GetObject("MinButton.Image"), System.Drawing.Image)
        Me.MinButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MinButton.Location = New System.Drawing.Point(315, 2)
        Me.MinButton.Name = "MinButton"
        Me.MinButton.Size = New System.Drawing.Size(26, 18)
        Me.MinButton.TabIndex = 21
        Me.MinButton.TabStop = False
        Me.MinButton.Tag = "1"
        '
        'btnSetup
        '
        Me.btnSetup.BackColor = System.Drawing.Color.Transparent
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetup.ImageIndex = 1
        Me.btnSetup.ImageList = Me.RubberImages
        Me.btnSetup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSetup.Location = New System.Drawing.Point(227, 369)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(70, 18)
        Me.btnSetup.TabIndex = 24
        '
        'RubberImages
        '
        Me.RubberImages.ImageStream = CType(resources.GetObject("RubberImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.RubberImages.TransparentColor = System.Drawing.Color.Teal
        Me.RubberImages.Images.SetKeyName(0, "")
        Me.RubberImages.Images.SetKeyName(1, "")
        Me.RubberImages.Images.SetKeyName(2, "")
        Me.RubberImages.Images.SetKeyName(3, "")
        Me.RubberImages.Images.SetKeyName(4, "")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(232, 393)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Setup"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BtnClear
        '
        Me.BtnClear.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.BtnClear.ImageIndex = 1
        Me.BtnClear.ImageList = Me.functionImages
        Me.BtnClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnClear.Location = New System.Drawing.Point(153, 128)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(87, 24)
        Me.BtnClear.TabIndex = 26
        Me.BtnClear.Text = "Clear"
        Me.BtnClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SpeedDialImages
        '
        Me.SpeedDialImages.ImageStream = CType(resources.GetObject("SpeedDialImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SpeedDialImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SpeedDialImages.Images.SetKeyName(0, "")
        Me.SpeedDialImages.Images.SetKeyName(1, "")
        Me.SpeedDialImages.Images.SetKeyName(2, "")
        Me.SpeedDialImages.Images.SetKeyName(3, "")
        Me.SpeedDialImages.Images.SetKeyName(4, "")
        Me.SpeedDialImages.Images.SetKeyName(5, "")
        Me.SpeedDialImages.Images.SetKeyName(6, "")
        Me.SpeedDialImages.Images.SetKeyName(7, "")
        Me.SpeedDialImages.Images.SetKeyName(8, "")
        Me.SpeedDialImages.Images.SetKeyName(9, "")
        '
        'SpeedDial5
        '
        Me.SpeedDial5.ImageIndex = 1
        Me.SpeedDial5.ImageList = Me.SpeedDialImages
        Me.SpeedDial5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial5.Location = New System.Drawing.Point(248, 101)
        Me.SpeedDial5.Name = "SpeedDial5"
        Me.SpeedDial5.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial5.TabIndex = 32
        '
        'SpeedDial6
        '
        Me.SpeedDial6.ImageIndex = 1
        Me.SpeedDial6.ImageList = Me.SpeedDialImages
        Me.SpeedDial6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial6.Location = New System.Drawing.Point(328, 101)
        Me.SpeedDial6.Name = "SpeedDial6"
        Me.SpeedDial6.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial6.TabIndex = 31
        '
        'SpeedDial4
        '
        Me.SpeedDial4.ImageIndex = 1
        Me.SpeedDial4.ImageList = Me.SpeedDialImages
        Me.SpeedDial4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial4.Location = New System.Drawing.Point(328, 77)
        Me.SpeedDial4.Name = "SpeedDial4"
        Me.SpeedDial4.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial4.TabIndex = 31
        '
        'SpeedDial2
        '
        Me.SpeedDial2.ImageIndex = 1
        Me.SpeedDial2.ImageList = Me.SpeedDialImages
        Me.SpeedDial2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial2.Location = New System.Drawing.Point(328, 53)
        Me.SpeedDial2.Name = "SpeedDial2"
        Me.SpeedDial2.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial2.TabIndex = 29
        '
        'SpeedDial3
        '
        Me.SpeedDial3.ImageIndex = 1
        Me.SpeedDial3.ImageList = Me.SpeedDialImages
        Me.SpeedDial3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial3.Location = New System.Drawing.Point(248, 77)
        Me.SpeedDial3.Name = "SpeedDial3"
        Me.SpeedDial3.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial3.TabIndex = 30
        '
        'SpeedDial1
        '
        Me.SpeedDial1.ImageIndex = 1
        Me.SpeedDial1.ImageList = Me.SpeedDialImages
        Me.SpeedDial1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedDial1.Location = New System.Drawing.Point(248, 53)
        Me.SpeedDial1.Name = "SpeedDial1"
        Me.SpeedDial1.Size = New System.Drawing.Size(25, 21)
        Me.SpeedDial1.TabIndex = 28
        '
        'SpeedLabel1
        '
        Me.SpeedLabel1.BackColor = System.Drawing.Color.White
        Me.SpeedLabel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel1.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel1.Location = New System.Drawing.Point(272, 53)
        Me.SpeedLabel1.Name = "SpeedLabel1"
        Me.SpeedLabel1.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel1.TabIndex = 33
        '
        'SpeedLabel3
        '
        Me.SpeedLabel3.BackColor = System.Drawing.Color.White
        Me.SpeedLabel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel3.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel3.Location = New System.Drawing.Point(272, 77)
        Me.SpeedLabel3.Name = "SpeedLabel3"
        Me.SpeedLabel3.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel3.TabIndex = 35
        '
        'SpeedLabel4
        '
        Me.SpeedLabel4.BackColor = System.Drawing.Color.White
        Me.SpeedLabel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel4.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel4.Location = New System.Drawing.Point(353, 77)
        Me.SpeedLabel4.Name = "SpeedLabel4"
        Me.SpeedLabel4.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel4.TabIndex = 36
        '
        'SpeedLabel5
        '
        Me.SpeedLabel5.BackColor = System.Drawing.Color.White
        Me.SpeedLabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel5.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel5.Location = New System.Drawing.Point(272, 101)
        Me.SpeedLabel5.Name = "SpeedLabel5"
        Me.SpeedLabel5.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel5.TabIndex = 37
        '
        'SpeedLabel6
        '
        Me.SpeedLabel6.BackColor = System.Drawing.Color.White
        Me.SpeedLabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel6.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel6.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel6.Location = New System.Drawing.Point(353, 101)
        Me.SpeedLabel6.Name = "SpeedLabel6"
        Me.SpeedLabel6.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel6.TabIndex = 38
        '
        'btnHangup
        '
        Me.btnHangup.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnHangup.ForeColor = System.Drawing.Color.Maroon
        Me.btnHangup.ImageIndex = 1
        Me.btnHangup.ImageList = Me.functionImages
        Me.btnHangup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHangup.Location = New System.Drawing.Point(152, 221)
        Me.btnHangup.Name = "btnHangup"
        Me.btnHangup.Size = New System.Drawing.Size(87, 24)
        Me.btnHangup.TabIndex = 39
        Me.btnHangup.Text = "Hangup"
        Me.btnHangup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MicSlider
        '
        Me.MicSlider.AutoSize = False
        Me.MicSlider.BackColor = System.Drawing.Color.Gray
        Me.MicSlider.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MicSlider.Location = New System.Drawing.Point(65, 289)
        Me.MicSlider.Maximum = 99
        Me.MicSlider.Name = "MicSlider"
        Me.MicSlider.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.MicSlider.Size = New System.Drawing.Size(82, 18)
        Me.MicSlider.TabIndex = 40
        Me.MicSlider.TickStyle = System.Windows.Forms.TickStyle.None
        Me.MicSlider.Value = 9
        '
        'VolumeSlider
        '
        Me.VolumeSlider.AutoSize = False
        Me.VolumeSlider.BackColor = System.Drawing.Color.Gray
        Me.VolumeSlider.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VolumeSlider.Location = New System.Drawing.Point(65, 310)
        Me.VolumeSlider.Maximum = 65536
        Me.VolumeSlider.Name = "VolumeSlider"
        Me.VolumeSlider.Size = New System.Drawing.Size(82, 18)
        Me.VolumeSlider.TabIndex = 41
        Me.VolumeSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'RegisterBox
        '
        Me.RegisterBox.BackColor = System.Drawing.Color.Transparent
        Me.RegisterBox.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.RegisterBox.ForeColor = System.Drawing.Color.Blue
        Me.RegisterBox.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RegisterBox.Location = New System.Drawing.Point(46, 40)
        Me.RegisterBox.Name = "RegisterBox"
        Me.RegisterBox.Size = New System.Drawing.Size(186, 16)
        Me.RegisterBox.TabIndex = 43
        Me.RegisterBox.Text = "Label1"
        '
        'StatusBox
        '
        Me.StatusBox.BackColor = System.Drawing.Color.Transparent
        Me.StatusBox.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.StatusBox.ForeColor = System.Drawing.Color.Blue
        Me.StatusBox.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.StatusBox.Location = New System.Drawing.Point(46, 56)
        Me.StatusBox.Name = "StatusBox"
        Me.StatusBox.Size = New System.Drawing.Size(190, 35)
        Me.StatusBox.TabIndex = 44
        Me.StatusBox.Text = "StatusBox"
        '
        'labelhelp
        '
        Me.labelhelp.BackColor = System.Drawing.Color.Transparent
        Me.labelhelp.ForeColor = System.Drawing.Color.White
        Me.labelhelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labelhelp.Location = New System.Drawing.Point(315, 393)
        Me.labelhelp.Name = "labelhelp"
        Me.labelhelp.Size = New System.Drawing.Size(60, 16)
        Me.labelhelp.TabIndex = 46
        Me.labelhelp.Text = "Help"
        Me.labelhelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.ImageIndex = 1
        Me.btnHelp.ImageList = Me.RubberImages
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(310, 369)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(70, 18)
        Me.btnHelp.TabIndex = 45
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(66, 393)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Messages"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnMessages
        '
        Me.btnMessages.BackColor = System.Drawing.Color.Transparent
        Me.btnMessages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMessages.ImageIndex = 4
        Me.btnMessages.ImageList = Me.RubberImages
        Me.btnMessages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMessages.Location = New System.Drawing.Point(61, 369)
        Me.btnMessages.Name = "btnMessages"
        Me.btnMessages.Size = New System.Drawing.Size(70, 18)
        Me.btnMessages.TabIndex = 47
        '
        'MsgFlashTimer
        '
        Me.MsgFlashTimer.Interval = 1200
        '
        'PhonebookTabs
        '
        Me.PhonebookTabs.Controls.Add(Me.TabPage1)
        Me.PhonebookTabs.Controls.Add(Me.TabPage2)
        Me.PhonebookTabs.Controls.Add(Me.TabPage3)
        Me.PhonebookTabs.Controls.Add(Me.TabPage4)
        Me.PhonebookTabs.Controls.Add(Me.TabPage5)
        Me.PhonebookTabs.Controls.Add(Me.TabPage6)
        Me.PhonebookTabs.Controls.Add(Me.TabPage7)
        Me.PhonebookTabs.Controls.Add(Me.TabPage8)
        Me.PhonebookTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PhonebookTabs.ImageList = Me.ControlBoxImages
        Me.PhonebookTabs.ItemSize = New System.Drawing.Size(20, 18)
        Me.PhonebookTabs.Location = New System.Drawing.Point(21, 78)
        Me.PhonebookTabs.Multiline = True
        Me.PhonebookTabs.Name = "PhonebookTabs"
        Me.PhonebookTabs.Padding = New System.Drawing.Point(1, 1)
        Me.PhonebookTabs.SelectedIndex = 0
        Me.PhonebookTabs.Size = New System.Drawing.Size(261, 278)
        Me.PhonebookTabs.TabIndex = 49
        Me.PhonebookTabs.Tag = ""
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(253, 252)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Fav"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(253, 252)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "A-C"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(253, 252)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "D-F"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(253, 252)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "G-J"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(253, 252)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "K-N"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(253, 252)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "O-R"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(253, 252)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "S-V"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(253, 252)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "W-Z"
        '
        'PhonebookPanel
        '
        Me.PhonebookPanel.BackColor = System.Drawing.SystemColors.Control
        Me.PhonebookPanel.BackgroundImage = CType(resources.GetObject("PhonebookPanel.BackgroundImage"), System.Drawing.Image)
        Me.PhonebookPanel.Controls.Add(Me.RemoveStatusButton)
        Me.PhonebookPanel.Controls.Add(Me.AddStatusButton)
        Me.PhonebookPanel.Controls.Add(Me.StatusDisplay)
        Me.PhonebookPanel.Controls.Add(Me.LoggedInLabel)
        Me.PhonebookPanel.Controls.Add(Me.Label8)
        Me.PhonebookPanel.Controls.Add(Me.btnAddPhoneEntry)
        Me.PhonebookPanel.Controls.Add(Me.Label3)
        Me.PhonebookPanel.Controls.Add(Me.btnEditPhoneEntry)
        Me.PhonebookPanel.Controls.Add(Me.Label6)
        Me.PhonebookPanel.Controls.Add(Me.btnDeletePhoneEntry)
        Me.PhonebookPanel.Controls.Add(Me.PhoneBookExitButton)
        Me.PhonebookPanel.Controls.Add(Me.Label5)
        Me.PhonebookPanel.Controls.Add(Me.PhoneListBox)
        Me.PhonebookPanel.Controls.Add(Me.PhonebookTabs)
        Me.PhonebookPanel.Controls.Add(Me.LogList)
        Me.PhonebookPanel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.PhonebookPanel.Location = New System.Drawing.Point(426, 0)
        Me.PhonebookPanel.Name = "PhonebookPanel"
        Me.PhonebookPanel.Size = New System.Drawing.Size(306, 416)
        Me.PhonebookPanel.TabIndex = 50
        '
        'RemoveStatusButton
        '
        Me.RemoveStatusButton.Enabled = False
        Me.RemoveStatusButton.Location = New System.Drawing.Point(253, 47)
        Me.RemoveStatusButton.Name = "RemoveStatusButton"
        Me.RemoveStatusButton.Size = New System.Drawing.Size(27, 18)
        Me.RemoveStatusButton.TabIndex = 97
        Me.RemoveStatusButton.Text = "-"
        Me.RemoveStatusButton.Visible = False
        '
        'AddStatusButton
        '
        Me.AddStatusButton.Enabled = False
        Me.AddStatusButton.Location = New System.Drawing.Point(226, 47)
        Me.AddStatusButton.Name = "AddStatusButton"
        Me.AddStatusButton.Size = New System.Drawing.Size(27, 18)
        Me.AddStatusButton.TabIndex = 96
        Me.AddStatusButton.Text = "+"
        Me.AddStatusButton.Visible = False
        '
        'StatusDisplay
        '
        Me.StatusDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.StatusDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusDisplay.Enabled = False
        Me.StatusDisplay.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.StatusDisplay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusDisplay.Items.AddRange(New Object() {"Not Logged In"})
        Me.StatusDisplay.Location = New System.Drawing.Point(103, 41)
        Me.StatusDisplay.Name = "StatusDisplay"
        Me.StatusDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusDisplay.Size = New System.Drawing.Size(128, 22)
        Me.StatusDisplay.TabIndex = 94
        Me.StatusDisplay.Visible = False
        '
        'LoggedInLabel
        '
        Me.LoggedInLabel.BackColor = System.Drawing.Color.Transparent
        Me.LoggedInLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LoggedInLabel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.LoggedInLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LoggedInLabel.Location = New System.Drawing.Point(29, 44)
        Me.LoggedInLabel.Name = "LoggedInLabel"
        Me.LoggedInLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LoggedInLabel.Size = New System.Drawing.Size(68, 24)
        Me.LoggedInLabel.TabIndex = 95
        Me.LoggedInLabel.Text = "My Status : "
        Me.LoggedInLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LoggedInLabel.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(26, 383)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Add"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAddPhoneEntry
        '
        Me.btnAddPhoneEntry.BackColor = System.Drawing.Color.Transparent
        Me.btnAddPhoneEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddPhoneEntry.ImageIndex = 1
        Me.btnAddPhoneEntry.ImageList = Me.RubberImages
        Me.btnAddPhoneEntry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAddPhoneEntry.Location = New System.Drawing.Point(21, 360)
        Me.btnAddPhoneEntry.Name = "btnAddPhoneEntry"
        Me.btnAddPhoneEntry.Size = New System.Drawing.Size(70, 18)
        Me.btnAddPhoneEntry.TabIndex = 56
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(121, 383)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Edit"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnEditPhoneEntry
        '
        Me.btnEditPhoneEntry.BackColor = System.Drawing.Color.Transparent
        Me.btnEditPhoneEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditPhoneEntry.ImageIndex = 1
        Me.btnEditPhoneEntry.ImageList = Me.RubberImages
        Me.btnEditPhoneEntry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEditPhoneEntry.Location = New System.Drawing.Point(116, 360)
        Me.btnEditPhoneEntry.Name = "btnEditPhoneEntry"
        Me.btnEditPhoneEntry.Size = New System.Drawing.Size(70, 18)
        Me.btnEditPhoneEntry.TabIndex = 52
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(216, 383)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "Delete"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnDeletePhoneEntry
        '
        Me.btnDeletePhoneEntry.BackColor = System.Drawing.Color.Transparent
        Me.btnDeletePhoneEntry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeletePhoneEntry.ImageIndex = 1
        Me.btnDeletePhoneEntry.ImageList = Me.RubberImages
        Me.btnDeletePhoneEntry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeletePhoneEntry.Location = New System.Drawing.Point(211, 360)
        Me.btnDeletePhoneEntry.Name = "btnDeletePhoneEntry"
        Me.btnDeletePhoneEntry.Size = New System.Drawing.Size(70, 18)
        Me.btnDeletePhoneEntry.TabIndex = 54
        '
        'PhoneBookExitButton
        '
        Me.PhoneBookExitButton.Image = CType(resources.GetObject("PhoneBookExitButton.Image"), System.Drawing.Image)
        Me.PhoneBookExitButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PhoneBookExitButton.Location = New System.Drawing.Point(253, 2)
        Me.PhoneBookExitButton.Name = "PhoneBookExitButton"
        Me.PhoneBookExitButton.Size = New System.Drawing.Size(43, 18)
        Me.PhoneBookExitButton.TabIndex = 51
        Me.PhoneBookExitButton.TabStop = False
        Me.PhoneBookExitButton.Tag = "1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label5.Location = New System.Drawing.Point(74, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 22)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "PhoneBook"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PhoneListBox
        '
        Me.PhoneListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PhoneListBox.Location = New System.Drawing.Point(32, 105)
        Me.PhoneListBox.Name = "PhoneListBox"
        Me.PhoneListBox.Size = New System.Drawing.Size(244, 227)
        Me.PhoneListBox.TabIndex = 65
        '
        'LogList
        '
        Me.LogList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LogList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnCallerID, Me.ColumnFrom, Me.ColumnTo})
        Me.LogList.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.LogList.FullRowSelect = True
        Me.LogList.HideSelection = False
        Me.LogList.Location = New System.Drawing.Point(18, 47)
        Me.LogList.Name = "LogList"
        Me.LogList.Size = New System.Drawing.Size(267, 309)
        Me.LogList.TabIndex = 59
        Me.LogList.UseCompatibleStateImageBehavior = False
        Me.LogList.View = System.Windows.Forms.View.Details
        Me.LogList.Visible = False
        '
        'ColumnCallerID
        '
        Me.ColumnCallerID.Text = "Caller ID"
        Me.ColumnCallerID.Width = 84
        '
        'ColumnFrom
        '
        Me.ColumnFrom.Text = "Date/Time"
        Me.ColumnFrom.Width = 104
        '
        'ColumnTo
        '
        Me.ColumnTo.Text = "Duration"
        Me.ColumnTo.Width = 53
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.AxWebBrowser1)
        Me.Panel2.Controls.Add(Me.InetRelation)
        Me.Panel2.Controls.Add(Me.MaxButton)
        Me.Panel2.Controls.Add(Me.MinButton)
        Me.Panel2.Controls.Add(Me.BtnClear)
        Me.Panel2.Controls.Add(Me.InetMessages)
        Me.Panel2.Controls.Add(Me.ExitButton)
        Me.Panel2.Controls.Add(Me.AxInet1)
        Me.Panel2.Controls.Add(Me.OemLogo)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.LineButton6)
        Me.Panel2.Controls.Add(Me.LineButton5)
        Me.Panel2.Controls.Add(Me.btnConf)
        Me.Panel2.Controls.Add(Me.Btn8)
        Me.Panel2.Controls.Add(Me.btnXfer)
        Me.Panel2.Controls.Add(Me.LineButton4)
        Me.Panel2.Controls.Add(Me.LineButton3)
        Me.Panel2.Controls.Add(Me.LineButton2)
        Me.Panel2.Controls.Add(Me.LineButton1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.btnRecord)
        Me.Panel2.Controls.Add(Me.ProductLabel)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.btnLog)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.btnMute)
        Me.Panel2.Controls.Add(Me.btnRedial)
        Me.Panel2.Controls.Add(Me.btnPhoneBook)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.btnSetup)
        Me.Panel2.Controls.Add(Me.labelhelp)
        Me.Panel2.Controls.Add(Me.btnHelp)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btnMessages)
        Me.Panel2.Controls.Add(Me.SpeedLabel4)
        Me.Panel2.Controls.Add(Me.SpeedLabel2)
        Me.Panel2.Controls.Add(Me.SpeedLabel1)
        Me.Panel2.Controls.Add(Me.SpeedLabel3)
        Me.Panel2.Controls.Add(Me.SpeedLabel5)
        Me.Panel2.Controls.Add(Me.SpeedLabel6)
        Me.Panel2.Controls.Add(Me.NumberToDial)
        Me.Panel2.Controls.Add(Me.StatusBox)
        Me.Panel2.Controls.Add(Me.RegisterBox)
        Me.Panel2.Controls.Add(Me.btnHangup)
        Me.Panel2.Controls.Add(Me.btnDial)
        Me.Panel2.Controls.Add(Me.SpeedDial1)
        Me.Panel2.Controls.Add(Me.SpeedDial2)
        Me.Panel2.Controls.Add(Me.SpeedDial3)
        Me.Panel2.Controls.Add(Me.SpeedDial4)
        Me.Panel2.Controls.Add(Me.SpeedDial5)
        Me.Panel2.Controls.Add(Me.SpeedDial6)
        Me.Panel2.Controls.Add(Me.IncomingLabel1)
        Me.Panel2.Controls.Add(Me.IncomingLabel2)
        Me.Panel2.Controls.Add(Me.IncomingLabel3)
        Me.Panel2.Controls.Add(Me.IncomingLabel4)
        Me.Panel2.Controls.Add(Me.IncomingLabel5)
        Me.Panel2.Controls.Add(Me.IncomingLabel6)
        Me.Panel2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(426, 415)
        Me.Panel2.TabIndex = 51
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(386, 266)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(300, 150)
        Me.AxWebBrowser1.TabIndex = 94
        Me.AxWebBrowser1.Visible = False
        '
        'InetRelation
        '
        Me.InetRelation.Enabled = True
        Me.InetRelation.Location = New System.Drawing.Point(251, 328)
        Me.InetRelation.Name = "InetRelation"
        Me.InetRelation.OcxState = CType(resources.GetObject("InetRelation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetRelation.Size = New System.Drawing.Size(38, 38)
        Me.InetRelation.TabIndex = 93
        '
        'InetMessages
        '
        Me.InetMessages.Enabled = True
        Me.InetMessages.Location = New System.Drawing.Point(313, 328)
        Me.InetMessages.Name = "InetMessages"
        Me.InetMessages.OcxState = CType(resources.GetObject("InetMessages.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetMessages.Size = New System.Drawing.Size(38, 38)
        Me.InetMessages.TabIndex = 92
        '
        'AxInet1
        '
        Me.AxInet1.Enabled = True
        Me.AxInet1.Location = New System.Drawing.Point(357, 328)
        Me.AxInet1.Name = "AxInet1"
        Me.AxInet1.OcxState = CType(resources.GetObject("AxInet1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet1.Size = New System.Drawing.Size(38, 38)
        Me.AxInet1.TabIndex = 91
        '
        'OemLogo
        '
        Me.OemLogo.Image = CType(resources.GetObject("OemLogo.Image"), System.Drawing.Image)
        Me.OemLogo.Location = New System.Drawing.Point(248, 52)
        Me.OemLogo.Name = "OemLogo"
        Me.OemLogo.Size = New System.Drawing.Size(157, 70)
        Me.OemLogo.TabIndex = 90
        Me.OemLogo.TabStop = False
        Me.OemLogo.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Italic)
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(80, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(222, 10)
        Me.Label12.TabIndex = 84
        Me.Label12.Text = "Patent Pending"
        '
        'LineButton6
        '
        Me.LineButton6.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton6.ImageIndex = 2
        Me.LineButton6.ImageList = Me.ImageList1
        Me.LineButton6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton6.Location = New System.Drawing.Point(249, 251)
        Me.LineButton6.Name = "LineButton6"
        Me.LineButton6.Size = New System.Drawing.Size(25, 21)
        Me.LineButton6.TabIndex = 76
        Me.LineButton6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        '
        'LineButton5
        '
        Me.LineButton5.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton5.ImageIndex = 2
        Me.LineButton5.ImageList = Me.ImageList1
        Me.LineButton5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton5.Location = New System.Drawing.Point(249, 227)
        Me.LineButton5.Name = "LineButton5"
        Me.LineButton5.Size = New System.Drawing.Size(25, 21)
        Me.LineButton5.TabIndex = 74
        Me.LineButton5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnConf
        '
        Me.btnConf.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnConf.ForeColor = System.Drawing.Color.Black
        Me.btnConf.ImageIndex = 0
        Me.btnConf.ImageList = Me.smallHold
        Me.btnConf.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnConf.Location = New System.Drawing.Point(334, 286)
        Me.btnConf.Name = "btnConf"
        Me.btnConf.Size = New System.Drawing.Size(70, 24)
        Me.btnConf.TabIndex = 72
        Me.btnConf.Text = "Conf"
        Me.btnConf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'smallHold
        '
        Me.smallHold.ImageStream = CType(resources.GetObject("smallHold.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallHold.TransparentColor = System.Drawing.Color.Transparent
        Me.smallHold.Images.SetKeyName(0, "")
        Me.smallHold.Images.SetKeyName(1, "")
        Me.smallHold.Images.SetKeyName(2, "")
        '
        'btnXfer
        '
        Me.btnXfer.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnXfer.ForeColor = System.Drawing.Color.Black
        Me.btnXfer.ImageIndex = 0
        Me.btnXfer.ImageList = Me.smallHold
        Me.btnXfer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnXfer.Location = New System.Drawing.Point(250, 286)
        Me.btnXfer.Name = "btnXfer"
        Me.btnXfer.Size = New System.Drawing.Size(70, 24)
        Me.btnXfer.TabIndex = 71
        Me.btnXfer.Text = "Xfer"
        Me.btnXfer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LineButton4
        '
        Me.LineButton4.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton4.ImageIndex = 2
        Me.LineButton4.ImageList = Me.ImageList1
        Me.LineButton4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton4.Location = New System.Drawing.Point(249, 203)
        Me.LineButton4.Name = "LineButton4"
        Me.LineButton4.Size = New System.Drawing.Size(25, 21)
        Me.LineButton4.TabIndex = 70
        Me.LineButton4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LineButton3
        '
        Me.LineButton3.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton3.ImageIndex = 2
        Me.LineButton3.ImageList = Me.ImageList1
        Me.LineButton3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton3.Location = New System.Drawing.Point(249, 179)
        Me.LineButton3.Name = "LineButton3"
        Me.LineButton3.Size = New System.Drawing.Size(25, 21)
        Me.LineButton3.TabIndex = 68
        Me.LineButton3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LineButton2
        '
        Me.LineButton2.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton2.ImageIndex = 2
        Me.LineButton2.ImageList = Me.ImageList1
        Me.LineButton2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton2.Location = New System.Drawing.Point(249, 155)
        Me.LineButton2.Name = "LineButton2"
        Me.LineButton2.Size = New System.Drawing.Size(25, 21)
        Me.LineButton2.TabIndex = 66
        Me.LineButton2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LineButton1
        '
        Me.LineButton1.Font = New System.Drawing.Font("Arial", 1.5!)
        Me.LineButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LineButton1.ImageIndex = 2
        Me.LineButton1.ImageList = Me.ImageList1
        Me.LineButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LineButton1.Location = New System.Drawing.Point(249, 131)
        Me.LineButton1.Name = "LineButton1"
        Me.LineButton1.Size = New System.Drawing.Size(25, 21)
        Me.LineButton1.TabIndex = 64
        Me.LineButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(51, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 14)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'btnRecord
        '
        Me.btnRecord.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnRecord.ForeColor = System.Drawing.Color.Black
        Me.btnRecord.ImageIndex = 3
        Me.btnRecord.ImageList = Me.ImageList2
        Me.btnRecord.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRecord.Location = New System.Drawing.Point(153, 286)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(87, 24)
        Me.btnRecord.TabIndex = 58
        Me.btnRecord.Text = "Record"
        Me.btnRecord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        '
        'ProductLabel
        '
        Me.ProductLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProductLabel.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.ProductLabel.ForeColor = System.Drawing.Color.White
        Me.ProductLabel.Location = New System.Drawing.Point(239, 24)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.Size = New System.Drawing.Size(171, 22)
        Me.ProductLabel.TabIndex = 57
        Me.ProductLabel.Text = "JalsaRel VoIP"
        Me.ProductLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(149, 394)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Log"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.Color.Transparent
        Me.btnLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLog.ImageIndex = 1
        Me.btnLog.ImageList = Me.RubberImages
        Me.btnLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLog.Location = New System.Drawing.Point(144, 369)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(70, 18)
        Me.btnLog.TabIndex = 54
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(23, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 9)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "1.0.0"
        '
        'btnMute
        '
        Me.btnMute.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnMute.ForeColor = System.Drawing.Color.Black
        Me.btnMute.ImageIndex = 3
        Me.btnMute.ImageList = Me.ImageList2
        Me.btnMute.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMute.Location = New System.Drawing.Point(153, 255)
        Me.btnMute.Name = "btnMute"
        Me.btnMute.Size = New System.Drawing.Size(87, 24)
        Me.btnMute.TabIndex = 51
        Me.btnMute.Text = "Mute"
        Me.btnMute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRedial
        '
        Me.btnRedial.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnRedial.ForeColor = System.Drawing.Color.Black
        Me.btnRedial.ImageIndex = 1
        Me.btnRedial.ImageList = Me.functionImages
        Me.btnRedial.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRedial.Location = New System.Drawing.Point(153, 317)
        Me.btnRedial.Name = "btnRedial"
        Me.btnRedial.Size = New System.Drawing.Size(87, 24)
        Me.btnRedial.TabIndex = 50
        Me.btnRedial.Text = "Redial"
        Me.btnRedial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPhoneBook
        '
        Me.btnPhoneBook.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.btnPhoneBook.ForeColor = System.Drawing.Color.Black
        Me.btnPhoneBook.ImageIndex = 1
        Me.btnPhoneBook.ImageList = Me.functionImages
        Me.btnPhoneBook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPhoneBook.Location = New System.Drawing.Point(152, 159)
        Me.btnPhoneBook.Name = "btnPhoneBook"
        Me.btnPhoneBook.Size = New System.Drawing.Size(87, 24)
        Me.btnPhoneBook.TabIndex = 49
        Me.btnPhoneBook.Text = "Phone Bk"
        Me.btnPhoneBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SpeedLabel2
        '
        Me.SpeedLabel2.BackColor = System.Drawing.Color.White
        Me.SpeedLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpeedLabel2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.SpeedLabel2.ForeColor = System.Drawing.Color.Blue
        Me.SpeedLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SpeedLabel2.Location = New System.Drawing.Point(353, 53)
        Me.SpeedLabel2.Name = "SpeedLabel2"
        Me.SpeedLabel2.Size = New System.Drawing.Size(52, 18)
        Me.SpeedLabel2.TabIndex = 34
        '
        'IncomingLabel1
        '
        Me.IncomingLabel1.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel1.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel1.Location = New System.Drawing.Point(280, 130)
        Me.IncomingLabel1.Name = "IncomingLabel1"
        Me.IncomingLabel1.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel1.TabIndex = 63
        '
        'IncomingLabel2
        '
        Me.IncomingLabel2.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel2.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel2.Location = New System.Drawing.Point(280, 154)
        Me.IncomingLabel2.Name = "IncomingLabel2"
        Me.IncomingLabel2.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel2.TabIndex = 77
        '
        'IncomingLabel3
        '
        Me.IncomingLabel3.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel3.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel3.Location = New System.Drawing.Point(280, 178)
        Me.IncomingLabel3.Name = "IncomingLabel3"
        Me.IncomingLabel3.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel3.TabIndex = 78
        '
        'IncomingLabel4
        '
        Me.IncomingLabel4.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel4.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel4.Location = New System.Drawing.Point(280, 202)
        Me.IncomingLabel4.Name = "IncomingLabel4"
        Me.IncomingLabel4.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel4.TabIndex = 79
        '
        'IncomingLabel5
        '
        Me.IncomingLabel5.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel5.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel5.Location = New System.Drawing.Point(280, 226)
        Me.IncomingLabel5.Name = "IncomingLabel5"
        Me.IncomingLabel5.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel5.TabIndex = 80
        '
        'IncomingLabel6
        '
        Me.IncomingLabel6.BackColor = System.Drawing.Color.Silver
        Me.IncomingLabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IncomingLabel6.Font = New System.Drawing.Font("Arial", 6.75!)
        Me.IncomingLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IncomingLabel6.Location = New System.Drawing.Point(280, 250)
        Me.IncomingLabel6.Name = "IncomingLabel6"
        Me.IncomingLabel6.Size = New System.Drawing.Size(124, 23)
        Me.IncomingLabel6.TabIndex = 81
        '
        'ClearStatusBoxTimer
        '
        Me.ClearStatusBoxTimer.Interval = 4000
        '
        'StatusIconMenu
        '
        Me.StatusIconMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuShowDialer, Me.MenuItem2, Me.MenuExit})
        '
        'MenuShowDialer
        '
        Me.MenuShowDialer.Index = 0
        Me.MenuShowDialer.Text = "Show Dialer"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 2
        Me.MenuExit.Text = "Exit"
        '
        'RegisterTimer
        '
        Me.RegisterTimer.Interval = 15000
        Me.RegisterTimer.SynchronizingObject = Me
        '
        'ClearTimer
        '
        Me.ClearTimer.Interval = 1500
        '
        'InterDialDelayTimer
        '
        Me.InterDialDelayTimer.Interval = 1500
        '
        'FlashTimer
        '
        Me.FlashTimer.Interval = 1500
        '
        'inFlashTimer2
        '
        Me.inFlashTimer2.Interval = 700
        '
        'inFlashTimer3
        '
        Me.inFlashTimer3.Interval = 700
        '
        'InFlashTimer4
        '
        Me.InFlashTimer4.Interval = 700
        '
        'inFlashTimer1
        '
        Me.inFlashTimer1.Interval = 700
        '
        'inFlashTimer5
        '
        Me.inFlashTimer5.Interval = 700
        '
        'inFlashTimer6
        '
        Me.inFlashTimer6.Interval = 700
        '
        'AnswerMachineTimer1
        '
        Me.AnswerMachineTimer1.Interval = 1001
        '
        'AnswerMachineTimer2
        '
        Me.AnswerMachineTimer2.Interval = 1002
        '
        'AnswerMachineTimer3
        '
        Me.AnswerMachineTimer3.Interval = 1003
        '
        'AnswerMachineTimer4
        '
        Me.AnswerMachineTimer4.Interval = 1004
        '
        'AnswerMachineTimer5
        '
        Me.AnswerMachineTimer5.Interval = 1005
        '
        'AnswerMachineTimer6
        '
        Me.AnswerMachineTimer6.Interval = 1006
        '
        'LeaveMessageTimer1
        '
        Me.LeaveMessageTimer1.Interval = 1001
        '
        'LeaveMessageTimer2
        '
        Me.LeaveMessageTimer2.Interval = 1002
        '
        'LeaveMessageTimer3
        '
        Me.LeaveMessageTimer3.Interval = 1003
        '
        'LeaveMessageTimer4
        '
        Me.LeaveMessageTimer4.Interval = 1004
        '
        'LeaveMessageTimer5
        '
        Me.LeaveMessageTimer5.Interval = 1005
        '
        'LeaveMessageTimer6
        '
        Me.LeaveMessageTimer6.Interval = 1006
        '
        'directoryTimer
        '
        Me.directoryTimer.Interval = 2000
        Me.directoryTimer.SynchronizingObject = Me
        '
        'InterRegisterTimer
        '
        Me.InterRegisterTimer.Interval = 2000
        Me.InterRegisterTimer.SynchronizingObject = Me
        '
        'RegisterTimeOutTimer
        '
        Me.RegisterTimeOutTimer.Interval = 25000
        Me.RegisterTimeOutTimer.SynchronizingObject = Me
        '
        'BootProgramTimer
        '
        Me.BootProgramTimer.Interval = 2000
        '
        'DelayedStopCall
        '
        Me.DelayedStopCall.Interval = 500
        '
        'imageVistaClose
        '
        Me.imageVistaClose.ImageStream = CType(resources.GetObject("imageVistaClose.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageVistaClose.TransparentColor = System.Drawing.Color.Fuchsia
        Me.imageVistaClose.Images.SetKeyName(0, "close_up.bmp")
        Me.imageVistaClose.Images.SetKeyName(1, "close_down.bmp")
        '
        'ImageVistaRest
        '
        Me.ImageVistaRest.ImageStream = CType(resources.GetObject("ImageVistaRest.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageVistaRest.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageVistaRest.Images.SetKeyName(0, "min_up.bmp")
        Me.ImageVistaRest.Images.SetKeyName(1, "min_down.bmp")
        Me.ImageVistaRest.Images.SetKeyName(2, "arrow_up.bmp")
        Me.ImageVistaRest.Images.SetKeyName(3, "arrow_down.bmp")
        '
        'StatusIcon
        '
        Me.StatusIcon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.StatusIcon.Icon = CType(resources.GetObject("StatusIcon.Icon"), System.Drawing.Icon)
        Me.StatusIcon.Text = "JalsaRel VoIP"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.ShowItemToolTips = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(157, 54)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem1.Text = "Show JalsaRel VoIP"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(153, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem2.Text = "Exit"
        '
        'PhoneBookDataView
        '
        Me.PhoneBookDataView.Sort = "Name"
        Me.PhoneBookDataView.Table = Me.PhonebookDataSet.Phonebook
        '
        'PhonebookDataSet
        '
        Me.PhonebookDataSet.DataSetName = "Phonebook"
        Me.PhonebookDataSet.Locale = New System.Globalization.CultureInfo("en-US")
        Me.PhonebookDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'maindialer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Teal
        Me.ClientSize = New System.Drawing.Size(732, 415)
        Me.ControlBox = False
        Me.Controls.Add(Me.VolumeSlider)
        Me.Controls.Add(Me.MicSlider)
        Me.Controls.Add(Me.BtnHash)
        Me.Controls.Add(Me.Btn0)
        Me.Controls.Add(Me.BtnStar)
        Me.Controls.Add(Me.Btn9)
        Me.Controls.Add(Me.Btn7)
        Me.Controls.Add(Me.Btn6)
        Me.Controls.Add(Me.Btn5)
        Me.Controls.Add(Me.Btn4)
        Me.Controls.Add(Me.Btn3)
        Me.Controls.Add(Me.Btn2)
        Me.Controls.Add(Me.Btn1)
        Me.Controls.Add(Me.PhonebookPanel)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "maindialer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JalsaRel VoIP"
        Me.TransparencyKey = System.Drawing.Color.Teal
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.Btn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnHash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnStar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MicSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VolumeSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhonebookTabs.ResumeLayout(False)
        Me.PhonebookPanel.ResumeLayout(False)
        CType(Me.PhoneBookExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetRelation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OemLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegisterTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.directoryTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InterRegisterTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegisterTimeOutTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PhoneBookDataView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PhonebookDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
