Imports System.IO
Imports System.Runtime.InteropServices
Imports WOSI.NET.inTELIPhone
Imports System.Security.Cryptography
Imports System.Diagnostics.Process
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Public Class frmJalsaRelAccount
    ''' <summary>
    ''' Starts True on every load and is set False only after OK has saved the whole profile, so
    ''' code that reads it after the form closes can tell a saved profile from a cancelled one.
    ''' </summary>
    Public Cancel As Boolean
    ''' <summary>
    ''' Passed as the second argument of every AxInet1.OpenURL call in this form, and each result is
    ''' converted to text with CStr.
    ''' </summary>
    Const icString = 0
    ''' <summary>
    ''' Fills the text boxes from settings under "JalsaRelVOIP" / "JalsaRelProfile", with blank as
    ''' the default, and builds each combo box so that every item's item data holds the numeric code
    ''' that is stored. It then selects the first item whose item data equals the saved code. If no
    ''' item matches, the selection is left as it was.
    ''' </summary>
    Private Sub frmJalsaRelAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, X, IX As Long
        Dim a As String
        Dim b As String
        Dim FileNum As Integer

        ' Set first, so that closing through Cancel or the window's close box counts as cancelled
        ' and nothing is saved.
        Cancel = True

        JalsaRelID.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "")
        JalsaRelPassword.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "")
        ProfileEmail.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", "")
        ProfileFirstName.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilefirstname", "")
        ProfileLastName.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelastname", "")

        ' Each combo box gets a blank first item with item data 0, so a stored or default value of
        ' "0" selects the blank entry.
        ProfileGender.Items.Add("")
        VB6.SetItemData(ProfileGender, 0, 0)
        ProfileGender.Items.Add("Female")
        VB6.SetItemData(ProfileGender, 1, 1)
        ProfileGender.Items.Add("Male")
        VB6.SetItemData(ProfileGender, 2, 2)
        ' CShort raises an exception if the stored text is not numeric, so this setting must hold
        ' a number.
        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", "0"))
        ' Matches on item data rather than position, which keeps working when item positions and
        ' codes differ, as they do for years, countries and languages.
        For X = 0 To ProfileGender.Items.Count - 1
            If i = VB6.GetItemData(ProfileGender, X) Then
                ProfileGender.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileBirthDay.Items.Add("")
        VB6.SetItemData(ProfileBirthDay, 0, 0)
        ' For days, an item's position and its item data are the same number: position 5 is day 5.
        For X = 1 To 31
            ProfileBirthDay.Items.Add(CStr(X))
            VB6.SetItemData(ProfileBirthDay, X, X)
        Next
        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", "0"))
        For X = 0 To ProfileBirthDay.Items.Count - 1
            If i = VB6.GetItemData(ProfileBirthDay, X) Then
                ProfileBirthDay.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileBirthMonth.Items.Add("")
        VB6.SetItemData(ProfileBirthMonth, 0, 0)
        ProfileBirthMonth.Items.Add("January")
        VB6.SetItemData(ProfileBirthMonth, 1, 1)
        ProfileBirthMonth.Items.Add("February")
        VB6.SetItemData(ProfileBirthMonth, 2, 2)
        ProfileBirthMonth.Items.Add("March")
        VB6.SetItemData(ProfileBirthMonth, 3, 3)
        ProfileBirthMonth.Items.Add("April")
        VB6.SetItemData(ProfileBirthMonth, 4, 4)
        ProfileBirthMonth.Items.Add("May")
        VB6.SetItemData(ProfileBirthMonth, 5, 5)
        ProfileBirthMonth.Items.Add("June")
        VB6.SetItemData(ProfileBirthMonth, 6, 6)
        ProfileBirthMonth.Items.Add("July")
        VB6.SetItemData(ProfileBirthMonth, 7, 7)
        ProfileBirthMonth.Items.Add("August")
        VB6.SetItemData(ProfileBirthMonth, 8, 8)
        ProfileBirthMonth.Items.Add("September")
        VB6.SetItemData(ProfileBirthMonth, 9, 9)
        ProfileBirthMonth.Items.Add("October")
        VB6.SetItemData(ProfileBirthMonth, 10, 10)
        ProfileBirthMonth.Items.Add("November")
        VB6.SetItemData(ProfileBirthMonth, 11, 11)
        ProfileBirthMonth.Items.Add("December")
        VB6.SetItemData(ProfileBirthMonth, 12, 12)
        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", "0"))
        For X = 0 To ProfileBirthMonth.Items.Count - 1
            If i = VB6.GetItemData(ProfileBirthMonth, X) Then
                ProfileBirthMonth.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileBirthYear.Items.Add("")
        VB6.SetItemData(ProfileBirthYear, 0, 0)
        ' Position is X - 1899 because position 0 is the blank item. For example, 1900 goes to
        ' position 1 and 1985 to position 86. Item data holds the year itself, so the setting
        ' stores the year and not its position.
        For X = 1900 To Year(Now)
            ProfileBirthYear.Items.Add(CStr(X))
            VB6.SetItemData(ProfileBirthYear, X - 1899, X)
        Next
        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", "0"))
        For X = 0 To ProfileBirthYear.Items.Count - 1
            If i = VB6.GetItemData(ProfileBirthYear, X) Then
                ProfileBirthYear.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileCity.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecity", "")
        ProfileState.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilestate", "")

        ' The blank entry is selected before the list is filled, so an unmatched saved country
        ' leaves the blank entry selected, not nothing.
        ProfileCountry.Items.Add("")
        VB6.SetItemData(ProfileCountry, 0, 0)
        ProfileCountry.SelectedIndex = 0

        ' Looks for cc.def in the application folder. Without it, the list holds only the blank
        ' entry and two entries with the fixed codes 225 and 226.
        If Not File.Exists(VB6.GetPath & "\cc.def") Then
            ProfileCountry.Items.Add("UNITED KINGDOM")
            VB6.SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, 225)
            ProfileCountry.Items.Add("UNITED STATES")
            VB6.SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, 226)
        Else
            FileNum = FreeFile()
            FileOpen(FileNum, VB6.GetPath & "\cc.def", OpenMode.Input)

            ' Reads each line as a numeric code followed by a tab and a label. Val reads the
            ' leading number and stops at the tab, and the trimmed text after the first tab
            ' becomes the label. For example, "12<tab> Name " gives code 12 and label "Name". A
            ' line with no tab keeps its whole text as the label, and a line with no leading
            ' digits gets code 0.
            While Not EOF(FileNum)
                b = LineInput(FileNum)
                IX = CLng(Val(b))
                b = Mid(b, InStr(b, vbTab) + 1)
                b = Trim(b)
                a = b
                ProfileCountry.Items.Add(a)
                VB6.SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, IX)
            End While

            FileClose(FileNum)
        End If

        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", "0"))
        For X = 0 To ProfileCountry.Items.Count - 1
            If i = VB6.GetItemData(ProfileCountry, X) Then
                ProfileCountry.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileLanguage.Items.Add("")
        VB6.SetItemData(ProfileLanguage, 0, 0)

        ' Language entries come from ln.def in the application folder, using the same
        ' code-tab-label format as cc.def. Without the file, a single "English" entry with code 29
        ' is added.
        If Not File.Exists(VB6.GetPath & "\ln.def") Then
            ProfileLanguage.Items.Add("English")
            VB6.SetItemData(ProfileLanguage, 1, 29)
        Else
            FileNum = FreeFile()
            FileOpen(FileNum, VB6.GetPath & "\ln.def", OpenMode.Input)
            While Not EOF(FileNum)
                b = LineInput(FileNum)
                IX = CLng(Val(b))
                b = Mid(b, InStr(b, vbTab) + 1)
                b = Trim(b)
                a = b
                ProfileLanguage.Items.Add(a)
                VB6.SetItemData(ProfileLanguage, ProfileLanguage.Items.Count - 1, IX)
            End While

            FileClose(FileNum)
        End If

        ' The default of "29" matches the code of the fallback English entry, so on a first run
        ' that entry is selected.
        i = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", "29"))
        For X = 0 To ProfileLanguage.Items.Count - 1
            If i = VB6.GetItemData(ProfileLanguage, X) Then
                ProfileLanguage.SelectedIndex = X
                Exit For
            End If
        Next

        ProfileHomePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilehomephone", "")
        ProfileOfficePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileofficephone", "")
        ProfileMobilePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilemobilephone", "")
        ProfileAboutME.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileaboutme", "")
        ' The stored integer becomes the check state; the default "1" makes the box checked.
        ProfileDisplay.CheckState = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profiledisplay", "1"))
    End Sub

    ''' <summary>
    ''' Validates the form, calls the directory server only when the ID, password or email differs
    ''' from the stored value, then saves every field and closes the form. Each early exit leaves
    ''' the form open with the user's edits in place.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'OK operation

        JalsaRelID.Text = Trim(JalsaRelID.Text)
        ' Trim has already removed any leading and trailing spaces, so this only rejects spaces
        ' inside the ID.
        If InStr(JalsaRelID.Text, " ") > 0 Then
            MsgBox("You cannot have spaces in your directory ID")
            Exit Sub
        End If

        JalsaRelPassword.Text = Trim(JalsaRelPassword.Text)
        ' The comparison ignores case, so a change in case only skips the server call, yet the new
        ' casing is still saved below.
        If (LCase(JalsaRelID.Text) <> LCase(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))) Or _
              (LCase(JalsaRelPassword.Text) <> LCase(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))) Or _
              (LCase(ProfileEmail.Text) <> LCase(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", ""))) Then

            ' The buttons stay disabled during the network calls, and each exit path below enables
            ' them again and restores the cursor.
            btnOK.Enabled = False
            btnCancel.Enabled = False


            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' When both the ID and the password are blank, no check or server call is made and the
            ' profile is saved locally with blank credentials. That includes the case where only
            ' the email changed.
            If Len(JalsaRelID.Text) > 0 Or Len(JalsaRelPassword.Text) > 0 Then

                ' Length is measured after Trim. For example, "abc12" has 5 characters and is
                ' rejected.
                If Len(JalsaRelID.Text) < 6 Then
                    MsgBox("The ID should be at least 6 characters")
                    btnOK.Enabled = True
                    btnCancel.Enabled = True
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    JalsaRelID.Focus()
                    Exit Sub
                End If

                If Len(JalsaRelPassword.Text) < 6 Then
                    MsgBox("The Password should be at least 6 characters")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    btnOK.Enabled = True
                    btnCancel.Enabled = True

                    JalsaRelPassword.Focus()
                    Exit Sub
                End If

                If Not Routines.ValidateEmailAddress(ProfileEmail.Text) Then
                    MsgBox("Please enter a valid email address")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    btnOK.Enabled = True
                    btnCancel.Enabled = True
                    ProfileEmail.Focus()
                    Exit Sub
                End If

                Dim s As String
                ' Makes two requests in a row through the same AxInet1 control: GetIPAddress
                ' first, then the update. An empty return means success; any other text is shown
                ' to the user and the form stays open.
                s = UpdateDirectory(JalsaRelID.Text, JalsaRelPassword.Text, GetIPAddress("WAN"))
                If Len(s) > 0 Then
                    MsgBox(s)
                    btnOK.Enabled = True
                    btnCancel.Enabled = True
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If
        ' Reached in three ways: the credentials did not change, the credentials are blank, or the
        ' directory update succeeded.
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", JalsaRelID.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", JalsaRelPassword.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilefirstname", ProfileFirstName.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelastname", ProfileLastName.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", ProfileEmail.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecity", ProfileCity.Text)

        ' No selection is saved as "0". Otherwise the selected item's code is saved, and Load
        ' looks it up again by item data.
        If ProfileCountry.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", CStr(VB6.GetItemData(ProfileCountry, ProfileCountry.SelectedIndex)))
        End If

        If ProfileGender.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", CStr(VB6.GetItemData(ProfileGender, ProfileGender.SelectedIndex)))
        End If

        If ProfileBirthDay.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", CStr(VB6.GetItemData(ProfileBirthDay, ProfileBirthDay.SelectedIndex)))
        End If

        If ProfileBirthMonth.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", CStr(VB6.GetItemData(ProfileBirthMonth, ProfileBirthMonth.SelectedIndex)))
        End If

        If ProfileBirthYear.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", CStr(VB6.GetItemData(ProfileBirthYear, ProfileBirthYear.SelectedIndex)))
        End If

        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilestate", ProfileState.Text)

        If ProfileLanguage.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", CStr(VB6.GetItemData(ProfileLanguage, ProfileLanguage.SelectedIndex)))
        End If

        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilehomephone", ProfileHomePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileofficephone", ProfileOfficePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilemobilephone", ProfileMobilePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileaboutme", ProfileAboutME.Text)
        ' The check state is stored as integer text, which Load reads back with CShort.
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profiledisplay", CStr(CInt(ProfileDisplay.CheckState)))
        Cancel = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without saving anything, so Cancel keeps the True value set in Load.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds a GET query from the arguments and the form fields, requests it, and reads the reply
    ''' by searching for response tags. It returns "" on success, otherwise the message to show.
    ''' </summary>
    Function UpdateDirectory(ByVal OceanID As String, ByVal OceanP As String, _
    ByVal oceanIP As String) As String
        Dim URL As String
        Dim Profileurl As String
        Dim Successful As Boolean
        Dim Status As String

        Status = ""

        ' The ID, password and text fields go through Routines.UrlEncode; the IP address is
        ' appended as it is.
        Profileurl = "http://directory.example/asp/directory_update.asp?ID=" & Routines.UrlEncode(OceanID)

        Profileurl = Profileurl & "&P=" & Routines.UrlEncode(OceanP)
        Profileurl = Profileurl & "&IP=" & oceanIP

        ' Optional fields are added only when they are not empty, so the server receives no
        ' parameter at all rather than an empty one.
        If Len(ProfileFirstName.Text) > 0 Then
            Profileurl = Profileurl & "&FN=" & Routines.UrlEncode(ProfileFirstName.Text)
        End If

        If Len(ProfileLastName.Text) > 0 Then
            Profileurl = Profileurl & "&LN=" & Routines.UrlEncode(ProfileLastName.Text)
        End If

        If Len(ProfileEmail.Text) > 0 Then
            Profileurl = Profileurl & "&EM=" & Routines.UrlEncode(ProfileEmail.Text)
        End If

        If Len(ProfileCity.Text) > 0 Then
            Profileurl = Profileurl & "&CT=" & Routines.UrlEncode(ProfileCity.Text)
        End If

        ' CN and PD are always sent. CN is 0 when no country is selected.
        If ProfileCountry.SelectedIndex = -1 Then
            Profileurl = Profileurl & "&CN=0"
        Else
            Profileurl = Profileurl & "&CN=" & CStr(VB6.GetItemData(ProfileCountry, ProfileCountry.SelectedIndex))
        End If

        Profileurl = Profileurl & "&PD=" & CStr(CInt(ProfileDisplay.CheckState))

        ' Stops any request still pending on the AxInet1 control, which this form uses for all
        ' three of its requests.
        AxInet1.Cancel()

        URL = ""

        ' Any exception is caught and ignored, which leaves URL as "" so that it is treated as a
        ' connection failure.
        Try
            URL = CStr(AxInet1.OpenURL(Profileurl, icString))
        Catch

        End Try

        ' A reply containing the OK response leaves Status as "", which means success. A reply
        ' containing the ERROR response sets the ID/email message and keeps Successful True, so
        ' that message is returned. Any other reply, including an empty one, ends with the
        ' connection message.
        Successful = True

        If URL = "" Then Successful = False
        If InStr(URL, "<RESPONSE>") = 0 Then Successful = False

        If InStr(URL, "<RESPONSE>OK</RESPONSE>") > 0 Then
            'ok
        Else
            If InStr(URL, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
                Status = "If you used this id before, then you have entered an invalid password and/or email address." & vbCrLf & "If you are entering a new ID then this ID/and or email address already exists."
            Else
                Successful = False
            End If

        End If

        ' Overwrites any earlier Status, so a failed request always returns the connection
        ' message.
        If Not Successful Then
            Status = "Could not connect to internet, please check connection"
        End If

        UpdateDirectory = Status

    End Function

    ''' <summary>
    ''' First asks the directory service for the caller's address and takes the text between
    ''' "&lt;IP_ADDRESS&gt;" and the next "&lt;". If that fails, it looks through local adapters. It
    ''' returns "" when neither source gives an address.
    ''' </summary>
    Private Function GetIPAddress(ByVal Adapter As String) As String
        Dim Successful As Boolean
        Dim IPAddress As String
        Dim Result As String
        Dim URL As String

        IPAddress = ""

        AxInet1.Cancel()

        URL = "http://directory.example/asp/stunned.asp"

        Result = ""

        Try
            Result = CStr(AxInet1.OpenURL(URL, icString))
        Catch

        End Try

        Successful = True

        If Result = "" Then Successful = False
        If InStr(Result, "<IP_ADDRESS>") = 0 Then Successful = False

        If Successful Then
            ' Adding 12 skips the 12 characters of "<IP_ADDRESS>" itself. For example,
            ' "x<IP_ADDRESS>abc</IP_ADDRESS>" leaves "abc</IP_ADDRESS>".
            IPAddress = Mid(Result, InStr(Result, "<IP_ADDRESS>") + 12)
            ' Keeps the characters before the next "<", so "abc</IP_ADDRESS>" becomes "abc".
            IPAddress = Mid(IPAddress, 1, InStr(IPAddress, "<") - 1)
        Else
            ' "Dialup Adapter" is searched as "WAN". Any other name, such as the "WAN" passed by
            ' btnOK_Click, is searched as given.
            Select Case Adapter

                Case "Dialup Adapter"
                    Adapter = "WAN"

            End Select

            ' Queries WMI for IP-enabled adapters and takes the first one whose Description
            ' contains the adapter text.
            Dim colAdapters
            Dim objAdapter
            colAdapters = GetObject("winmgmts:").execquery("SELECT * FROM Win32_NetworkAdapterConfiguration where IPEnabled=True")

            For Each objAdapter In colAdapters
                If InStr(1, objAdapter.Description, Adapter) > 0 Then
                    ' Takes the adapter's first IP address. If no adapter matches, IPAddress stays
                    ' "".
                    IPAddress = objAdapter.IPAddress(0)
                    Exit For
                End If
            Next
        End If

        GetIPAddress = IPAddress
    End Function

    ''' <summary>
    ''' Asks the server to email the account details for the entered address. Success is judged only
    ''' by whether the reply contains "&lt;OK&gt;", and the form fields are not changed.
    ''' </summary>
    Private Sub btnRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieve.Click
        Dim ProfileURL, XMLResponse As String
        Dim LookupDirectoryStatus As Boolean

        If ProfileEmail.Text.Length = 0 Then
            MsgBox("Please enter an e-mail address you want to retrieve the id and password for")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ProfileURL = "http://directory.example/asp/retrieve_password.asp?em=" & Routines.UrlEncode(ProfileEmail.Text)

        AxInet1.Cancel()

        XMLResponse = ""

        Try
            XMLResponse = CStr(AxInet1.OpenURL(ProfileURL, icString))
        Catch

        End Try

        ' Starts as not successful, so an empty reply from a failed or aborted request, or any
        ' reply without "<OK>", shows the connection message.
        LookupDirectoryStatus = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If XMLResponse = "" Then LookupDirectoryStatus = False

        If InStr(XMLResponse, "<OK>") > 0 Then
            LookupDirectoryStatus = True
        End If

        If Not LookupDirectoryStatus Then
            MsgBox("Could not connect to the internet, please check your settings and try again")
            Exit Sub
        End If

        ' Shown only after "<OK>" is found, and it repeats the email text as entered.
        MsgBox("The account details linked to this email address have been sent to " & ProfileEmail.Text)
    End Sub
End Class
