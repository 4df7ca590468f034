<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuestion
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
        Me.Btn2 = New System.Windows.Forms.Button
        Me.Btn1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Btn3 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Btn2
        '
        Me.Btn2.Location = New System.Drawing.Point(138, 44)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(72, 23)
        Me.Btn2.TabIndex = 119
        Me.Btn2.Text = "&New"
        '
        'Btn1
        '
        Me.Btn1.Location = New System.Drawing.Point(58, 44)
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(72, 23)
        Me.Btn1.TabIndex = 120
        Me.Btn1.Text = "&Select"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(308, 13)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "Do you want to select an existing channel or create a new one?"
        '
        'Btn3
        '
        Me.Btn3.Location = New System.Drawing.Point(216, 44)
        Me.Btn3.Name = "Btn3"
        Me.Btn3.Size = New System.Drawing.Size(72, 23)
        Me.Btn3.TabIndex = 122
        Me.Btn3.Text = "&Cancel"
        '
        'frmQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 79)
        Me.ControlBox = False
        Me.Controls.Add(Me.Btn3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btn2)
        Me.Controls.Add(Me.Btn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmQuestion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Question"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn2 As System.Windows.Forms.Button
    Friend WithEvents Btn1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn3 As System.Windows.Forms.Button

End Class
