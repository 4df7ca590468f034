<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmJalsaRelP2PSetup
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.HasAutomatic = New System.Windows.Forms.RadioButton
        Me.HasFixedIP = New System.Windows.Forms.RadioButton
        Me.FixedIPAddress = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(58, 90)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(138, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "&Cancel"
        '
        'HasAutomatic
        '
        Me.HasAutomatic.Checked = True
        Me.HasAutomatic.Location = New System.Drawing.Point(9, 9)
        Me.HasAutomatic.Name = "HasAutomatic"
        Me.HasAutomatic.Size = New System.Drawing.Size(252, 21)
        Me.HasAutomatic.TabIndex = 14
        Me.HasAutomatic.TabStop = True
        Me.HasAutomatic.Text = "Automatically detect my external IP Address"
        '
        'HasFixedIP
        '
        Me.HasFixedIP.Location = New System.Drawing.Point(10, 32)
        Me.HasFixedIP.Name = "HasFixedIP"
        Me.HasFixedIP.Size = New System.Drawing.Size(245, 21)
        Me.HasFixedIP.TabIndex = 15
        Me.HasFixedIP.Text = "I have a fixed IP Address / Computer Name"
        '
        'FixedIPAddress
        '
        Me.FixedIPAddress.Location = New System.Drawing.Point(33, 57)
        Me.FixedIPAddress.Name = "FixedIPAddress"
        Me.FixedIPAddress.Size = New System.Drawing.Size(200, 20)
        Me.FixedIPAddress.TabIndex = 16
        Me.FixedIPAddress.Text = "FixedIPAddress"
        '
        'frmJalsaRelP2PSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(268, 123)
        Me.Controls.Add(Me.FixedIPAddress)
        Me.Controls.Add(Me.HasFixedIP)
        Me.Controls.Add(Me.HasAutomatic)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmJalsaRelP2PSetup"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "P2P Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents HasAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents HasFixedIP As System.Windows.Forms.RadioButton
    Friend WithEvents FixedIPAddress As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
#End Region 
End Class
