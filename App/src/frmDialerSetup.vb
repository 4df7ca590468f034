''' <summary>
''' Edits six speed-dial slots, each made of a name box and a number box, and keeps them in the VB
''' GetSetting and SaveSetting store under application JalsaRelVOIP, section speeddial. Load fills
''' the twelve boxes from the keys labelN and numberN. Six KeyPress handlers limit what can be typed
''' in the number boxes to dial characters. The OK click writes all twelve boxes back under the same
''' keys. Slot N's name and number share the index N, so the key names in Load and in the OK handler
''' must stay matched.
''' </summary>
Public Class frmDialerSetup

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub

    Private Sub frmDialerSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetSetting returns its last argument when the key is absent, so on a first run every box
        ' starts empty instead of raising an error. Because the read happens on Load, each opening
        ' shows what OK last saved.
        SpeedLabel1.Text = GetSetting("JalsaRelVOIP", "speeddial", "label1", "")
        SpeedLabel2.Text = GetSetting("JalsaRelVOIP", "speeddial", "label2", "")
        SpeedLabel3.Text = GetSetting("JalsaRelVOIP", "speeddial", "label3", "")
        SpeedLabel4.Text = GetSetting("JalsaRelVOIP", "speeddial", "label4", "")
        SpeedLabel5.Text = GetSetting("JalsaRelVOIP", "speeddial", "label5", "")
        SpeedLabel6.Text = GetSetting("JalsaRelVOIP", "speeddial", "label6", "")

        ' Stored numbers are put straight into the boxes and do not pass through the KeyPress
        ' filter, so any characters already saved under numberN appear unchanged.
        SpeedPhone1.Text = GetSetting("JalsaRelVOIP", "speeddial", "number1", "")
        SpeedPhone2.Text = GetSetting("JalsaRelVOIP", "speeddial", "number2", "")
        SpeedPhone3.Text = GetSetting("JalsaRelVOIP", "speeddial", "number3", "")
        SpeedPhone4.Text = GetSetting("JalsaRelVOIP", "speeddial", "number4", "")
        SpeedPhone5.Text = GetSetting("JalsaRelVOIP", "speeddial", "number5", "")
        SpeedPhone6.Text = GetSetting("JalsaRelVOIP", "speeddial", "number6", "")
    End Sub

    Private Sub SpeedPhone1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone1.TextChanged
    End Sub

    ''' <summary>
    ''' Checks each typed character before it reaches the box. Leaving e.Handled False lets the
    ''' character through, and setting it True drops it. For example, typing 5, a, # leaves 5#. The
    ''' handlers for boxes 2 to 6 repeat this rule and must be kept identical.
    ''' </summary>
    Private Sub SpeedPhone1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone1.KeyPress
        Select Case e.KeyChar
            ' Digits, hash and star are the keypad characters, and the empty branch accepts them.
            ' The range compares character codes, so only 0 through 9 match it.
            Case "0"c To "9"c, "#"c, "*"c
            ' Backspace (character code 8) has to be let through explicitly, or Case Else would
            ' block deleting.
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                ' Suppresses everything else, such as letters, spaces and dashes.
                e.Handled = True
        End Select
    End Sub

    Private Sub SpeedPhone2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone2.TextChanged

    End Sub

    ''' <summary>
    ''' Same filter as SpeedPhone1_KeyPress, applied to box 2.
    ''' </summary>
    Private Sub SpeedPhone2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone2.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, "#"c, "*"c
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                e.Handled = True
        End Select
    End Sub

    Private Sub SpeedPhone3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone3.TextChanged

    End Sub

    Private Sub SpeedPhone3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SpeedPhone3.MouseMove

    End Sub

    Private Sub SpeedPhone3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone3.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, "#"c, "*"c
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                e.Handled = True
        End Select
    End Sub

    Private Sub SpeedPhone4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone4.TextChanged

    End Sub

    Private Sub SpeedPhone4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone4.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, "#"c, "*"c
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                e.Handled = True
        End Select
    End Sub

    Private Sub SpeedPhone5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone5.TextChanged

    End Sub

    Private Sub SpeedPhone5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone5.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, "#"c, "*"c
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                e.Handled = True
        End Select
    End Sub

    Private Sub SpeedPhone6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedPhone6.TextChanged

    End Sub

    Private Sub SpeedPhone6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SpeedPhone6.KeyUp

    End Sub

    Private Sub SpeedPhone6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SpeedPhone6.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, "#"c, "*"c
            Case ChrW(Keys.Back)
                ' Handle Backspace separately 
            Case Else       'Any other key
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes every slot back, including empty ones. Clearing a box therefore overwrites the stored
    ''' value with an empty string instead of keeping the old entry. Names are saved exactly as
    ''' typed, since the name boxes have no filter.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveSetting("JalsaRelVOIP", "speeddial", "label1", SpeedLabel1.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "label2", SpeedLabel2.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "label3", SpeedLabel3.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "label4", SpeedLabel4.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "label5", SpeedLabel5.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "label6", SpeedLabel6.Text)

        ' These number keys match those read in Load. Renaming one here but not in Load would
        ' leave that slot's saved number unread.
        SaveSetting("JalsaRelVOIP", "speeddial", "number1", SpeedPhone1.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "number2", SpeedPhone2.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "number3", SpeedPhone3.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "number4", SpeedPhone4.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "number5", SpeedPhone5.Text)
        SaveSetting("JalsaRelVOIP", "speeddial", "number6", SpeedPhone6.Text)
    End Sub
End Class
