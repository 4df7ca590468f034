' Handles placing, answering and redialing calls, muting, the incoming-call log view, phonebook
' entry editing, SIP profile unregistration and registration, external dial requests and program
' shutdown for the main dialer form. DialNumber is reached from the redial button and from
' CheckForDialing, which runs when the form receives the WM_USER + 1 message. It checks the saved
' audio devices and the number, then leaves the actual call to InterDialDelayTimer. Registration
' is a chain of events: RegisterTimer_Elapsed starts one profile at a time and records its index
' in ProfileToRegister. ipClient_ProfileUnregistered uses that same index to walk forward through
' the profiles before calling RegisterProfiles. Several label and panel MouseMove handlers let the
' user drag the form by those controls.
#Region "Imports"
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Windows.Forms.Clipboard
Imports System.Runtime.InteropServices
#End Region

Partial Public Class maindialer
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Finds the phonebook row from the selected tree node's Tag, or its parent's, or its
	''' grandparent's, whichever first starts with "N". The digits after "N" are the row index,
	''' optionally followed by ";" and more text. The edit dialog is filled from that row, and on OK
	''' the row is replaced.
	''' </summary>
	Private Sub EditPhoneEntry()

		Dim editPhoneEntryForm As New addeditphonebookentry

		If PhoneListBox.SelectedNode Is Nothing Then
			Exit Sub
		End If

		' -1 stays as the "no row found" marker when none of the three levels has an "N" tag, and
		' the method then exits without showing the dialog.
		Dim ph As Integer = -1

		If (Mid(CStr(PhoneListBox.SelectedNode.Tag), 1, 1) = "N") Then
			If PhoneListBox.SelectedNode.Tag.ToString.LastIndexOf(";") > 0 Then
				' For a tag "N12;x", InStr finds ";" at position 4, so Mid starts at 2 and takes 4
				' - 2 = 2 characters, giving row 12.
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Tag), 2, InStr(CStr(PhoneListBox.SelectedNode.Tag), ";") - 2))
			Else
				' Without a ";" the whole rest of the tag is the index, so "N7" gives row 7.
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Tag), 2))
			End If
		ElseIf Mid(CStr(PhoneListBox.SelectedNode.Parent.Tag), 1, 1) = "N" Then
			If PhoneListBox.SelectedNode.Parent.Tag.ToString.LastIndexOf(";") > 0 Then
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Parent.Tag), 2, InStr(CStr(PhoneListBox.SelectedNode.Parent.Tag), ";") - 2))
			Else
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Parent.Tag), 2))
			End If
		ElseIf Mid(CStr(PhoneListBox.SelectedNode.Parent.Parent.Tag), 1, 1) = "N" Then
			If PhoneListBox.SelectedNode.Parent.Parent.Tag.ToString.LastIndexOf(";") > 0 Then
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Parent.Parent.Tag), 2, InStr(CStr(PhoneListBox.SelectedNode.Parent.Parent.Tag), ";") - 2))
			Else
				ph = CInt(Mid(CStr(PhoneListBox.SelectedNode.Parent.Parent.Tag), 2))
			End If
		End If

		If ph = -1 Then
			Exit Sub
		End If

		editPhoneEntryForm.Text = "Edit Phonebook Entry"
		If Not PhoneBookDataView.Item(ph).Item("Name") Is Nothing Then
			editPhoneEntryForm.txtName.Text = CStr(PhoneBookDataView.Item(ph).Item("Name"))
		End If

		If Not IsDBNull(PhoneBookDataView.Item(ph).Item("PhoneNumber")) Then
			editPhoneEntryForm.txtPhoneNumber.Text = CStr(PhoneBookDataView.Item(ph).Item("PhoneNumber"))
		End If

		If Not IsDBNull(PhoneBookDataView.Item(ph).Item("Extras1")) Then
			editPhoneEntryForm.txtMobile.Text = CStr(PhoneBookDataView.Item(ph).Item("Extras1"))
		End If

		If Not IsDBNull(PhoneBookDataView.Item(ph).Item("Extras2")) Then
			editPhoneEntryForm.txtJalsaRelID.Text = CStr(PhoneBookDataView.Item(ph).Item("Extras2"))
			' The loaded value is also kept in the Tag, so the dialog holds the original alongside
			' whatever the user types into the box.
			editPhoneEntryForm.txtJalsaRelID.Tag = editPhoneEntryForm.txtJalsaRelID.Text
		End If

		If Not IsDBNull(PhoneBookDataView.Item(ph).Item("Favourite")) Then
			' The stored integer maps directly onto CheckState: 0 is Unchecked, 1 is Checked and 2
			' is Indeterminate.
			editPhoneEntryForm.chkFavourite.CheckState = CType(CInt(PhoneBookDataView.Item(ph).Item("Favourite")), CheckState)
		End If

		If Not IsDBNull(PhoneBookDataView.Item(ph).Item("ringtone")) Then
			editPhoneEntryForm.txtRingtone.Text = CStr(PhoneBookDataView.Item(ph).Item("ringtone"))

		End If

		' TopWindow refers to the dialog only while ShowDialog blocks and is cleared as soon as
		' the dialog closes.
		TopWindow = editPhoneEntryForm

		editPhoneEntryForm.ShowDialog()
		TopWindow = Nothing

		If editPhoneEntryForm.DialogResult = DialogResult.OK Then
			' An edit is done as delete plus add. The PhoneBookID is one more than the highest one
			' left, rather than carried over from the old row.
			PhoneBookDataView.Delete(ph)
			' AddPhoneEntry reads its values from the dialog's fields, so the dialog is disposed
			' only after this call.
			AddPhoneEntry(editPhoneEntryForm)

		End If

		editPhoneEntryForm.Dispose()

	End Sub

	Private Sub DialNumber()
		Dim audioidx As Integer
		Dim audioDevices() As String
		Dim adidx As Integer
		Dim InputDevice, OutputDevice As String

		Application.DoEvents()

		Dim line As Integer

		line = GetWhichLine()

		If CallConnected(line) = True Then
			Exit Sub
		End If

		If PSettings.EnableDebug Then
			ToDebug("DialNumber")
		End If

		If btnDial.Text = "Dial" Then

			' Device names come from the per-user settings written with SaveSetting. An empty name
			' means there is no preference, so the matching step for that device is skipped.
			InputDevice = Trim(CStr(GetSetting("JalsaRelVOIP", "audiosettings", "inputdevice", "")))
			OutputDevice = Trim(CStr(GetSetting("JalsaRelVOIP", "audiosettings", "outputdevice", "")))

			audioDevices = ipClient.GetAudioInputDevices()

			If InputDevice.Length > 0 Then
				audioidx = -1
				audioDevices = ipClient.GetAudioInputDevices()
				' Names are compared trimmed and lower-cased, so a saved " USB Headset " matches
				' "usb headset". The index of the first match becomes the device ID.
				For adidx = 0 To UBound(audioDevices)
					If Trim(LCase(InputDevice)) = Trim(LCase(audioDevices(adidx))) Then
						audioidx = adidx
						Exit For
					End If
				Next adidx
				' If the saved device is absent, the dial is abandoned before any button or status
				' changes, and the user is asked to reconnect it.
				If audioidx = -1 Then
					MsgBox("Please reconnect your " & InputDevice)
					Exit Sub
				End If
				If audioidx <> ipClient.GetAudioInputDeviceID(1) Then
					Try
						ipClient.SetAudioInputDeviceIDAll(audioidx)
					Catch ex As Exception

					End Try
				End If
			End If

			' Same matching and switching as for the input device, using the output device list.
			If OutputDevice.Length > 0 Then
				audioidx = -1
				audioDevices = ipClient.GetAudioOutputDevices()
				For adidx = 0 To UBound(audioDevices)
					If Trim(LCase(OutputDevice)) = Trim(LCase(audioDevices(adidx))) Then
						audioidx = adidx
						Exit For
					End If
				Next adidx
				If audioidx = -1 Then
					MsgBox("Please reconnect your " & OutputDevice)
					Exit Sub
				End If
				If audioidx <> ipClient.GetAudioOutputDeviceID(1) Then
					Try
						ipClient.SetAudioOutputDeviceIDAll(audioidx)
					Catch ex As Exception

					End Try
				End If
			End If

			Application.DoEvents()
			NumberToDial.Text = Trim(NumberToDial.Text)


			' A number that is empty after trimming ends the dial quietly, with the buttons left
			' as they were.
			If Len(NumberToDial.Text) = 0 Then
				Exit Sub
			End If
			' LastNumberDialled is what the redial button puts back into NumberToDial.
			LastNumberDialled = Trim(NumberToDial.Text)
			btnDial.Enabled = False

			btnHangup.Enabled = False
			' Stopping ClearStatusBoxTimer keeps "Setting Up Call" from being blanked by
			' ClearStatusBoxTimer_Tick.
			ClearStatusBoxTimer.Enabled = False
			StatusBox.Text = "Setting Up Call"
			Application.DoEvents()
			' The Tag records the "interdialtimer" stage, so hang-up is enabled while the call is
			' still waiting on InterDialDelayTimer rather than placed.
			btnHangup.Tag = "interdialtimer"
			btnHangup.Enabled = True
			InterDialDelayTimer.Enabled = True
		ElseIf btnDial.Text = "Answer" Then

			btnDial.Enabled = False

			ipClient.AnswerCall(1)

			AnswerMachineTimer1.Stop()
			If PSettings.EnableDebug Then
				ToDebug("DialNumber - after AnswerCall")
			End If
		End If

	End Sub

	''' <summary>
	''' One-shot: the timer disables itself, so each start clears the status text exactly once.
	''' </summary>
	Private Sub ClearStatusBoxTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearStatusBoxTimer.Tick
		ClearStatusBoxTimer.Enabled = False
		StatusBox.Text = ""

	End Sub

	''' <summary>
	''' Shows the pressed image for a left press only; the right button leaves the image alone.
	''' </summary>
	Private Sub btnRedial_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRedial.MouseDown
		If e.Button = MouseButtons.Right Then
			Exit Sub
		End If
		btnRedial.Image = functionImages.Images(0)

	End Sub

	Private Sub btnRedial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRedial.MouseUp

		' The normal image is restored for any button, but only a non-right release goes on to
		' redial.
		btnRedial.Image = functionImages.Images(1)

		If e.Button = MouseButtons.Right Then
			Exit Sub
		End If

		' Redial goes through DialNumber, so it only dials when btnDial reads "Dial" and passes
		' the same device and number checks.
		NumberToDial.Text = LastNumberDialled
		Application.DoEvents()
		If PSettings.EnableDebug Then
			ToDebug("btnRedial_MouseUp - b4 DialNumber")
		End If
		DialNumber()
		If PSettings.EnableDebug Then
			ToDebug("btnRedial_MouseUp - after DialNumber")
		End If
	End Sub

	Private Sub btnMute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMute.Click

	End Sub

	''' <summary>
	''' Image 3 is the unmuted look and image 2 the muted look. A right click, an idle line or an
	''' answer machine in progress resets the image to unmuted without touching the mute state;
	''' otherwise the line's input mute is toggled.
	''' </summary>
	Private Sub btnMute_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMute.MouseUp

		Dim line As Integer
		line = GetWhichLine()
		If e.Button = MouseButtons.Right Then
			btnMute.ImageIndex = 3
			Exit Sub
		End If
		If Not ipClient.LineInUse(line) Then
			btnMute.ImageIndex = 3
			Exit Sub
		End If
		' An AnswerMachineStatus above ANS_Idle means the answer machine is busy on this line, so
		' mute is not changed.
		If AnswerMachineStatus(line) > ANS_Idle Then
			btnMute.ImageIndex = 3
			Exit Sub
		End If
		If ipClient.GetMuteInput(line) Then
			btnMute.ImageIndex = 3
			ipClient.SetMuteInput(line, False)
		Else
			btnMute.ImageIndex = 2
			ipClient.SetMuteInput(line, True)
		End If

	End Sub

	Private Sub btnMute_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMute.MouseDown
		If e.Button = MouseButtons.Right Then
			Exit Sub
		End If
		' Shows the muted image while the button is held; MouseUp sets the image that matches the
		' final state.
		btnMute.ImageIndex = 2

	End Sub

	''' <summary>
	''' Only logs when debugging is enabled; the transfer itself is not acted on here.
	''' </summary>
	Private Sub ipClient_IncomingTransfer(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.IncomingCallEventArgs) Handles ipClient.IncomingTransfer

		If PSettings.EnableDebug Then
			ToDebug("ipClient_IncomingTransfer on line " + CStr(e.LineNumber.ToString))
		End If

	End Sub

	Private Sub ipClient_MessageWaiting(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.MessageWaitingEventArgs) Handles ipClient.MessageWaiting

		If PSettings.EnableDebug Then
			ToDebug("ipClient_MessageWaiting in mailbox " + CStr(e.NewMessages.ToString))
		End If

	End Sub

	Private Sub ipClient_NATInformationFound(ByVal sender As Object, ByVal e As System.EventArgs) Handles ipClient.NATInformationFound

		If PSettings.EnableDebug Then
			ToDebug("ipClient_NATInformationFound")
		End If

	End Sub

	''' <summary>
	''' Part of the unregister-then-register chain. Only the event for the profile at
	''' ProfileToRegister advances it; events for other profiles are dropped.
	''' </summary>
	Private Sub ipClient_ProfileUnregistered(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.SIPProfileEventArgs) Handles ipClient.ProfileUnregistered

		Dim blnFoundClient As Boolean = False

		Dim ctr As Integer

		For ctr = 0 To ipProfile.GetUpperBound(0)
			If ipProfile(ctr).ProfileID = e.SIPProfile.ProfileID Then
				If ctr = ProfileToRegister Then
					blnFoundClient = True
					If PSettings.EnableDebug Then
						ToDebug("ipClient_ProfileRegistrationError :client we are looking for is unregistered - " & e.SIPProfile.DisplayName)
					End If
					Exit For
				Else
					If PSettings.EnableDebug Then
						ToDebug("ipClient_ProfileRegistrationError :client we are not looking for is unregistered, discard message - " & e.SIPProfile.DisplayName)
					End If
					Exit Sub
				End If
			End If
		Next ctr

		' No profile matched the event's ProfileID, so the chain is left as it is.
		If Not blnFoundClient Then
			Exit Sub
		End If

		' The awaited reply has arrived, so RegisterTimeOutTimer is stopped.
		RegisterTimeOutTimer.Enabled = False

		If PSettings.EnableDebug Then
			ToDebug("ipClient_ProfileUnregistere - checking for next account to unregister")
		End If

		' The search starts after the current index, so earlier profiles are not revisited. With
		' profiles 0 to 3, current 1, profile 2 unregistered and 3 registered, ProfileToRegister
		' becomes 3.
		For ctr = ProfileToRegister + 1 To ipProfile.GetUpperBound(0)
			If ipProfile(ctr).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.Unregistered Then
				If PSettings.EnableDebug Then
					ToDebug("ipClient_ProfileRegistrationError - going to unregister" & ipProfile(ctr).DisplayName)
				End If
				ProfileToRegister = ctr
				' The next step is left to InterRegisterTimer rather than being done within this
				' event.
				InterRegisterTimer.Enabled = True
				Exit Sub
			End If
		Next ctr

		If PSettings.EnableDebug Then
			ToDebug("ipClient_ProfileUnregistered - All unregistered - going to register accounts now")
		End If

		' No later profile is still registered, so the chain moves on to registration.
		RegisterProfiles()

	End Sub

	Private Sub ipClient_RingtoneFinishedPlaying(ByVal sender As Object, ByVal e As System.EventArgs) Handles ipClient.RingtoneFinishedPlaying

		If PSettings.EnableDebug Then
			ToDebug("ipClient_RingtoneFinishedPlaying")
		End If

	End Sub

	Private Sub ipClient_TransferFailed(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.TransferFailed

		If PSettings.EnableDebug Then
			ToDebug("ipClient_TransferFailed on line " + CStr(e.LineNumber.ToString))
		End If
		' The user is told about the outcome in a message box as well as in the debug log.
		MsgBox("call not transferred")

	End Sub

	Private Sub ipClient_TransferSucceeded(ByVal sender As Object, ByVal e As WOSI.NET.inTELIPhone.CallStateEventArgs) Handles ipClient.TransferSucceeded

		If PSettings.EnableDebug Then
			ToDebug("ipClient_TransferSucceeded on line " + CStr(e.LineNumber.ToString))
		End If

		MsgBox("call transferred")

	End Sub

	Private Sub MenuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
		ExitProgram()
	End Sub

	''' <summary>
	''' Saves the volume and active-line settings, ends calls in use, unregisters registered
	''' profiles, saves trace data if tracing is on, disposes the client and hides the tray icon. It
	''' then stops the process with End, which skips the normal form closing events.
	''' </summary>
	Public Sub ExitProgram()

		Dim intCount As Long

		SaveSetting("JalsaRelVOIP", "volume", "mic", CStr(MicSlider.Value))
		SaveSetting("JalsaRelVOIP", "volume", "speaker", CStr(VolumeSlider.Value))

		' The active line is the first button whose ImageIndex is 4. If none matches, the stored
		' ActiveLine is left unchanged.
		If LineButton1.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "1")
		ElseIf LineButton2.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "2")
		ElseIf LineButton3.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "3")
		ElseIf LineButton4.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "4")
		ElseIf LineButton5.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "5")
		ElseIf LineButton6.ImageIndex = 4 Then
			SaveSetting("JalsaRelVOIP", "AccountSelect", "ActiveLine", "6")
		End If

		Application.DoEvents()

		If Not ipClient Is Nothing Then

			' Lines are numbered from 1 to LineCount. An error ending one call is ignored so
			' shutdown continues with the rest.
			For intCount = 1 To ipClient.LineCount
				If ipClient.LineInUse(CInt(intCount)) Then
					Try
						ipClient.EndCall(CInt(intCount))
					Catch ex As Exception

					End Try
				End If
				Application.DoEvents()
			Next intCount

			' Profiles are indexed from 0. Empty slots are skipped, and each unregister request is
			' sent without waiting for its result.
			For intCount = 0 To ipProfile.GetUpperBound(0)
				If Not ipProfile(CInt(intCount)) Is Nothing AndAlso ipProfile(CInt(intCount)).ProfileState = WOSI.NET.inTELIPhone.SIPProfileState.Registered Then
					RegisterBox.Text = "Unregistering"
					Application.DoEvents()
					ipClient.UnregisterProfile(ipProfile(CInt(intCount)))
					Application.DoEvents()
				End If
			Next

			' Trace data is saved while the client still exists, before Dispose.
			If ipClient.EnableTracing Then
				ipClient.SaveTraceData(Application.StartupPath & "\data\tracedata.txt")
			End If

			ipClient.Dispose()
			ipClient = Nothing
			GC.Collect()
		End If

		' The tray icon is hidden before End, since an icon left visible can linger in the
		' notification area after the process stops.
		StatusIcon.Visible = False
		Application.DoEvents()
		End
	End Sub

	Private Sub MenuShowDialer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuShowDialer.Click
		Me.Visible = True
		Me.WindowState = FormWindowState.Normal
	End Sub

	Private Sub btnLog_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLog.MouseDown
		If e.Button = MouseButtons.Right Then
			Exit Sub
		End If
		btnLog.ImageIndex = 0

	End Sub

	''' <summary>
	''' Toggles the log view. When the form is already widened by PhonebookPanel, for example Panel2
	''' 300 plus panel 200 giving width 500, a hidden log is swapped in for the phonebook controls
	''' and a shown log collapses the form. Otherwise the log is shown and the form is widened.
	''' </summary>
	Private Sub btnLog_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLog.MouseUp
		btnLog.ImageIndex = 1
		If e.Button = MouseButtons.Right Then
			Exit Sub
		End If


		If Me.Width = Panel2.Width + PhonebookPanel.Width Then

			If LogList.Visible = False Then
				LogList.Visible = True
				Label5.Text = "Incoming Log"
				btnAddPhoneEntry.Visible = False
				Label8.Visible = False
				Label3.Text = "Delete"
				btnDeletePhoneEntry.Visible = False
				Label6.Visible = False
				PhonebookTabs.Visible = False
				LoggedInLabel.Visible = False
				StatusDisplay.Visible = False
				AddStatusButton.Visible = False
				RemoveStatusButton.Visible = False
				PhoneListBox.Visible = False
			Else
				Me.Width = Panel2.Width
			End If


		Else
			PhonebookTabs.Visible = False
			LoggedInLabel.Visible = False
			StatusDisplay.Visible = False
			AddStatusButton.Visible = False
			RemoveStatusButton.Visible = False
			PhoneListBox.Visible = False
			Label5.Text = "Incoming Log"
			LogList.Visible = True
			btnAddPhoneEntry.Visible = False
			Label8.Visible = False
			Label3.Text = "Delete"
			btnDeletePhoneEntry.Visible = False
			Label6.Visible = False
			Me.Width = Panel2.Width + PhonebookPanel.Width
			PhonebookPanel.Refresh()

		End If

	End Sub

	''' <summary>
	''' Rebuilds LogList from incominglog.csv. Each line is expected as three quoted fields (number,
	''' start, end), and each row shows the number, the start and the duration as mm:ss. A missing
	''' file leaves the list empty.
	''' </summary>
	Private Sub LoadLog()


		Dim textline, number1, dtstart, dtend, elapsetext As String
		Dim elapse, elapsemin, elapsesec As Long
		Dim tr As System.IO.StreamReader
		Dim strfilename As String = Application.StartupPath & "\data\incominglog.csv"

		' Items are removed from index 0 until the list is empty.
		While (LogList.Items.Count > 0)
			LogList.Items(0).Remove()
		End While

		If System.IO.File.Exists(strfilename) = False Then
			Exit Sub
		End If

		tr = System.IO.File.OpenText(strfilename)

		textline = tr.ReadLine()
		While Not (textline Is Nothing)
			' Tracing the line "555","S","E": dropping the first character leaves 555","S","E".
			' The number is the text before the next quote, 555. Skipping past "," (InStr + 3)
			' leaves S","E, so the start is S. The next skip leaves E", and the final Mid drops
			' the closing quote, leaving E.
			textline = Mid(textline, 2)
			number1 = Mid(textline, 1, InStr(textline, Chr(34)) - 1)
			textline = Mid(textline, InStr(textline, Chr(34) & "," & Chr(34)) + 3)
			dtstart = Mid(textline, 1, InStr(textline, Chr(34)) - 1)
			textline = Mid(textline, InStr(textline, Chr(34) & "," & Chr(34)) + 3)
			dtend = Mid(textline, 1, Len(textline) - 1)
			LogList.Items.Add(number1)
			LogList.Items(LogList.Items.Count - 1).SubItems.Add(dtstart)
			' CDate parses both fields using the current culture. For example, 125 seconds gives 2
			' minutes and 5 seconds, shown as "02:05".
			elapse = DateDiff(DateInterval.Second, CDate(dtstart), CDate(dtend))
			elapsemin = elapse \ 60
			elapsesec = elapse Mod 60
			' Single digits are padded with a leading zero; minutes above 99 just print more
			' digits.
			If elapsemin > 9 Then
				elapsetext = CStr(elapsemin)
			Else
				elapsetext = "0" & CStr(elapsemin)
			End If
			If elapsesec > 9 Then
				elapsetext = elapsetext & ":" & CStr(elapsesec)
			Else
				elapsetext = elapsetext & ":0" & CStr(elapsesec)
			End If
			LogList.Items(LogList.Items.Count - 1).SubItems.Add(elapsetext)
			textline = tr.ReadLine()
		End While

		tr.Close()
	End Sub

	Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)
		' WM_USER + 1 is a message defined by the application. It brings the window up and
		' then checks for a dial request file.
		If m.Msg = WM_USER + 1 Then
			If Not Me.Visible Then
				Me.Visible = True
			End If
			If Me.WindowState = FormWindowState.Minimized Then
				Me.WindowState = FormWindowState.Normal
			End If
			CheckForDialing()
		End If
	End Sub

	''' <summary>
	''' One-shot: the timer is disabled on entry and restarted by the browser events. In state 1 a
	''' page is loaded, and NavigateComplete2 moves the state to 2. In any other state, the first
	''' enabled profile that is not Registered gets a registration request, and only one profile is
	''' started per tick.
	''' </summary>
	Private Sub RegisterTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles RegisterTimer.Elapsed

		RegisterTimer.Enabled = False

		If RegisterState = 1 Then
			AxWebBrowser1.ResetText()
			AxWebBrowser1.Navigate("http://www.phoneservice.example/voip/counter.asp")
		Else
			'now rotate thro profiles
			Dim accountno As Long

			For accountno = 0 To ipProfile.GetUpperBound(0)
				' The default "1" means an account with no saved setting, under keys such as
				' "account0", counts as enabled.
				If GetSetting("JalsaRelVOIP", "account" & CStr(accountno), "enabled", "1") = "1" Then
					If ipProfile(CInt(accountno)).ProfileState <> WOSI.NET.inTELIPhone.SIPProfileState.Registered Then
						ProfileToRegister = CInt(accountno)
						RegisterBox.Text = "Registering " & ipProfile(CInt(accountno)).DisplayName
						ipClient.RegisterProfile(ipProfile(CInt(accountno)))
						Exit Sub
					End If
				End If
			Next accountno

			'register complete

		End If

	End Sub

	Private Sub AxWebBrowser1_NavigateComplete2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles AxWebBrowser1.NavigateComplete2
		If RegisterState = 1 Then
			RegisterState = 2
			RegisterTimer.Enabled = True
		End If

	End Sub

	Private Sub AxWebBrowser1_NavigateError(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateErrorEvent) Handles AxWebBrowser1.NavigateError
		' On a failed page load the state stays 1, so the restarted timer tries the page again.
		If RegisterState = 1 Then
			RegisterBox.Text = "No Internet Connection"
			RegisterTimer.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Releasing mouse capture and sending WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat a
	''' left-button drag on this control as a title-bar drag, which moves the form. cBlnDragging is
	''' true only for the duration of that call.
	''' </summary>
	Private Sub Label9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductLabel.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	''' <summary>
	''' The same title-bar drag, shared by several labels and both panels.
	''' </summary>
	Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove, Panel2.MouseMove, PhonebookPanel.MouseMove, Label5.MouseMove, Label4.MouseMove, Label12.MouseMove

		cBlnDragging = True

		' Move the window handle
		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		' turn off drag flag
		cBlnDragging = False

	End Sub

	''' <summary>
	''' Same title-bar drag as the ProductLabel handler.
	''' </summary>
	Private Sub Label7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	Private Sub Label2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	Private Sub labelhelp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelhelp.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	Private Sub Label8_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	Private Sub Label6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6.MouseMove

		cBlnDragging = True

		If e.Button = MouseButtons.Left Then
			ReleaseCapture()
			SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If

		cBlnDragging = False

	End Sub

	''' <summary>
	''' Only pumps pending messages while the form closes.
	''' </summary>
	Private Sub maindialer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
		Handles Me.Closing

		Application.DoEvents()

	End Sub

	''' <summary>
	''' Handles an external dial request: the first line of todial.txt in the program folder is
	''' read, "stop" hangs up, and any other text is dialed. The file is deleted afterwards so each
	''' request is handled once, and a failed delete is ignored.
	''' </summary>
	Private Sub CheckForDialing()

		Dim strfilename As String = Application.StartupPath & "\todial.txt"
		Dim strText As String

		If Not System.IO.File.Exists(strfilename) Then
			Exit Sub
		End If

		Dim tr As System.IO.StreamReader
		tr = System.IO.File.OpenText(strfilename)

		strText = tr.ReadLine()

		If IsNothing(strText) = False Then
			' Quotes and spaces are stripped, so "555 1234" in quotes becomes 5551234.
			strText = strText.Replace(Chr(34), "")
			strText = strText.Replace(" ", "")
			If strText.Length > 0 Then
				If strText = "stop" Then
					HangupCall()
				Else
					NumberToDial.Text = strText
					' If the default outgoing profile is not registered, the number stays in the
					' box without dialing, and the file is still deleted.
					If ipProfile(DefaultOutProfileIndex).ProfileState = WOSI.NET.inTELIPhone.SIPProfileState.Registered Then
						DialNumber()
					End If
				End If
			End If
		End If

		' The reader is closed before the delete, since Windows will not delete a file that is
		' still open.
		tr.Close()

		Try
			System.IO.File.Delete(Application.StartupPath & "\todial.txt")
		Catch
		End Try

	End Sub

End Class
