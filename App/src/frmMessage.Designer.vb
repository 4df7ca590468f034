Option Strict Off
Option Explicit On
Partial Class frmMessage
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DoNotShowMessage As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.DoNotShowMessage = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(368, 41)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The program will be minimized in the system tray. You can close this app by going" & _
            " to the system tray and select 'Exit' on it's menu"
        '
        'DoNotShowMessage
        '
        Me.DoNotShowMessage.Location = New System.Drawing.Point(10, 48)
        Me.DoNotShowMessage.Name = "DoNotShowMessage"
        Me.DoNotShowMessage.Size = New System.Drawing.Size(350, 24)
        Me.DoNotShowMessage.TabIndex = 1
        Me.DoNotShowMessage.Text = "Do not show this message again"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(160, 84)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "&OK"
        '
        'frmMessage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(393, 118)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.DoNotShowMessage)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JalsaRel VoIP"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
