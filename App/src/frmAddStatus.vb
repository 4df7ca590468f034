Public Class frmAddStatus
	Inherits System.Windows.Forms.Form
	Public cancel As Boolean
	
	Private Sub frmAddStatus_Load _
	(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles MyBase.Load
		
		' Stays True unless OK passes its checks, so any other way out reports a cancel.
		cancel = True
		NewStatusBox.Text = ""
		
	End Sub
	
	Private Sub Label1_Click _
	(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles Label1.Click
		
	End Sub
	
	Private Sub NewStatusBox_TextChanged _
	(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles NewStatusBox.TextChanged
		
	End Sub
	
	Private Sub NewStatusBox_KeyPress _
	(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
	Handles NewStatusBox.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		Select Case KeyAscii
			' Backspace must stay allowed here or nothing typed could be deleted.
			Case 8, 32 '8 is backspace
				'32 is space
				'these are allowed
			Case 48 To 57, 65 To 90, 97 To 122 '48 to 57 are numbers
				'65 to 90 is A to Z
				'97 to 122 is a to z
				'these do not have to be checked
			Case Else
				'every other value is not allowed
				'so set keyascii to 0 to not display
				'this value
				KeyAscii = 0
		End Select
		
		If KeyAscii = 0 Then
			' Marking the key handled keeps it out of the box.
			e.Handled = True
		End If
		
	End Sub
	
	Private Sub btnOK_Click _
	(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles btnOK.Click
		
		' Trimmed first so spaces alone count as empty and the kept text carries no outer spaces.
		NewStatusBox.Text = Trim(NewStatusBox.Text)
		If NewStatusBox.Text = "" Then Exit Sub
		
		Dim LoopCount As Integer
		
		For LoopCount = 0 To dialerwindow.StatusDisplay.Items.Count - 1
			Try
				' Compared without case, so "Busy" matches "busy".
				If LCase(dialerwindow.StatusDisplay.Items.Item(LoopCount)) = LCase(NewStatusBox.Text) Then
					MsgBox("This status already exists")
					Exit Sub
				End If
			Catch
			End Try
		Next LoopCount
		
		cancel = False
		Me.Close()
		
	End Sub
	
	Private Sub btnCancel_Click _
	(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles btnCancel.Click
		Me.Close()
	End Sub
End Class
