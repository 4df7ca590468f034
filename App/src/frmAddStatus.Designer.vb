<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddStatus
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.NewStatusBox = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.NewStatusBox.AcceptsReturn = True
		Me.NewStatusBox.BackColor = System.Drawing.SystemColors.Window
		Me.NewStatusBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.NewStatusBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NewStatusBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NewStatusBox.Location = New System.Drawing.Point(88, 8)
		Me.NewStatusBox.MaxLength = 20
		Me.NewStatusBox.Name = "NewStatusBox"
		Me.NewStatusBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NewStatusBox.Size = New System.Drawing.Size(216, 24)
		Me.NewStatusBox.TabIndex = 4
		Me.NewStatusBox.Text = "NewStatusBox"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(80, 24)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "New Status :"
		Me.btnOK.Location = New System.Drawing.Point(96, 40)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(72, 23)
		Me.btnOK.TabIndex = 10
		Me.btnOK.Text = "&OK"
		Me.btnCancel.Location = New System.Drawing.Point(176, 40)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(72, 23)
		Me.btnCancel.TabIndex = 11
		Me.btnCancel.Text = "&Cancel"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(312, 70)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.NewStatusBox)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MinimizeBox = False
		Me.Name = "frmAddStatus"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Add New Status"
		Me.ResumeLayout(False)
		
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Dim components As System.ComponentModel.IContainer
	Public WithEvents NewStatusBox As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
#End Region
End Class
