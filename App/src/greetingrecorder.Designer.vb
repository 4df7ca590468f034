<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class greetingrecorder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(greetingrecorder))
        Me.RecordButton = New System.Windows.Forms.Button
        Me.StopButton = New System.Windows.Forms.Button
        Me.PlayButton = New System.Windows.Forms.Button
        Me.BrowseAnswerGreeting = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAnswerMachineFile = New System.Windows.Forms.TextBox
        Me.openSoundFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.PlayControl = New AxMCI.AxMMControl
        CType(Me.PlayControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RecordButton
        '
        Me.RecordButton.BackColor = System.Drawing.SystemColors.Control
        Me.RecordButton.Image = CType(resources.GetObject("RecordButton.Image"), System.Drawing.Image)
        Me.RecordButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RecordButton.Location = New System.Drawing.Point(205, 54)
        Me.RecordButton.Name = "RecordButton"
        Me.RecordButton.Size = New System.Drawing.Size(72, 51)
        Me.RecordButton.TabIndex = 58
        Me.RecordButton.Text = "&Record"
        Me.RecordButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RecordButton.UseVisualStyleBackColor = False
        '
        'StopButton
        '
        Me.StopButton.BackColor = System.Drawing.SystemColors.Control
        Me.StopButton.Image = CType(resources.GetObject("StopButton.Image"), System.Drawing.Image)
        Me.StopButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StopButton.Location = New System.Drawing.Point(126, 54)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(72, 50)
        Me.StopButton.TabIndex = 57
        Me.StopButton.Text = "&Stop"
        Me.StopButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.StopButton.UseVisualStyleBackColor = False
        '
        'PlayButton
        '
        Me.PlayButton.BackColor = System.Drawing.SystemColors.Control
        Me.PlayButton.Image = CType(resources.GetObject("PlayButton.Image"), System.Drawing.Image)
        Me.PlayButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PlayButton.Location = New System.Drawing.Point(45, 54)
        Me.PlayButton.Name = "PlayButton"
        Me.PlayButton.Size = New System.Drawing.Size(72, 51)
        Me.PlayButton.TabIndex = 56
        Me.PlayButton.Text = "&Play"
        Me.PlayButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PlayButton.UseVisualStyleBackColor = False
        '
        'BrowseAnswerGreeting
        '
        Me.BrowseAnswerGreeting.Location = New System.Drawing.Point(311, 29)
        Me.BrowseAnswerGreeting.Name = "BrowseAnswerGreeting"
        Me.BrowseAnswerGreeting.Size = New System.Drawing.Size(29, 21)
        Me.BrowseAnswerGreeting.TabIndex = 54
        Me.BrowseAnswerGreeting.Text = "..."
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(14, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Answer Machine Greeting:"
        '
        'txtAnswerMachineFile
        '
        Me.txtAnswerMachineFile.Location = New System.Drawing.Point(10, 29)
        Me.txtAnswerMachineFile.Name = "txtAnswerMachineFile"
        Me.txtAnswerMachineFile.ReadOnly = True
        Me.txtAnswerMachineFile.Size = New System.Drawing.Size(298, 20)
        Me.txtAnswerMachineFile.TabIndex = 53
        '
        'openSoundFileDialog
        '
        Me.openSoundFileDialog.Filter = "Wave Files|*.wav"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(99, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 60
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(177, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 61
        Me.btnCancel.Text = "&Cancel"
        '
        'PlayControl
        '
        Me.PlayControl.Enabled = True
        Me.PlayControl.Location = New System.Drawing.Point(45, 111)
        Me.PlayControl.Name = "PlayControl"
        Me.PlayControl.OcxState = CType(resources.GetObject("PlayControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PlayControl.Size = New System.Drawing.Size(236, 23)
        Me.PlayControl.TabIndex = 62
        Me.PlayControl.Visible = False
        '
        'greetingrecorder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 169)
        Me.Controls.Add(Me.PlayControl)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.RecordButton)
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.PlayButton)
        Me.Controls.Add(Me.BrowseAnswerGreeting)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAnswerMachineFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "greetingrecorder"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Record your Greeting"
        CType(Me.PlayControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RecordButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents PlayButton As System.Windows.Forms.Button
    Friend WithEvents BrowseAnswerGreeting As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAnswerMachineFile As System.Windows.Forms.TextBox
    Friend WithEvents openSoundFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PlayControl As AxMCI.AxMMControl
End Class
