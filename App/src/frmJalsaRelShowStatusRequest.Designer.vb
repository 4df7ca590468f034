<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmJalsaRelShowStatusRequest
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.DenyButton = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Agree2Button = New System.Windows.Forms.Button
        Me.AgreeButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'DenyButton
        '
        Me.DenyButton.BackColor = System.Drawing.SystemColors.Control
        Me.DenyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DenyButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DenyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DenyButton.Location = New System.Drawing.Point(232, 75)
        Me.DenyButton.Name = "DenyButton"
        Me.DenyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DenyButton.Size = New System.Drawing.Size(71, 34)
        Me.DenyButton.TabIndex = 6
        Me.DenyButton.Text = "Deny"
        Me.DenyButton.UseVisualStyleBackColor = False
        '
        'Agree2Button
        '
        Me.Agree2Button.BackColor = System.Drawing.SystemColors.Control
        Me.Agree2Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.Agree2Button.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Agree2Button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Agree2Button.Location = New System.Drawing.Point(108, 76)
        Me.Agree2Button.Name = "Agree2Button"
        Me.Agree2Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Agree2Button.Size = New System.Drawing.Size(86, 34)
        Me.Agree2Button.TabIndex = 5
        Me.Agree2Button.Text = "Agree && Add"
        Me.Agree2Button.UseVisualStyleBackColor = False
        '
        'AgreeButton
        '
        Me.AgreeButton.BackColor = System.Drawing.SystemColors.Control
        Me.AgreeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AgreeButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AgreeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AgreeButton.Location = New System.Drawing.Point(5, 76)
        Me.AgreeButton.Name = "AgreeButton"
        Me.AgreeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AgreeButton.Size = New System.Drawing.Size(71, 34)
        Me.AgreeButton.TabIndex = 4
        Me.AgreeButton.Text = "Agree"
        Me.AgreeButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(299, 62)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Label1"
        '
        'frmJalsaRelShowStatusRequest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 117)
        Me.ControlBox = False
        Me.Controls.Add(Me.Agree2Button)
        Me.Controls.Add(Me.AgreeButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DenyButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmJalsaRelShowStatusRequest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Status View Request"
        Me.ResumeLayout(False)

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
    Public WithEvents DenyButton As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Agree2Button As System.Windows.Forms.Button
    Public WithEvents AgreeButton As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
#End Region 
End Class
