''' <summary>
''' Asks a question with three choices. Each button stores 1, 2 or 3 in Answer and hides the form,
''' so the caller reads Answer afterwards.
''' </summary>
Public Class frmQuestion

    ''' <summary>
    ''' Answer stays 0 until a button is clicked, and keeps its last value if the form is shown
    ''' again.
    ''' </summary>
    Public Answer As Long

    Private Sub frmQuestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click
        Answer = 1
        Me.Hide()
    End Sub

    Private Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.Click
        Answer = 2
        Me.Hide()
    End Sub

    Private Sub Btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3.Click
        Answer = 3
        Me.Hide()
    End Sub
End Class
