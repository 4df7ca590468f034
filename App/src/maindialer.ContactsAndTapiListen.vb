Imports System.IO.Ports
Imports System.Net.Mail
Imports WOSI.NET.inTELIPhone
Imports System.Net.Sockets

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

#Region "Friend WithEvents"

#End Region

#Region "Tapi RTD"

#End Region

#Region "InetControls"

#End Region

    ''' <summary>
    ''' Asks the phonebook server for the IP address registered to JalsaRelID. It returns either
    ''' that address or a readable message for UNKNOWN, BLOCKED or a failed request, all as one
    ''' string, so a caller can tell an address from an error only by its text.
    ''' </summary>
    Public Function QueryDirectory(ByVal JalsaRelID As String) As String

        Dim strURLToCall As String
        Dim bNetworkResult As Boolean
        Dim strIPAddress As String = ""


        ' The wait cursor is set back to Default just before the single Return. The only network
        ' call is inside Try, so a failed request still reaches that reset.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        ' The profile ID and password come from the JalsaRelVOIP/JalsaRelProfile settings. They
        ' are URL-encoded when read, so they can be added to the query string below as they are.
        Dim sID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        If sID Is Nothing Then sID = ""

        Dim sPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        If sPassword Is Nothing Then sPassword = ""

        ' Only the ID being looked up is encoded here. sPassword and sID were already encoded when
        ' they were read.
        strURLToCall = "http://phonebook.example/asp/directory_query.asp?IDq=" & UrlEncode(JalsaRelID)
        strURLToCall = strURLToCall & "&P=" & sPassword
        strURLToCall = strURLToCall & "&Id=" & sID


        ' Any request still pending on AxInet1 is cancelled before this one starts.
        AxInet1.Cancel()

        Dim StrResult As String = ""

        ' An exception from OpenURL is ignored and leaves StrResult empty. The checks below then
        ' treat the call as a network failure.
        Try
            StrResult = CStr(AxInet1.OpenURL(strURLToCall, icString))
        Catch ex As Exception
        End Try

        ' bNetworkResult starts True and is cleared by an empty reply, a reply with no <RESPONSE>
        ' marker, or a reply that matches none of the branches below. Any of these replaces
        ' strIPAddress with the connection message.
        bNetworkResult = True
        If StrResult = "" Then bNetworkResult = False
        If InStr(StrResult, "<RESPONSE>") = 0 Then bNetworkResult = False

        If InStr(StrResult, "<RESPONSE>IP=") > 0 Then
            strIPAddress = Mid(StrResult, InStr(StrResult, "<RESPONSE>IP=") + 13)
            strIPAddress = Mid(strIPAddress, 1, InStr(strIPAddress, "</RESPONSE>") - 1)
        ElseIf InStr(StrResult, "<RESPONSE>UNKNOWN</RESPONSE>") > 0 Then
            ' UNKNOWN and BLOCKED keep bNetworkResult True, so their messages are returned in
            ' place of an address.
            strIPAddress = "Unknown JalsaRel ID"
        ElseIf InStr(StrResult, "<RESPONSE>BLOCKED</RESPONSE>") > 0 Then
            strIPAddress = "The person you are trying to contact is unavailable"
        Else
            bNetworkResult = False
        End If

        If Not bNetworkResult Then strIPAddress = "Could not connect to internet to retrieve IP address from phonebook, please check connection"
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return strIPAddress


    End Function

    ''' <summary>
    ''' Adds JalsaRelID to the caller's contact list on the server. It returns "" on success and a
    ''' message otherwise. OK, ALREADY and REQUEST all count as success.
    ''' </summary>
    Public Function AddJalsaRelContact(ByVal JalsaRelID As String) As String

        Dim errormsg As String = ""
        Dim sID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        If sID Is Nothing Then sID = ""

        Dim sPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        If sPassword Is Nothing Then sPassword = ""

        ' InetRelation is shared by the add, remove and update calls, and each one cancels any
        ' pending request on it first.
        InetRelation.Cancel()
        Dim strURLToCall As String
        strURLToCall = "http://phonebook.example/asp/add_contact.asp?ID=" & sID
        strURLToCall = strURLToCall & "&P=" & sPassword
        strURLToCall = strURLToCall & "&contact=" & UrlEncode(JalsaRelID)

        Dim StrResult As String = ""

        Try
            StrResult = CStr(InetRelation.OpenURL(strURLToCall, icString))
        Catch ex As Exception

        End Try
        Dim bNetworkResult As Boolean
        bNetworkResult = True
        If StrResult = "" Then bNetworkResult = False
        If InStr(StrResult, "<RESPONSE>") = 0 Then bNetworkResult = False

        ' This branch is empty on purpose: the three accepted replies leave errormsg as "".
        If InStr(StrResult, "<RESPONSE>OK</RESPONSE>") > 0 Or InStr(StrResult, "<RESPONSE>ALREADY</RESPONSE>") > 0 Or InStr(StrResult, "<RESPONSE>REQUEST</RESPONSE>") > 0 Then
        ElseIf InStr(StrResult, "<RESPONSE>INVALID</RESPONSE>") > 0 Then
            errormsg = "This JalsaRel ID does not exist"

        ElseIf InStr(StrResult, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
            errormsg = "Cannot add a contact with a JalsaRel ID, please create your Universal Presence account in Setup First"

        Else
            bNetworkResult = False
        End If

        ' A network failure replaces any message chosen above, so the caller sees only the
        ' connection text.
        If bNetworkResult = False Then
            errormsg = "No Internet Connection, cannot add Contact"
        End If

        Return errormsg

    End Function

    ''' <summary>
    ''' Removes JalsaRelID from the caller's contact list. It returns "" when the reply is OK,
    ''' ALREADYGONE or INVALID, so a caller cannot tell these three apart.
    ''' </summary>
    Public Function RemoveJalsaRelContact(ByVal JalsaRelID As String) As String

        Dim errormsg As String = ""
        Dim sID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        If sID Is Nothing Then sID = ""

        Dim sPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        If sPassword Is Nothing Then sPassword = ""

        InetRelation.Cancel()
        Dim strURLToCall As String
        strURLToCall = "http://phonebook.example/asp/remove_contact.asp?ID=" & sID
        strURLToCall = strURLToCall & "&P=" & sPassword
        strURLToCall = strURLToCall & "&contact=" & UrlEncode(JalsaRelID)

        Dim StrResult As String = ""

        Try
            StrResult = CStr(InetRelation.OpenURL(strURLToCall, icString))
        Catch ex As Exception

        End Try
        Dim bNetworkResult As Boolean
        bNetworkResult = True
        If StrResult = "" Then bNetworkResult = False
        If InStr(StrResult, "<RESPONSE>") = 0 Then bNetworkResult = False

        ' ALREADYGONE is accepted, so removing a contact that is not on the server is not reported
        ' as an error.
        If InStr(StrResult, "<RESPONSE>OK</RESPONSE>") > 0 Or InStr(StrResult, "<RESPONSE>ALREADYGONE</RESPONSE>") > 0 Then
        ElseIf InStr(StrResult, "<RESPONSE>INVALID</RESPONSE>") > 0 Then
            errormsg = ""

        ElseIf InStr(StrResult, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
            errormsg = "Please go to setup and set up your JalsaRel Presence account before you can remove a contact with an ID"

        Else
            bNetworkResult = False
        End If

        If bNetworkResult = False Then
            errormsg = "Could not connect to internet, please check connection"
        End If

        Return errormsg

    End Function

    ''' <summary>
    ''' Sends a new showstatus value for one contact and returns "" on success or a message,
    ''' following the same reply rules as AddJalsaRelContact.
    ''' </summary>
    Public Function UpdateJalsaRelContact(ByVal JalsaRelID As String, ByVal ShowStatus As String) As String

        Dim sID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        If sID Is Nothing Then sID = ""

        Dim sPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        If sPassword Is Nothing Then sPassword = ""

        Dim strURLToCall As String
        Dim bNetworkResult As Boolean
        Dim strError As String

        strError = ""


        InetRelation.Cancel()
        strURLToCall = "http://phonebook.example/asp/update_contact.asp?ID=" & sID
        strURLToCall = strURLToCall & "&P=" & sPassword
        strURLToCall = strURLToCall & "&contact=" & UrlEncode(JalsaRelID)
        ' ShowStatus is added as given, without UrlEncode. The caller must pass a value that can
        ' go straight into a query string.
        strURLToCall = strURLToCall & "&showstatus=" & ShowStatus

        Dim StrResult As String = ""

        Try
            StrResult = CStr(InetRelation.OpenURL(strURLToCall, icString))
        Catch ex As Exception

        End Try
        bNetworkResult = True
        If StrResult = "" Then bNetworkResult = False
        If InStr(StrResult, "<RESPONSE>") = 0 Then bNetworkResult = False

        ' strError is already "" at this point. This assignment keeps it empty for the accepted
        ' replies.
        If InStr(StrResult, "<RESPONSE>OK</RESPONSE>") > 0 Or InStr(StrResult, "<RESPONSE>ALREADY</RESPONSE>") > 0 Or InStr(StrResult, "<RESPONSE>REQUEST</RESPONSE>") > 0 Then
            strError = ""

        ElseIf InStr(StrResult, "<RESPONSE>INVALID</RESPONSE>") > 0 Then
            strError = "This JalsaRel ID does not exist"

        ElseIf InStr(StrResult, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
            strError = "Your JalsaRel ID and/or Password is incorrect"

        Else
            bNetworkResult = False
        End If

        If bNetworkResult = False Then
            strError = "No Internet Connection, cannot add Contact"
        End If


        Return strError
    End Function

    ''' <summary>
    ''' Fetches the user's queued records and then the broadcast message feed, and turns each item
    ''' into a file in the messages folder. CheckForNewMessages runs at the end. It does nothing
    ''' while JalsaRelNetworkStatus is False.
    ''' </summary>
    Private Sub UpdateMessages()

        If JalsaRelNetworkStatus = False Then Exit Sub

        Dim JalsaRelID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))


        Dim JalsaRelPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        ' The Nothing checks follow both reads. The ID here is the encoded form, and the own-ID
        ' test below compares against that form.
        If JalsaRelID Is Nothing Then JalsaRelID = ""
        If JalsaRelPassword Is Nothing Then JalsaRelPassword = ""

        Dim url, intxml, filename, counter, from, message As String
        Dim FileNo As Short
        Dim value, session, timestamp As String
        Dim strURLToCall As String


        ' InetMessages is cancelled before each request made on it in this method.
        InetMessages.Cancel()
        strURLToCall = "http://phonebook.example/asp/get_messages.asp?ID=" & JalsaRelID
        strURLToCall = strURLToCall & "&P=" & JalsaRelPassword
        Dim StrResult As String = ""

        Try
            StrResult = CStr(InetMessages.OpenURL(strURLToCall, icString))
        Catch ex As Exception

        End Try

        ' Each pass cuts the first <RECORD>...</RECORD> out of StrResult and drops everything up
        ' to and including the closing tag. The loop ends when the text is used up or no closing
        ' tag is left.
        If InStr(StrResult, "<RESPONSE>OK</RESPONSE>") > 0 Then
            Do Until Len(StrResult) = 0
                If InStr(StrResult, "</RECORD>") = 0 Then Exit Do
                ' 8 and 9 are the lengths of "<RECORD>" and "</RECORD>". If "<RECORD>" is at 30
                ' and "</RECORD>" at 45, value starts at 38 and is 45-30-8 = 7 characters long.
                value = Mid(StrResult, InStr(StrResult, "<RECORD>") + 8, InStr(StrResult, "</RECORD>") - InStr(StrResult, "<RECORD>") - 8)
                StrResult = Mid(StrResult, InStr(StrResult, "</RECORD>") + 9)
                ' The first character of the record body sets its kind: "r" records a request from
                ' another ID and "t" is a text message. Any other first character is ignored.
                intxml = Mid(value, 1, 1)
                If intxml = "r" Then
                    counter = ""
                    url = ""
                    ' Tag values are read as Mid(start + tag length, close position - tag length -
                    ' start). For "<oceanid>ab</oceanid>" the open tag is at 1 and the close at
                    ' 12, so Mid(10, 12-9-1 = 2) gives "ab". CompareMethod.Text matches tag names
                    ' in any case.
                    counter = LCase(Mid(value, InStr(1, value, "<oceanid>", CompareMethod.Text) + Len("<oceanid>"), InStr(1, value, "</oceanid>", CompareMethod.Text) - Len("<oceanid>") - InStr(1, value, "<oceanid>", CompareMethod.Text)))
                    ' Empty IDs and the user's own ID are skipped.
                    If Len(counter) > 0 And LCase(counter) <> LCase(JalsaRelID) Then
                        ' Each ID gets a single R<id>.req file, and an existing one is left as it
                        ' is. IsInMessagesFolder rejects an ID whose resolved path falls outside
                        ' the messages folder.
                        If Not System.IO.File.Exists(Application.StartupPath & "\messages\R" & counter & ".req") AndAlso IsInMessagesFolder(Application.StartupPath & "\messages\R" & counter & ".req") Then
                            FileNo = FreeFile() ' Get unused file number.
                            FileOpen(FileNo, Application.StartupPath & "\messages\R" & counter & ".req", OpenMode.Output) ' Open file.
                            ' Print writes the ID with no line ending.
                            Print(FileNo, counter)
                            FileClose(FileNo) ' Close file.

                        End If
                    End If


                ElseIf intxml = "t" Then
                    ' The sender, session and timestamp are lowercased because they form the file
                    ' name. The message body below keeps its case.
                    from = LCase(Mid(value, InStr(1, value, "<from>", CompareMethod.Text) + Len("<from>"), InStr(1, value, "</from>", CompareMethod.Text) - Len("<from>") - InStr(1, value, "<from>", CompareMethod.Text)))
                    session = LCase(Mid(value, InStr(1, value, "<session>", CompareMethod.Text) + Len("<session>"), InStr(1, value, "</session>", CompareMethod.Text) - Len("<session>") - InStr(1, value, "<session>", CompareMethod.Text)))
                    timestamp = LCase(Mid(value, InStr(1, value, "<timestamp>", CompareMethod.Text) + Len("<timestamp>"), InStr(1, value, "</timestamp>", CompareMethod.Text) - Len("<timestamp>") - InStr(1, value, "<timestamp>", CompareMethod.Text)))

                    message = Mid(value, InStr(1, value, "<message>", CompareMethod.Text) + Len("<message>"), InStr(1, value, "</message>", CompareMethod.Text) - Len("<message>") - InStr(1, value, "<message>", CompareMethod.Text))

                    ' The OLE Automation date of the timestamp has its "." changed to "_" in the
                    ' name. For sender "bob", session "s1" and OADate 45000.5 the file is
                    ' "bob_s1_45000_5.msg".
                    filename = Application.StartupPath & "\messages\" & from & "_" & session & "_" & Replace(CDate(timestamp).ToOADate(), ".", "_") & ".msg"


                    ' The server copy is deleted only after the local file has been written. A
                    ' name rejected by the folder check leaves the message on the server.
                    If IsInMessagesFolder(filename) Then
                        FileNo = FreeFile() ' Get unused file number.
                        FileOpen(FileNo, filename, OpenMode.Output) ' Open file.
                        PrintLine(FileNo, message)
                        FileClose(FileNo) ' Close file.

                        ' Delete message from messaging Server
                        InetMessages.Cancel()
                        strURLToCall = "http://messaging.example/connect/delete_txt_message.asp?ID=" & JalsaRelID
                        strURLToCall = strURLToCall & "&P=" & JalsaRelPassword
                        strURLToCall = strURLToCall & "&del=" & session

                        Try
                            ' The delete reply is written into strURLToCall and never read.
                            ' StrResult is untouched, so the record loop goes on with the
                            ' remaining text.
                            strURLToCall = CStr(InetMessages.OpenURL(strURLToCall, icString))
                        Catch ex As Exception

                        End Try
                    End If


                End If
            Loop

        End If


        ' Now handle JalsaRelVOIP Messages Delivery
        InetMessages.Cancel()
        ' The broadcast feed needs no credentials. StrResult is cleared so that leftover text from
        ' the first pass is not parsed again if this request fails.
        strURLToCall = "http://news.example/service/messages.xml"


        StrResult = ""

        Try
            StrResult = CStr(InetMessages.OpenURL(strURLToCall, icString))
        Catch ex As Exception

        End Try

        ' This is the same cutting loop, with 9 and 10 as the lengths of "<message>" and
        ' "</message>".
        If InStr(StrResult, "<message>") > 0 Then

            Do Until Len(StrResult) = 0
                If InStr(StrResult, "</message>") = 0 Then Exit Do
                value = Mid(StrResult, InStr(StrResult, "<message>") + 9, InStr(StrResult, "</message>") - InStr(StrResult, "<message>") - 9)
                StrResult = Mid(StrResult, InStr(StrResult, "</message>") + 10)
                counter = LCase(Mid(value, InStr(1, value, "<mid>", CompareMethod.Text) + Len("<mid>"), InStr(1, value, "</mid>", CompareMethod.Text) - Len("<mid>") - InStr(1, value, "<mid>", CompareMethod.Text)))

                from = LCase(Mid(value, InStr(1, value, "<from>", CompareMethod.Text) + Len("<from>"), InStr(1, value, "</from>", CompareMethod.Text) - Len("<from>") - InStr(1, value, "<from>", CompareMethod.Text)))
                url = LCase(Mid(value, InStr(1, value, "<url>", CompareMethod.Text) + Len("<url>"), InStr(1, value, "</url>", CompareMethod.Text) - Len("<url>") - InStr(1, value, "<url>", CompareMethod.Text)))

                ' file that shows it is new
                If System.IO.File.Exists(Application.StartupPath & "\messages\N" & counter & ".svm") = False AndAlso System.IO.File.Exists(Application.StartupPath & "\messages\P" & counter & ".svm") = False AndAlso System.IO.File.Exists(Application.StartupPath & "\messages\D" & counter & ".svm") = False AndAlso IsInMessagesFolder(Application.StartupPath & "\messages\N" & counter & ".svm") Then
                    ' A message ID gets an N<mid>.svm file only if it has no N, P or D file yet,
                    ' so an item already seen in any of those states is not marked new again.
                    FileNo = FreeFile() ' Get unused file number.
                    FileOpen(FileNo, Application.StartupPath & "\messages\N" & counter & ".svm", OpenMode.Output) ' Open file.
                    ' The date is Now in the current culture's format, followed by the sender and
                    ' URL from the feed.
                    Print(FileNo, "<date>" & Now & "</date><from>" & from & "</from><url>" & url & "</url>")
                    FileClose(FileNo) ' Close file.


                End If
            Loop

        End If


        ' This runs even when both requests failed, so files already on disk are still checked.
        CheckForNewMessages()


    End Sub

    ''' <summary>
    ''' Returns True only when the path resolves to something strictly inside the messages folder.
    ''' GetFullPath collapses ".." parts, so "messages\..\x.req" resolves to the startup folder and
    ''' fails. The length test rejects the folder itself. Paths that GetFullPath cannot handle
    ''' return False.
    ''' </summary>
    Private Function IsInMessagesFolder(ByVal path As String) As Boolean
        Try
            Dim baseDir As String = System.IO.Path.GetFullPath(Application.StartupPath & "\messages\")
            Dim fullPath As String = System.IO.Path.GetFullPath(path)
            Return fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) AndAlso fullPath.Length > baseDir.Length
        Catch ex As Exception
            Return False
        End Try
    End Function

    'Deal with Tapi
    Private Sub Tapi_Listen()

        ' The TAPI object is created and initialised only once. Later calls reuse it and only
        ' register again.
        If TP_gobjTapi Is Nothing Then
            TP_gobjTapi = CreateObject("TAPI.TAPI.1")
            TP_gobjTapi.Initialize()
        End If


        'Specify that the application will handle all of the available TAPI events.
        'A single TAPI object can be used to track the status of multiple calls;
        'however, you must first register the object to be notified about incoming
        'calls and call-state notifications.
        TP_gobjTapi.EventFilter = TAPI3_ALL_TAPI_EVENTS
        ' Assigning the object to the WithEvents variable is what connects its events to the
        ' form's handlers. The EventFilter must be set first so the events are raised.
        TP_gobjTapiWithEvents = TP_gobjTapi


        Dim bIsH323Provider As Boolean
        Dim lCollIndex As Integer
        Dim pAddress As TAPI3Lib.ITAddress2
        Dim pCollAddresses As TAPI3Lib.ITCollection
        pCollAddresses = TP_gobjTapi.Addresses

        'Find an H.323 address.
        bIsH323Provider = False

        ' TAPI collections are 1-based. Exit For leaves lCollIndex on the first address whose
        ' provider is h323.tsp, and the match is case-insensitive.
        For lCollIndex = 1 To pCollAddresses.Count
            pAddress = pCollAddresses.Item(lCollIndex)
            Select Case (LCase(pAddress.ServiceProviderName))
                Case "h323.tsp"
                    bIsH323Provider = True
                    Exit For
            End Select
        Next

        'Set the address only if H.323 is available.
        If bIsH323Provider Then
            ' The index left by the loop is used here. It is valid only because this branch runs
            ' only after a match.
            TP_gobjOrigAddress = pCollAddresses(lCollIndex)
        Else
            ' Returning here skips RegisterCallNotifications, so no incoming calls are reported.
            MsgBox("You have no H323 Serviceprovider Installed - You cannot make a peer 2 peer call")
            Exit Sub
        End If


        'Provide appropriate definitions for the variables used for calling the
        ' RegisterCallNotifications.
        Dim lMediaTypes As Integer
        Dim lRegisterToken As Integer
        Dim AllCalls As Boolean
        Dim bIsOwner As Boolean


        ' TAPI3_ALL_MEDIA_TYPES = 2147483647
        ' TAPI3_ALL_TAPI_EVENTS = 131071
        ' TAPI3_IS_OWNER = 1
        ' Handle notifications for all calls on the address.
        AllCalls = True
        bIsOwner = True
        lMediaTypes = 32768 + 8 ' VIDEO AND AUDIO
        ' lRegisterToken refers to the call back point
        lRegisterToken = 1
        ' The returned token is kept in glRegistrationToken.
        glRegistrationToken = TP_gobjTapi.RegisterCallNotifications(TP_gobjOrigAddress, AllCalls, bIsOwner, lMediaTypes, lRegisterToken)


    End Sub

    Private Sub TapiAnswer()


        Dim CallControl As TAPI3Lib.ITBasicCallControl2
        Dim pMedia As TAPI3Lib.ITMediaSupport
        Dim SelectedTerminals As Collection

        'Terminals
        Dim m_Terminal As TAPI3Lib.ITTerminal = Nothing
        Dim iCount As Integer
        Dim pTS As TAPI3Lib.ITTerminalSupport
        Dim pT As TAPI3Lib.ITTerminal = Nothing
        Dim pMyVideoTerminal As TAPI3Lib.ITTerminal = Nothing
        Dim pMyDVD As TAPI3Lib.ITTerminal = Nothing


        ' With Resume Next, any failing step is skipped and the next statement runs, so a terminal
        ' that cannot be found stays Nothing and is left out of the selection.
        On Error GoTo errout

        If TP_gobjReceivedCallInfo Is Nothing Then Exit Sub
        If TP_gobjReceivedCallInfo.CallState <> TAPI3Lib.CALL_STATE.CS_OFFERING Then Exit Sub


        ' pMedia and pTS are two interface views of the same address, TP_gobjOrigAddress.
        pMedia = TP_gobjOrigAddress
        Dim VideoIn As Boolean
        Dim AudioIn As Boolean
        Dim AudioOut As Boolean
        VideoIn = False
        AudioIn = False
        ''''''A Standard Default Local Media Sources

        'Find the web camera should there be one
        If Not pMedia Is Nothing Then
            If pMedia.QueryMediaType(32768) = True Then
                VideoIn = True
            End If
        End If

        'Find fast DVD
        pTS = TP_gobjOrigAddress
        If Not pMedia Is Nothing Then
            If pMedia.QueryMediaType(32768) = True Then

                pMyDVD = pTS.GetDefaultStaticTerminal(32768, TAPI3Lib.TERMINAL_DIRECTION.TD_CAPTURE)
                Err.Clear()
                If Not pMyDVD Is Nothing Then
                    AudioIn = True
                End If
                pMyDVD = Nothing

            End If
        End If
        pMedia = Nothing

        VideoIn = False
        AudioIn = False
        AudioOut = False

        Dim audioindevicetext As String
        Dim audiooutdevicetext As String

        ' find the headset

        audiooutdevicetext = ipClient.GetAudioOutputDevices()(ipClient.GetAudioOutputDeviceID(1))

        ' Only static render terminals of media type 8, the audio part of the mask in Tapi_Listen,
        ' are checked. The match is an exact, case-sensitive comparison with the device name.
        Dim pTerminals As TAPI3Lib.ITCollection
        pTerminals = pTS.StaticTerminals
        Dim TerminalIndex As Integer
        For TerminalIndex = 1 To pTerminals.Count
            m_Terminal = pTerminals.Item(TerminalIndex)

            If m_Terminal.Direction = TAPI3Lib.TERMINAL_DIRECTION.TD_RENDER And _
                    m_Terminal.MediaType = 8 Then


                If audiooutdevicetext = m_Terminal.Name Then
                    AudioOut = True
                    Exit For
                End If



            End If
        Next TerminalIndex


        ' No name match falls back to the default audio render terminal.
        If AudioOut = False Then
            m_Terminal = Nothing
            m_Terminal = pTS.GetDefaultStaticTerminal(8, TAPI3Lib.TERMINAL_DIRECTION.TD_RENDER)
        End If


        If VideoIn = True Then
            pMyVideoTerminal = pTS.CreateTerminal("{F7438990-D6EB-11D0-82A6-00AA00B5CA1B}", 32768, TAPI3Lib.TERMINAL_DIRECTION.TD_RENDER)
        End If


        ' find the Consumer Audio out or UseACMAudioInStaticTerminals
        AudioOut = False

        ' AudioOut is reused as the "found" flag for the capture search.
        audioindevicetext = ipClient.GetAudioInputDevices()(ipClient.GetAudioInputDeviceID(1))

        pTerminals = pTS.StaticTerminals

        For TerminalIndex = 1 To pTerminals.Count
            pT = pTerminals.Item(TerminalIndex)
            If pT.Direction = TAPI3Lib.TERMINAL_DIRECTION.TD_CAPTURE And _
                    pT.MediaType = 8 Then


                If audioindevicetext = pT.Name Then
                    AudioOut = True
                    Exit For
                End If
            End If
        Next TerminalIndex

        ' No name match falls back to the default audio capture terminal.
        If AudioOut = False Then
            pT = Nothing
            pT = pTS.GetDefaultStaticTerminal(8, TAPI3Lib.TERMINAL_DIRECTION.TD_CAPTURE)
        End If

        pTerminals = Nothing

        pTS = Nothing

        ' Only terminals that are not Nothing are added, so SelectTerminalsOnStreams receives
        ' between zero and four entries.
        SelectedTerminals = New Collection
        If Not m_Terminal Is Nothing Then SelectedTerminals.Add(m_Terminal)
        If Not pT Is Nothing Then SelectedTerminals.Add(pT)
        If Not pMyVideoTerminal Is Nothing Then SelectedTerminals.Add(pMyVideoTerminal)
        If Not pMyDVD Is Nothing Then SelectedTerminals.Add(pMyDVD)

        SelectTerminalsOnStreams(TP_gobjReceivedCallInfo, SelectedTerminals)


        ' Count is read once at the start, and removing item 1 that many times empties the
        ' collection.
        For iCount = 1 To SelectedTerminals.Count
            SelectedTerminals.Remove((1))
        Next iCount


        SelectedTerminals = Nothing
        pMyVideoTerminal = Nothing

        pTS = Nothing


        pT = Nothing
        m_Terminal = Nothing


        ' Here we answer the call or treat the call as disconnected
        ' The Call State Returns from Dial or answer call
        '1 Windows rings to indicate that an incoming or outbound call is starting.
        '2 Windows is able to make some terminal selection decisions during Call Start state.
        '3 As part of applying default terminal decisions, Windows might change the call state back to Offering.
        '4 After termainal selection has been completed and the call is ready to be accepted, the call state becomes Accepted.
        '5 When an incoming call is answerd or an outbound call is connected, then the state becomes Connected. The call state stays Connected while the call is conducted.

        ' The call state change returns the call state if the call is connected

        Application.DoEvents()
        ' The call object is used through ITBasicCallControl2 to answer. DoEvents lets queued
        ' window messages run around the Answer call.
        CallControl = TP_gobjReceivedCallInfo
        Application.DoEvents()
        CallControl.Answer()
        Application.DoEvents()
        CallControl = Nothing

        Exit Sub
' Errors jump here, and Resume Next returns to the statement after the one that failed.
errout:
        Resume Next
    End Sub

End Class
