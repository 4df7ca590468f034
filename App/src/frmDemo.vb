''' <summary>
''' Trial-version dialog. The caller runs ShowDemo or ShowExpired before showing the form. That call
''' sets the message and, when the trial has expired, makes the Continue button close the dialog
''' with Cancel. Other buttons launch the unlock program or open the purchase page.
''' </summary>
Public Class frmDemo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnActivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' The unlock program must sit beside this executable. If it is found, it is started with
        ' activation.AuthorizeFile as its argument, and End then stops this application at once,
        ' without closing forms normally.
        If System.IO.File.Exists(Application.StartupPath & "\unlock.exe") Then
            Process.Start(Application.StartupPath & "\unlock.exe ", activation.AuthorizeFile)
            End
        Else
            MsgBox("Could not find unlock.exe, please reinstall software")
        End If
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        Process.Start("IExplore.exe", "www.shop-portal.example/purchase.asp")
    End Sub

    Private Sub frmDemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

    End Sub

    Public Sub ShowExpired()
        ' The caller sees DialogResult.Cancel, which marks the expired case.
        btnContinue.DialogResult = Windows.Forms.DialogResult.Cancel
        btnContinue.Text = "Cancel"
        Label1.Text = "Your Evaluation period has expired. Please order your full copy of the software"
        Label1.Text = Label1.Text & vbCrLf & "Click on the Purchase button to go to our website for our Very Latest Special Offers"
    End Sub
    Public Sub ShowDemo()
        ' The day count comes from activation.DemoDays.
        Label1.Text = "This is a fully functioning demo version." & vbCrLf & "This program will run for " & activation.DemoDays.ToString & " days."
        Label1.Text = Label1.Text & vbCrLf & "Click on the Purchase button to go to our website for our Very Latest Special Offers"

    End Sub
End Class
