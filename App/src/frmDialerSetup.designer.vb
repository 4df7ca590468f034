<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDialerSetup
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SpeedLabel1 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedLabel2 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedLabel3 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedLabel6 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedLabel5 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedLabel4 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone6 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone5 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone4 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents SpeedPhone1 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SpeedPhone6 = New System.Windows.Forms.TextBox
        Me.SpeedPhone5 = New System.Windows.Forms.TextBox
        Me.SpeedPhone4 = New System.Windows.Forms.TextBox
        Me.SpeedPhone3 = New System.Windows.Forms.TextBox
        Me.SpeedPhone2 = New System.Windows.Forms.TextBox
        Me.SpeedPhone1 = New System.Windows.Forms.TextBox
        Me.SpeedLabel6 = New System.Windows.Forms.TextBox
        Me.SpeedLabel5 = New System.Windows.Forms.TextBox
        Me.SpeedLabel4 = New System.Windows.Forms.TextBox
        Me.SpeedLabel3 = New System.Windows.Forms.TextBox
        Me.SpeedLabel2 = New System.Windows.Forms.TextBox
        Me.SpeedLabel1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(105, 201)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(185, 201)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "&Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SpeedPhone6)
        Me.GroupBox1.Controls.Add(Me.SpeedPhone5)
        Me.GroupBox1.Controls.Add(Me.SpeedPhone4)
        Me.GroupBox1.Controls.Add(Me.SpeedPhone3)
        Me.GroupBox1.Controls.Add(Me.SpeedPhone2)
        Me.GroupBox1.Controls.Add(Me.SpeedPhone1)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel6)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel5)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel4)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel3)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel2)
        Me.GroupBox1.Controls.Add(Me.SpeedLabel1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 183)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customize Button title and phone number"
        '
        'SpeedPhone6
        '
        Me.SpeedPhone6.Location = New System.Drawing.Point(150, 156)
        Me.SpeedPhone6.MaxLength = 30
        Me.SpeedPhone6.Name = "SpeedPhone6"
        Me.SpeedPhone6.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone6.TabIndex = 11
        Me.SpeedPhone6.Text = "TextBox6"
        '
        'SpeedPhone5
        '
        Me.SpeedPhone5.Location = New System.Drawing.Point(150, 134)
        Me.SpeedPhone5.MaxLength = 30
        Me.SpeedPhone5.Name = "SpeedPhone5"
        Me.SpeedPhone5.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone5.TabIndex = 9
        Me.SpeedPhone5.Text = "TextBox7"
        '
        'SpeedPhone4
        '
        Me.SpeedPhone4.Location = New System.Drawing.Point(150, 112)
        Me.SpeedPhone4.MaxLength = 30
        Me.SpeedPhone4.Name = "SpeedPhone4"
        Me.SpeedPhone4.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone4.TabIndex = 7
        Me.SpeedPhone4.Text = "TextBox8"
        '
        'SpeedPhone3
        '
        Me.SpeedPhone3.Location = New System.Drawing.Point(150, 90)
        Me.SpeedPhone3.MaxLength = 30
        Me.SpeedPhone3.Name = "SpeedPhone3"
        Me.SpeedPhone3.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone3.TabIndex = 5
        Me.SpeedPhone3.Text = "TextBox9"
        '
        'SpeedPhone2
        '
        Me.SpeedPhone2.Location = New System.Drawing.Point(150, 68)
        Me.SpeedPhone2.MaxLength = 30
        Me.SpeedPhone2.Name = "SpeedPhone2"
        Me.SpeedPhone2.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone2.TabIndex = 3
        Me.SpeedPhone2.Text = "TextBox10"
        '
        'SpeedPhone1
        '
        Me.SpeedPhone1.Location = New System.Drawing.Point(150, 46)
        Me.SpeedPhone1.MaxLength = 30
        Me.SpeedPhone1.Name = "SpeedPhone1"
        Me.SpeedPhone1.Size = New System.Drawing.Size(196, 20)
        Me.SpeedPhone1.TabIndex = 1
        Me.SpeedPhone1.Text = "TextBox11"
        '
        'SpeedLabel6
        '
        Me.SpeedLabel6.Location = New System.Drawing.Point(37, 156)
        Me.SpeedLabel6.MaxLength = 15
        Me.SpeedLabel6.Name = "SpeedLabel6"
        Me.SpeedLabel6.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel6.TabIndex = 10
        Me.SpeedLabel6.Text = "TextBox3"
        '
        'SpeedLabel5
        '
        Me.SpeedLabel5.Location = New System.Drawing.Point(37, 134)
        Me.SpeedLabel5.MaxLength = 15
        Me.SpeedLabel5.Name = "SpeedLabel5"
        Me.SpeedLabel5.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel5.TabIndex = 8
        Me.SpeedLabel5.Text = "TextBox4"
        '
        'SpeedLabel4
        '
        Me.SpeedLabel4.Location = New System.Drawing.Point(37, 112)
        Me.SpeedLabel4.MaxLength = 15
        Me.SpeedLabel4.Name = "SpeedLabel4"
        Me.SpeedLabel4.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel4.TabIndex = 6
        Me.SpeedLabel4.Text = "TextBox5"
        '
        'SpeedLabel3
        '
        Me.SpeedLabel3.Location = New System.Drawing.Point(37, 90)
        Me.SpeedLabel3.MaxLength = 15
        Me.SpeedLabel3.Name = "SpeedLabel3"
        Me.SpeedLabel3.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel3.TabIndex = 4
        Me.SpeedLabel3.Text = "TextBox2"
        '
        'SpeedLabel2
        '
        Me.SpeedLabel2.Location = New System.Drawing.Point(37, 68)
        Me.SpeedLabel2.MaxLength = 15
        Me.SpeedLabel2.Name = "SpeedLabel2"
        Me.SpeedLabel2.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel2.TabIndex = 2
        Me.SpeedLabel2.Text = "TextBox1"
        '
        'SpeedLabel1
        '
        Me.SpeedLabel1.Location = New System.Drawing.Point(37, 46)
        Me.SpeedLabel1.MaxLength = 15
        Me.SpeedLabel1.Name = "SpeedLabel1"
        Me.SpeedLabel1.Size = New System.Drawing.Size(106, 20)
        Me.SpeedLabel1.TabIndex = 0
        Me.SpeedLabel1.Text = "Title1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(149, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Phone Number"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(37, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Button Title"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "6"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "5"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 18)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "4"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "3"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1"
        '
        'frmDialerSetup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(363, 228)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDialerSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Program Speed Dialer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
