Partial Class messagesform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents PlayControl As AxMCI.AxMMControl
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Label
    Friend WithEvents MessageList As System.Windows.Forms.ListView
    Friend WithEvents PlayProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents VolumeSlider As System.Windows.Forms.TrackBar
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ExitButton As System.Windows.Forms.PictureBox
    Friend WithEvents ControlBoxImages As System.Windows.Forms.ImageList
    Friend WithEvents btnPlay As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(messagesform))
        Me.MessageList = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.btnStop = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDelete = New System.Windows.Forms.Label
        Me.btnPlay = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Label
        Me.PlayProgress = New System.Windows.Forms.ProgressBar
        Me.VolumeSlider = New System.Windows.Forms.TrackBar
        Me.ExitButton = New System.Windows.Forms.PictureBox
        Me.ControlBoxImages = New System.Windows.Forms.ImageList(Me.components)
        Me.PlayControl = New AxMCI.AxMMControl
        CType(Me.VolumeSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlayControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MessageList
        '
        Me.MessageList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MessageList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MessageList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4, Me.ColumnHeader3})
        Me.MessageList.FullRowSelect = True
        Me.MessageList.HideSelection = False
        Me.MessageList.Location = New System.Drawing.Point(23, 49)
        Me.MessageList.Name = "MessageList"
        Me.MessageList.Size = New System.Drawing.Size(401, 258)
        Me.MessageList.TabIndex = 1
        Me.MessageList.UseCompatibleStateImageBehavior = False
        Me.MessageList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date/Time"
        Me.ColumnHeader1.Width = 129
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Duration"
        Me.ColumnHeader2.Width = 56
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Status"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Caller ID"
        Me.ColumnHeader3.Width = 155
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.Transparent
        Me.btnStop.ImageIndex = 7
        Me.btnStop.ImageList = Me.ImageList1
        Me.btnStop.Location = New System.Drawing.Point(255, 343)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(48, 49)
        Me.btnStop.TabIndex = 2
        Me.btnStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Red
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.ImageIndex = 1
        Me.btnDelete.ImageList = Me.ImageList1
        Me.btnDelete.Location = New System.Drawing.Point(312, 343)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(48, 49)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlay
        '
        Me.btnPlay.BackColor = System.Drawing.Color.Transparent
        Me.btnPlay.ImageIndex = 5
        Me.btnPlay.ImageList = Me.ImageList1
        Me.btnPlay.Location = New System.Drawing.Point(198, 343)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(48, 49)
        Me.btnPlay.TabIndex = 5
        Me.btnPlay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(443, 22)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Messages"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.ImageIndex = 3
        Me.btnOK.ImageList = Me.ImageList1
        Me.btnOK.Location = New System.Drawing.Point(370, 343)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(48, 49)
        Me.btnOK.TabIndex = 7
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PlayProgress
        '
        Me.PlayProgress.Location = New System.Drawing.Point(26, 322)
        Me.PlayProgress.Name = "PlayProgress"
        Me.PlayProgress.Size = New System.Drawing.Size(129, 20)
        Me.PlayProgress.TabIndex = 9
        '
        'VolumeSlider
        '
        Me.VolumeSlider.AutoSize = False
        Me.VolumeSlider.BackColor = System.Drawing.Color.Gray
        Me.VolumeSlider.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VolumeSlider.Location = New System.Drawing.Point(59, 359)
        Me.VolumeSlider.Maximum = 255
        Me.VolumeSlider.Name = "VolumeSlider"
        Me.VolumeSlider.Size = New System.Drawing.Size(86, 18)
        Me.VolumeSlider.TabIndex = 42
        Me.VolumeSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'ExitButton
        '
        Me.ExitButton.Image = CType(resources.GetObject("ExitButton.Image"), System.Drawing.Image)
        Me.ExitButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExitButton.Location = New System.Drawing.Point(414, 3)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(18, 15)
        Me.ExitButton.TabIndex = 43
        Me.ExitButton.TabStop = False
        Me.ExitButton.Tag = "1"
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
        '
        'PlayControl
        '
        Me.PlayControl.Enabled = True
        Me.PlayControl.Location = New System.Drawing.Point(196, 313)
        Me.PlayControl.Name = "PlayControl"
        Me.PlayControl.OcxState = CType(resources.GetObject("PlayControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PlayControl.Size = New System.Drawing.Size(236, 23)
        Me.PlayControl.TabIndex = 44
        Me.PlayControl.Visible = False
        '
        'messagesform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(447, 410)
        Me.Controls.Add(Me.PlayControl)
        Me.Controls.Add(Me.VolumeSlider)
        Me.Controls.Add(Me.PlayProgress)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.MessageList)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "messagesform"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "messagesform"
        Me.TransparencyKey = System.Drawing.Color.Red
        CType(Me.VolumeSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlayControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
