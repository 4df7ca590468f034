<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddSipAccount
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnCancel = New System.Windows.Forms.Button
		Me.cboAlready = New System.Windows.Forms.ComboBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.AccountNameAlready = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.ShowMeButton = New System.Windows.Forms.Button
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		Me.btnCancel.Location = New System.Drawing.Point(144, 172)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(72, 23)
		Me.btnCancel.TabIndex = 115
		Me.btnCancel.Text = "&Cancel"
		Me.cboAlready.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAlready.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAlready.Location = New System.Drawing.Point(146, 48)
		Me.cboAlready.Name = "cboAlready"
		Me.cboAlready.Size = New System.Drawing.Size(157, 21)
		Me.cboAlready.TabIndex = 118
		Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOK.Location = New System.Drawing.Point(68, 87)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(169, 23)
		Me.btnOK.TabIndex = 116
		Me.btnOK.Text = "Enter Account Details"
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(4, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(145, 17)
		Me.Label1.TabIndex = 119
		Me.Label1.Text = "Account Description"
		Me.AccountNameAlready.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AccountNameAlready.Location = New System.Drawing.Point(146, 22)
		Me.AccountNameAlready.Name = "AccountNameAlready"
		Me.AccountNameAlready.Size = New System.Drawing.Size(157, 20)
		Me.AccountNameAlready.TabIndex = 120
		Me.AccountNameAlready.Text = "AccountNameAlready"
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(6, 51)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(134, 17)
		Me.Label2.TabIndex = 121
		Me.Label2.Text = "Use Default Settings For :"
		Me.ShowMeButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ShowMeButton.Location = New System.Drawing.Point(63, 12)
		Me.ShowMeButton.Name = "ShowMeButton"
		Me.ShowMeButton.Size = New System.Drawing.Size(228, 24)
		Me.ShowMeButton.TabIndex = 125
		Me.ShowMeButton.Text = "Locate a new VoIP Provider"
		Me.GroupBox2.Controls.Add(Me.AccountNameAlready)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.cboAlready)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.btnOK)
		Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 42)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(325, 124)
		Me.GroupBox2.TabIndex = 127
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "No thanks, I already have an account"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(347, 204)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.ShowMeButton)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmAddSipAccount"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "New Sip Account Setup"
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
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
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents cboAlready As System.Windows.Forms.ComboBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents AccountNameAlready As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents ShowMeButton As System.Windows.Forms.Button
#End Region
End Class
