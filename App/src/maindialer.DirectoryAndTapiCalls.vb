' Publishes the user's presence and network address to a web directory, and places and tracks
' peer-to-peer H.323 calls through TAPI 3. The status drop-down drives publishing. Choosing an
' entry resolves an address with GetIPAddress, or "0" for the invisible entry, and sends it
' through UpdateDirectory. Outgoing calls start in TP_MakeCall, which picks the H.323 address and
' the audio terminals and creates the call. It then hands the terminals to
' SelectTerminalsOnStreams, which pairs each terminal with a stream through FindMatchingStream and
' adds a video window through SelectPreviewWindow, CreateVideoWindowTerminal and FindStream. Call
' progress arrives in the TAPI event handler, which uses TP_gobjReceivedCallInfo and TP_GobjCall
' to tell the incoming call from the outgoing one and updates the dialer controls to match.
Imports system.data.odbc
Imports AxInetCtlsObjects
Imports system.math
Imports System.IO
Imports WOSI.NET.inTELIPhone
Imports TAPI3Lib
Imports system.text
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form

    'TAPI Constants

    'ITBasicCallControl object

    'ITTapi2 object

    'Stream variables

    'The following object references are used to retrieve the state of 
    'some items
    'The incoming call
    'Was the incoming call supported?

    'ITTapi (with events) connection point to the ITTAPI2 object

    Private Function GetIPAddress() As String

        ' Resolves the address to publish in three steps. A saved fixed address is used when
        ' hasfixedip is "1". Otherwise the address reported back by a lookup page is used. Failing
        ' that, the first address of an IP-enabled local adapter whose description contains the
        ' configured connection type is used.
        Dim url As String
        Dim ipAddress As String = ""

        If GetSetting("JalsaRelVOIP", "JalsaRelProfile", "hasfixedip", "0") = "1" Then
            ipAddress = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "fixedipaddress", "")
        Else
            ' Cancels any request still pending on the shared AxInet1 control, which
            ' UpdateDirectory also uses, before this one starts.
            AxInet1.Cancel()
            url = "http://lookup.example/asp/stunned.asp"

            Dim adapter As Object
            Dim adapters As Object
            Dim found As Boolean
            Dim connectionType As String
            Dim response As String = ""

            ' A failed request is swallowed and leaves response empty, which sends control to the
            ' adapter fallback below.
            Try
                response = CStr(AxInet1.OpenURL(url, icString))
            Catch ex As Exception
            End Try

            ' found stays True only when the reply is non-empty and also contains the opening
            ' address tag.
            found = True
            If response = "" Then
                found = False
            End If
            If InStr(response, "<IP_ADDRESS>") = 0 Then
                found = False
            End If

            If found Then
                ipAddress = Mid(response, InStr(response, "<IP_ADDRESS>") + 12)
                ipAddress = Mid(ipAddress, 1, InStr(ipAddress, "<") - 1)
            Else
                connectionType = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "connectiontype", "Dialup Adapter")
                ' The stored default names the dial-up adapter, but the match below is a substring
                ' test on each adapter's description, so "WAN" is searched for instead.
                If connectionType = "Dialup Adapter" Then
                    connectionType = "WAN"
                End If

                ' The WMI query returns only adapters with IP enabled. The loop keeps the first
                ' one whose description contains connectionType.
                adapters = GetObject("winmgmts:").execquery("SELECT * FROM Win32_NetworkAdapterConfiguration where IPEnabled=True")
                For Each adapter In adapters
                    If InStr(1, adapter.Description, connectionType) > 0 Then
                        ' An adapter can hold several addresses; the first is published. If no
                        ' description matches, the function returns "".
                        ipAddress = adapter.IPAddress(0)
                        Exit For
                    End If
                Next
            End If
        End If

        Return ipAddress

    End Function

    ''' <summary>
    ''' Publishes the address (0 when invisible) for the presence ID on the directory's update page.
    ''' Returns "" or the error text; JalsaRelNetworkStatus records whether the directory answered.
    ''' </summary>
    Public Function UpdateDirectory(ByVal OceanID As String, ByVal OceanP As String, ByVal oceanIP As String) As String

        ' ID and password are URL-encoded. The address is appended as given, which suits a dotted
        ' address or the "0" sent for the invisible status.
        Dim Profileurl As String = "http://directory.example/asp/directory_update.asp?ID=" & UrlEncode(OceanID)
        Profileurl = Profileurl & "&P=" & UrlEncode(OceanP)
        Profileurl = Profileurl & "&IP=" & oceanIP

        ' Stops any request still pending on AxInet1, the same control GetIPAddress uses, before
        ' issuing this one.
        AxInet1.Cancel()

        Dim URL As String = ""
        ' Any exception leaves URL empty, which falls through to the last branch below.
        Try
            URL = CStr(AxInet1.OpenURL(Profileurl, icString))
        Catch
        End Try

        ' The status is first set from the presence of any RESPONSE tag and then forced False in
        ' the Else branch. It therefore ends True only for an OK or ERROR reply; a reply of
        ' "<RESPONSE>BUSY</RESPONSE>" leaves it False.
        JalsaRelNetworkStatus = InStr(URL, "<RESPONSE>") > 0

        If InStr(URL, "<RESPONSE>OK</RESPONSE>") > 0 Then
            Return ""
        ElseIf InStr(URL, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
            Return "Your JalsaRel ID and/or Password is incorrect"
        Else
            JalsaRelNetworkStatus = False
            Return "Could not connect to internet, please check connection"
        End If

    End Function

    ''' <summary>
    ''' Fills the status list with three fixed entries followed by the saved custom ones. The third
    ''' fixed entry is marked so that selecting it publishes no address.
    ''' </summary>
    Private Sub LoadStatusDisplays()

        StatusDisplay.Items.Clear()
        StatusDisplay.Items.Add("Online")
        StatusDisplay.Items.Add("gone Out")
        StatusDisplay.Items.Add("-Invisible to Everyone-")
        ' Item data -1 on index 2 is the marker StatusDisplay_SelectedIndexChanged checks, so that
        ' entry sends "0" instead of a real address.
        VB6.SetItemData(StatusDisplay, 2, -1)

        Dim i As Integer
        ' Saved entries are keyed status1, status2 and so on, and are read until the first empty
        ' one. The numbering must therefore stay contiguous, and at most 100 entries are loaded.
        For i = 1 To 100
            Dim savedStatus As String = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "status" & CStr(i), "")
            If savedStatus = "" Then
                Exit For
            End If
            StatusDisplay.Items.Add(savedStatus)
        Next i

        ' Setting index 0 after Clear changes the selection, which raises SelectedIndexChanged and
        ' can publish the Online status.
        StatusDisplay.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Publishes the newly chosen status to the directory. It sends an address from GetIPAddress,
    ''' or "0" for an entry flagged with item data -1.
    ''' </summary>
    Private Sub StatusDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusDisplay.SelectedIndexChanged

        ' Tag keeps the index last sent, so selecting the same entry again skips the network round
        ' trip.
        If Val(StatusDisplay.Tag) = StatusDisplay.SelectedIndex Then
            Exit Sub
        End If

        Dim result As String

        Dim profileId As String = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "")
        If profileId Is Nothing Then
            profileId = ""
        End If

        Dim ipAddress As String

        Dim profilePassword As String = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "")
        If profilePassword Is Nothing Then
            profilePassword = ""
        End If

        If VB6.GetItemData(StatusDisplay, StatusDisplay.SelectedIndex) = -1 Then
            ipAddress = CStr(0)
        Else
            ipAddress = GetIPAddress()
        End If

        result = UpdateDirectory(profileId, profilePassword, ipAddress)

        ' Tag is updated whatever UpdateDirectory returned, so the same index is not sent again
        ' until another entry is chosen.
        StatusDisplay.Tag = StatusDisplay.SelectedIndex

    End Sub

    ''' <summary>
    ''' Asks for a new custom status through frmAddStatus, saves it under the next status key and
    ''' appends it to the list.
    ''' </summary>
    Private Sub AddStatusButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddStatusButton.Click

        Dim addStatusForm As New frmAddStatus
        addStatusForm.ShowDialog()

        ' When the dialog reports cancel, nothing is saved. The form is disposed on both paths,
        ' after its text has been read.
        If addStatusForm.cancel Then
            addStatusForm.Dispose()
            Exit Sub
        End If

        Dim newStatus As String = addStatusForm.NewStatusBox.Text
        addStatusForm.Dispose()

        ' The key number is the count of custom entries plus one. With the three fixed items and
        ' two saved entries, Count is 5 and the key is "status3", which keeps the contiguous
        ' numbering LoadStatusDisplays reads back.
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "status" & CStr(StatusDisplay.Items.Count - 2), newStatus)
        StatusDisplay.Items.Add(newStatus)

    End Sub

    Private Sub Label8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    ''' <summary>
    ''' IPDestination goes straight to CreateCall as an IP address. Audio terminals are chosen by
    ''' matching ipClient's first audio devices by name, falling back to the address's default
    ''' terminals.
    ''' </summary>
    Private Sub TP_MakeCall(ByVal IPDestination As String)


        '//////////////////////////////////////////////////////////////////////
        '// This subroutine Adds address information to the
        '// TAPI object, creates a Call object and places the call.
        '//////////////////////////////////////////////////////////////////////

        Dim objAddressCollection As TAPI3Lib.ITCollection
        Dim lIndex As Integer

        ' The TAPI object is created and initialized once and reused by later calls. The event
        ' filter and the event-bound reference are applied again on each call, and assigning
        ' TP_gobjTapiWithEvents connects TP_gobjTapiWithEvents_Event.
        If TP_gobjTapi Is Nothing Then
            TP_gobjTapi = CreateObject("TAPI.TAPI.1")
            'Initialize TAPI
            TP_gobjTapi.Initialize()
        End If

        TP_gobjTapi.EventFilter = TAPI3_ALL_TAPI_EVENTS

        TP_gobjTapiWithEvents = TP_gobjTapi

        objAddressCollection = TP_gobjTapi.Addresses

        Dim bFound As Boolean = False

        ' TAPI collections are 1-based. Exit For leaves lIndex on the matching address, which the
        ' If below reads again. The provider name is lowercased, so the match ignores case.
        For lIndex = 1 To objAddressCollection.Count

            ' Get an address object
            Dim objAddress As TAPI3Lib.ITAddress2
            objAddress = objAddressCollection.Item(lIndex)
            Select Case LCase(objAddress.ServiceProviderName)

                Case "h323.tsp"
                    bFound = True
                    Exit For

            End Select

        Next lIndex

        If bFound Then
            TP_gobjOrigAddress = objAddressCollection.Item(lIndex)
        Else
            MsgBox("You have no H323 Serviceprovider Installed - You cannot make a peer 2 peer call")
            Exit Sub
        End If


        objAddressCollection = Nothing

        Dim objMediaSupport As TAPI3Lib.ITMediaSupport
        ' Assigning the address to these interface-typed variables queries it for its media
        ' support and terminal support interfaces.
        objMediaSupport = TP_gobjOrigAddress

        Dim bVideoCapable As Boolean
        Dim bVideoSendCapable As Boolean

        bVideoCapable = False
        bVideoSendCapable = False

        Dim objVideoCaptureTerminal As TAPI3Lib.ITTerminal
        Dim objVideoRenderTerminal As TAPI3Lib.ITTerminal
        objVideoCaptureTerminal = Nothing
        objVideoRenderTerminal = Nothing

        'Media type 32768 is video, 8 is audio
        If Not objMediaSupport Is Nothing Then
            If objMediaSupport.QueryMediaType(32768) = True Then
                bVideoCapable = True
            End If
        End If

        Dim objTermSupport As TAPI3Lib.ITTerminalSupport
        objTermSupport = TP_gobjOrigAddress

        If Not objMediaSupport Is Nothing Then
            If objMediaSupport.QueryMediaType(32768) = True Then
                On Error Resume Next
                ' This only probes for a default video capture device. Errors are suppressed, so a
                ' missing device just leaves the variable Nothing, and the object is released
                ' right after the test.
                objVideoRenderTerminal = objTermSupport.GetDefaultStaticTerminal(32768, TERMINAL_DIRECTION.TD_CAPTURE)
                Err.Clear()
                On Error GoTo 0
                If Not objVideoRenderTerminal Is Nothing Then
                    bVideoSendCapable = True
                End If
                'We have gotten what we want to know. free the object.
                objVideoRenderTerminal = Nothing
            End If
        End If

        objMediaSupport = Nothing


        Dim bFoundTerm As Boolean

        ' Both video flags are cleared again here. As a result the video window branch below is
        ' skipped and CreateCall asks for audio only; objVideoRenderTerminal is also Nothing by
        ' this point.
        bVideoCapable = False
        bVideoSendCapable = False
        bFoundTerm = False

        Dim objAudioInTerm As TAPI3Lib.ITTerminal


        Dim OutDeviceName As String
        Dim InDeviceName As String

        ' The speaker is chosen by comparing the name of ipClient's first audio output device with
        ' each static terminal that renders audio. If none matches, the address's default audio
        ' render terminal is used.
        OutDeviceName = ipClient.GetAudioOutputDevices(ipClient.GetAudioOutputDeviceID(1))
        Dim allterminalscollection As TAPI3Lib.ITCollection
        allterminalscollection = objTermSupport.StaticTerminals

        Dim objSpkTerminal As TAPI3Lib.ITTerminal
        objSpkTerminal = Nothing

        Dim lIndex2 As Integer


        For lIndex2 = 1 To allterminalscollection.Count
            objSpkTerminal = allterminalscollection(lIndex2)
            If objSpkTerminal.Direction = TERMINAL_DIRECTION.TD_RENDER And objSpkTerminal.MediaType = 8 Then
                If OutDeviceName = objSpkTerminal.Name Then
                    bFoundTerm = True
                    Exit For
                End If
            End If
        Next lIndex2

        If bFoundTerm = False Then
            objSpkTerminal = Nothing
            objSpkTerminal = objTermSupport.GetDefaultStaticTerminal(8, TERMINAL_DIRECTION.TD_RENDER)
        End If

        If Not bVideoCapable = False Then
            objVideoCaptureTerminal = CType(objTermSupport.CreateTerminal("{F7438990-D6EB-11D0-82A6-00AA00B5CA1B}", 32768, TERMINAL_DIRECTION.TD_RENDER), ITTerminal)
        End If

        bFoundTerm = False
        objAudioInTerm = Nothing

        ' The microphone follows the same rule, using ipClient's first input device and the
        ' capture direction.
        InDeviceName = ipClient.GetAudioInputDevices(ipClient.GetAudioInputDeviceID(1))

        allterminalscollection = objTermSupport.StaticTerminals

        For lIndex2 = 1 To allterminalscollection.Count
            objAudioInTerm = allterminalscollection(lIndex2)
            If objAudioInTerm.Direction = TERMINAL_DIRECTION.TD_CAPTURE And objAudioInTerm.MediaType = 8 Then
                If InDeviceName = objAudioInTerm.Name Then
                    bFoundTerm = True
                    Exit For
                End If
            End If
        Next lIndex2

        If bFoundTerm = False Then
            objAudioInTerm = Nothing
            objAudioInTerm = objTermSupport.GetDefaultStaticTerminal(8, TERMINAL_DIRECTION.TD_CAPTURE)
        End If

        objTermSupport = Nothing

        Dim lSelectedMediaTypes As Integer

        ' With either flag set, the mask is 8 Or 32768 = 32776. With neither set, as after the
        ' reset above, it is 8.
        lSelectedMediaTypes = IIf(bVideoCapable Or bVideoSendCapable, 8 Or 32768, 8)

        ' LINEADDRESSTYPE_IPADDRESS makes TAPI treat IPDestination as an IP address on the H.323
        ' address found above.
        TP_GobjCall = TP_gobjOrigAddress.CreateCall(IPDestination, LINEADDRESSTYPE_IPADDRESS, lSelectedMediaTypes)

        'Now we must explicitly select the terminals we want on the various streams
        'Select Audio terminals on the streams

        Dim objTerminalCollection As Collection
        ' Only terminals that were actually obtained are added, so SelectTerminalsOnStreams never
        ' receives a Nothing entry.
        objTerminalCollection = New Collection


        If Not objSpkTerminal Is Nothing Then
            objTerminalCollection.Add(objSpkTerminal)
        End If
        If Not objAudioInTerm Is Nothing Then
            objTerminalCollection.Add(objAudioInTerm)
        End If

        If Not objVideoCaptureTerminal Is Nothing Then
            objTerminalCollection.Add(objVideoCaptureTerminal)
        End If
        If Not objVideoRenderTerminal Is Nothing Then
            objTerminalCollection.Add(objVideoRenderTerminal)
        End If


        ' Terminals are selected after CreateCall, when the call's streams exist, and before
        ' Connect starts the call.
        SelectTerminalsOnStreams(TP_GobjCall, objTerminalCollection)

        ' Count is read once when the loop starts, so removing item 1 that many times empties the
        ' collection.
        For lIndex2 = 1 To objTerminalCollection.Count
            objTerminalCollection.Remove(1)
        Next lIndex2
        objTerminalCollection = Nothing


        objVideoCaptureTerminal = Nothing
        objVideoRenderTerminal = Nothing

        On Error GoTo 0
        'Make the call
        On Error Resume Next

        ' Connect(False) returns without waiting for the call to be set up, and errors are
        ' suppressed. Progress and failure arrive as TE_CALLSTATE events in
        ' TP_gobjTapiWithEvents_Event.
        TP_GobjCall.Connect(False)

    End Sub


    ''' <summary>
    ''' Returns TErr_Ok unless a step fails. Each terminal is paired with the first stream of the
    ''' same media type and direction, and each stream used is kept in a TP_ stream field chosen by
    ''' its name. The video window terminal is added afterwards.
    ''' </summary>
    Private Function SelectTerminalsOnStreams(ByVal objITBCC As TAPI3Lib.ITBasicCallControl, ByVal collTerminals As Collection) As TestError

        'This functions selects terminals on the streams

        On Error Resume Next

        ' These helpers share one error pattern. On Error Resume Next lets a failing COM call
        ' continue, the next Err.Number test turns the error into TErr_Fail after releasing the
        ' objects held, and Err.Clear resets it for the following step.
        SelectTerminalsOnStreams = TestError.TErr_Ok

        Dim objSC As TAPI3Lib.ITStreamControl
        ' Fails when the call object does not expose the stream control interface.
        objSC = objITBCC
        If Err.Number Then
            Err.Clear()
            SelectTerminalsOnStreams = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        Dim objCollStreams As TAPI3Lib.ITCollection

        objCollStreams = objSC.Streams
        If Err.Number Then
            Err.Clear()
            objSC = Nothing
            SelectTerminalsOnStreams = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        Dim lIndex As Integer
        Dim objStream As TAPI3Lib.ITStream

        objStream = Nothing

        Dim TpErr As TestError

        For lIndex = 1 To collTerminals.Count

            'Find an appropriate stream
            TpErr = FindMatchingStream(objCollStreams, collTerminals.Item(lIndex), objStream)

            ' FindMatchingStream returns TErr_Ok with objStream Nothing when no stream matches.
            ' SelectTerminal on Nothing then raises an error, which the Err.Number test below
            ' turns into TErr_Fail.
            If TpErr = TestError.TErr_Fail Then
                objCollStreams = Nothing
                objSC = Nothing
                SelectTerminalsOnStreams = TestError.TErr_Fail
                Exit Function
            End If

            'Select the terminal on the stream
            objStream.SelectTerminal(collTerminals.Item(lIndex))
            If Err.Number Then
                Err.Clear()
                objStream = Nothing
                objCollStreams = Nothing
                objSC = Nothing
                SelectTerminalsOnStreams = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            ' Names are compared lowercased. The matching stream is stored in a class field so it
            ' stays reachable after this function releases its local reference.
            If LCase(objStream.Name) = "video render stream" Then
                TP_IncomingVideoStream = objStream
            End If

            If LCase(objStream.Name) = "audio render stream" Then
                TP_IncomingAudioStream = objStream
            End If

            If LCase(objStream.Name) = "video capture stream" Then
                TP_OutgoingVideoStream = objStream
            End If

            If LCase(objStream.Name) = "audio capture stream" Then
                TP_OutgoingAudioStream = objStream
            End If

            objStream = Nothing

        Next lIndex

        'Create the video window terminal and select it on the
        'appropriate stream

        TpErr = SelectPreviewWindow(objITBCC, objCollStreams)

        ' A failure to add the video window fails the whole selection, even though the audio
        ' terminals are already selected on their streams.
        If TpErr = TestError.TErr_Fail Then
            objCollStreams = Nothing
            objSC = Nothing
            SelectTerminalsOnStreams = TestError.TErr_Fail
            Exit Function
        End If

        objCollStreams = Nothing
        objSC = Nothing


    End Function

    ''' <summary>
    ''' Returns, through robjITStream, the first stream whose media type and direction equal the
    ''' terminal's. If the end is reached without a match, it still returns TErr_Ok with
    ''' robjITStream Nothing, so callers must check the stream.
    ''' </summary>
    Private Function FindMatchingStream(ByVal objITCollStreams As TAPI3Lib.ITCollection, ByVal objITTerminal As TAPI3Lib.ITTerminal, ByRef robjITStream As TAPI3Lib.ITStream) As TestError

        On Error Resume Next
        FindMatchingStream = TestError.TErr_Ok

        robjITStream = Nothing

        Dim lMediaType2Find As Integer
        Dim lMediaType As Integer

        Dim lTerminalDir2Find As TAPI3Lib.TERMINAL_DIRECTION
        Dim lTerminalDir As TAPI3Lib.TERMINAL_DIRECTION

        'We want to find an appropriate stream on the call o which
        'we can select the terminal objITTerminal.
        'so, obtain media type and direction
        'Specialized Media types terminals derive fromm these

        lMediaType2Find = objITTerminal.MediaType
        If Err.Number Then
            'We couldn't obtain the information we need. Fail now
            Err.Clear()
            FindMatchingStream = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        lTerminalDir2Find = objITTerminal.Direction
        If Err.Number Then
            'We couldn't obtain the information we need. Fail now
            Err.Clear()
            FindMatchingStream = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()


        Dim objITStream As TAPI3Lib.ITStream
        Dim lNumStreams As Integer
        Dim lIndex As Integer

        lNumStreams = objITCollStreams.Count
        If Err.Number Then
            Err.Clear()
            FindMatchingStream = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        ' Any error while reading a stream aborts the search with TErr_Fail rather than skipping
        ' that stream.
        For lIndex = 1 To lNumStreams

            objITStream = objITCollStreams.Item(lIndex)

            If Err.Number Then
                Err.Clear()
                FindMatchingStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            lMediaType = objITStream.MediaType
            If Err.Number Then
                Err.Clear()
                objITStream = Nothing
                FindMatchingStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            lTerminalDir = objITStream.Direction
            If Err.Number Then
                Err.Clear()
                objITStream = Nothing
                FindMatchingStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            'If a matching stream is found
            If lMediaType2Find = lMediaType And lTerminalDir2Find = lTerminalDir Then
                ' Exit Function keeps the TErr_Ok set at the start.
                robjITStream = objITStream
                objITStream = Nothing
                Exit Function
            End If

            objITStream = Nothing

        Next lIndex

    End Function

    ''' <summary>
    ''' Creates a video window terminal and selects it on the call's video capture stream. The
    ''' stream collection passed in is the one SelectTerminalsOnStreams already fetched.
    ''' </summary>
    Private Function SelectPreviewWindow(ByRef objITBCC As TAPI3Lib.ITBasicCallControl, ByRef objITCollStreams As TAPI3Lib.ITCollection) As TestError

        On Error Resume Next
        SelectPreviewWindow = TestError.TErr_Ok

        Dim objITStream As TAPI3Lib.ITStream
        Dim objITTerminal As TAPI3Lib.ITTerminal
        objITTerminal = Nothing

        Dim TpErr As TestError

        'Create the video window terminal
        TpErr = CreateVideoWindowTerminal(objITBCC, objITTerminal)

        If TpErr = TestError.TErr_Fail Then
            SelectPreviewWindow = TestError.TErr_Fail
            Exit Function
        End If

        'Find the video capture stream on which to select the terminal
        objITStream = Nothing

        ' FindStream takes an explicit direction. This matters because the window terminal is
        ' created with the render direction yet is placed on the capture stream, which a match on
        ' the terminal's own direction would not find.
        TpErr = FindStream(objITCollStreams, 32768, TAPI3Lib.TERMINAL_DIRECTION.TD_CAPTURE, objITStream)

        If TpErr = TestError.TErr_Fail Then
            objITTerminal = Nothing
            SelectPreviewWindow = TestError.TErr_Fail
            Exit Function
        End If

        ' If no capture stream exists, objITStream is Nothing, and the error this call raises
        ' becomes TErr_Fail below.
        objITStream.SelectTerminal(objITTerminal)

        If Err.Number Then
            Err.Clear()
            objITStream = Nothing
            objITTerminal = Nothing
            SelectPreviewWindow = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        objITStream = Nothing
        objITTerminal = Nothing

    End Function

    ''' <summary>
    ''' Reaches terminal support through the call's info and then its address, and creates a
    ''' render-direction video terminal of the class named by the string. The new terminal is
    ''' returned through rObjVideoWindowTerminal.
    ''' </summary>
    Private Function CreateVideoWindowTerminal(ByRef objITBCC As TAPI3Lib.ITBasicCallControl, ByRef rObjVideoWindowTerminal As TAPI3Lib.ITTerminal) As TestError

        On Error Resume Next
        CreateVideoWindowTerminal = TestError.TErr_Ok

        ' Cleared first, so every failing path hands Nothing back to the caller.
        rObjVideoWindowTerminal = Nothing

        Dim objITCallInfo As TAPI3Lib.ITCallInfo
        Dim objITAddress As TAPI3Lib.ITAddress
        Dim objITTS As TAPI3Lib.ITTerminalSupport

        'Get the address of the call
        objITCallInfo = objITBCC
        If Err.Number Then
            Err.Clear()
            CreateVideoWindowTerminal = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        objITAddress = objITCallInfo.Address
        If Err.Number Then
            Err.Clear()
            objITCallInfo = Nothing
            CreateVideoWindowTerminal = TestError.TErr_Fail
            Exit Function
        End If

        Err.Clear()

        'Query the address for the terminal support interface
        objITTS = objITAddress
        If Err.Number Then
            Err.Clear()
            objITAddress = Nothing
            objITCallInfo = Nothing
            CreateVideoWindowTerminal = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        'Create the terminal
        rObjVideoWindowTerminal = objITTS.CreateTerminal("{F7438990-D6EB-11D0-82A6-00AA00B5CA1B}", 32768, TERMINAL_DIRECTION.TD_RENDER)

        If Err.Number Then
            Err.Clear()
            objITTS = Nothing
            objITAddress = Nothing
            objITCallInfo = Nothing
            CreateVideoWindowTerminal = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        objITTS = Nothing
        objITAddress = Nothing
        objITCallInfo = Nothing

    End Function

    ''' <summary>
    ''' Performs the same search as FindMatchingStream, but on an explicit media type and direction.
    ''' It likewise returns TErr_Ok with robjITStream Nothing when nothing matches.
    ''' </summary>
    Private Function FindStream(ByRef objITCollStreams As TAPI3Lib.ITCollection, ByRef lMediaType As Integer, ByRef lDirection As TAPI3Lib.TERMINAL_DIRECTION, ByRef robjITStream As TAPI3Lib.ITStream) As TestError

        On Error Resume Next
        FindStream = TestError.TErr_Ok

        robjITStream = Nothing

        Dim lChkMediaType As Integer
        Dim lChkTerminalDir As TAPI3Lib.TERMINAL_DIRECTION

        Dim lNumStreams As Integer
        lNumStreams = objITCollStreams.Count
        If Err.Number Then
            Err.Clear()
            FindStream = TestError.TErr_Fail
            Exit Function
        End If
        Err.Clear()

        Dim objITStream As TAPI3Lib.ITStream

        Dim lIndex As Integer
        For lIndex = 1 To lNumStreams

            objITStream = objITCollStreams.Item(lIndex)
            If Err.Number Then
                Err.Clear()
                FindStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            lChkMediaType = objITStream.MediaType
            If Err.Number Then
                Err.Clear()
                objITStream = Nothing
                FindStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            lChkTerminalDir = objITStream.Direction
            If Err.Number Then
                Err.Clear()
                objITStream = Nothing
                FindStream = TestError.TErr_Fail
                Exit Function
            End If
            Err.Clear()

            'If it is the desired stream
            If lMediaType = lChkMediaType And lDirection = lChkTerminalDir Then
                robjITStream = objITStream
                objITStream = Nothing
                Exit Function
            End If

            objITStream = Nothing

        Next lIndex

    End Function

    ''' <summary>
    ''' Reacts to TAPI events for both directions. TE_CALLNOTIFICATION records or rejects a new
    ''' incoming call, and TE_CALLSTATE updates the dialer controls for the tracked incoming call
    ''' and for the outgoing call. Other events are accepted without action.
    ''' </summary>
    Private Sub TP_gobjTapiWithEvents_Event(ByVal TapiEvent As TAPI3Lib.TAPI_EVENT, ByVal pEvent As Object) Handles TP_gobjTapiWithEvents.Event


        'This function handles the various events that TAPI may report
        '******************************************************************************
        'When testing with SK Gateway:
        'We have to ignore the following events 
        'TE_CALLMEDIA: That are caused by CE_MEDIA_STOP or CE_MEDIA_START
        'TE_CALLHUB: We will not receive this event at all
        'We will not receive ongoing call information back
        'We cannot explicitly set terminals in contrast to H.323 TSP
        'Answer will actually accept the call (H323 TSP accepts everything
        '******************************************************************************

        On Error Resume Next

        Dim TCallNotify As TAPI3Lib.ITCallNotificationEvent = Nothing
        Dim TCSevent As TAPI3Lib.ITCallStateEvent
        Dim tCreq As TAPI3Lib.ITCallInfo2
        Dim tDisco As TAPI3Lib.DISCONNECT_CODE
        Dim TbasicCallcontrol As TAPI3Lib.ITBasicCallControl
        Dim CallMediaEvent As TAPI3Lib.ITCallMediaEvent


        Select Case TapiEvent

            Case TAPI3Lib.TAPI_EVENT.TE_CALLINFOCHANGE

            Case TAPI3Lib.TAPI_EVENT.TE_CALLMEDIA
                CallMediaEvent = pEvent
                Select Case CallMediaEvent.Cause

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_BAD_DEVICE

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_CONNECT_FAIL

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_LOCAL_REQUEST

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_MEDIA_RECOVERED

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_MEDIA_TIMEOUT

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_QUALITY_OF_SERVICE

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_REMOTE_REQUEST

                    Case TAPI3Lib.CALL_MEDIA_EVENT_CAUSE.CMC_UNKNOWN


                End Select

            Case TAPI3Lib.TAPI_EVENT.TE_ADDRESS

            Case TAPI3Lib.TAPI_EVENT.TE_CALLNOTIFICATION


                ' This flag gates the offering display shown later for this call in the
                ' TE_CALLSTATE branch.
                TP_gbSupportedCall = True

                ' Only one incoming call is tracked at a time. While TP_gobjReceivedCallInfo is
                ' set, any further notified call is disconnected with DC_REJECTED and the flag is
                ' cleared.
                If Not TP_gobjReceivedCallInfo Is Nothing Then 'If we are busy
                    TP_gbSupportedCall = False
                    TCallNotify = pEvent
                    TbasicCallcontrol = TCallNotify.Call
                    tDisco = TAPI3Lib.DISCONNECT_CODE.DC_REJECTED
                    TbasicCallcontrol.Disconnect(tDisco)
                    TbasicCallcontrol = Nothing
                    TCallNotify = Nothing
                    Exit Sub
                End If

                TCallNotify = pEvent

                'We need to get this pointer when the address object
                'gets TE_CALLNOTIFICATION

                TP_gobjReceivedCallInfo = TCallNotify.Call

                TCallNotify = Nothing

            Case 2048 'TE_QOSEVENT

            Case TAPI3Lib.TAPI_EVENT.TE_CALLSTATE

                TCSevent = pEvent
                tCreq = TCSevent.Call

                ' Is compares object references, so each state event is routed by identity to the
                ' incoming branch, the outgoing branch, or neither.
                If tCreq Is TP_gobjReceivedCallInfo Then

                    Select Case TCSevent.State

                        Case TAPI3Lib.CALL_STATE.CS_DISCONNECTED
                            ' Disconnection resets the incoming line, and clearing
                            ' TP_gobjReceivedCallInfo lets the next call notification be accepted.
                            ' The button image is 4 when its Tag marks it as the current line, and
                            ' 2 otherwise.
                            TapiLine = Nothing
                            NumberToDial.Text = ""


                            ClearStatusBoxTimer.Enabled = True
                            TP_gobjReceivedCallInfo = Nothing
                            LineButton1.Text = ""
                            IncomingLabel1.Text = " " & vbCrLf
                            IncomingLabel1.BackColor = System.Drawing.Color.Silver
                            IncomingLabel1.Tag = ""
                            inFlashTimer1.Enabled = False
                            If LineButton1.Tag = "current" Then
                                LineButton1.ImageIndex = 4
                            Else
                                LineButton1.ImageIndex = 2
                            End If
                            ipClient.StopRingtoneSound()
                            ' Both the incoming and the outgoing branches set this same
                            ' CallConnected element.
                            CallConnected(1) = False

                        Case TAPI3Lib.CALL_STATE.CS_CONNECTED
                            StatusBox.Text = "Connected"
                            ipClient.StopRingtoneSound()
                            CallConnected(1) = True

                        Case TAPI3Lib.CALL_STATE.CS_HOLD

                        Case TAPI3Lib.CALL_STATE.CS_OFFERING
                            'Since we specified only TE_CALLSTATE event, we should get
                            'more in here

                            If (TP_gbSupportedCall = True) Then
                                'Call is offered and we check if it is supported
                                NumberToDial.Text = "incoming call"
                                ' The status-clearing timer is stopped while the call is offered
                                ' and enabled again on disconnect.
                                ClearStatusBoxTimer.Enabled = False
                                LineButton1.Text = "Answer"
                                IncomingLabel1.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
                                IncomingLabel1.Text = "In:  " & vbCrLf & "on JalsaRel P2P"
                                ipClient.PlayRingtoneSound(Application.StartupPath & "\voice\ringin.mp3", True)
                            End If

                    End Select

                End If

                If tCreq Is TP_GobjCall Then

                    Select Case TCSevent.State

                        Case TAPI3Lib.CALL_STATE.CS_INPROGRESS
                            StatusBox.Text = "Calling"
                            ipClient.PlayRingtoneSound(Application.StartupPath & "\voice\calling.wav", True)

                        Case TAPI3Lib.CALL_STATE.CS_CONNECTED
                            StatusBox.Text = "Connected"
                            ipClient.StopRingtoneSound()
                            CallConnected(1) = True

                        Case TAPI3Lib.CALL_STATE.CS_HOLD

                        Case TAPI3Lib.CALL_STATE.CS_OFFERING

                        Case TAPI3Lib.CALL_STATE.CS_DISCONNECTED

                            ipClient.StopRingtoneSound()

                            ' Each listed disconnect cause gets its own message. Any other cause,
                            ' including an ordinary hang-up, shows "Call Failed".
                            Select Case TCSevent.Cause

                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_BADADDRESS
                                    StatusBox.Text = "Invalid Address"
                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_BUSY
                                    StatusBox.Text = "Busy"
                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_CANCELLED
                                    StatusBox.Text = "Call Cancelled"
                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_FAILED
                                    StatusBox.Text = "Call Failed"
                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_NOANSWER
                                    StatusBox.Text = "No Answer"
                                Case TAPI3Lib.CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_REJECTED
                                    StatusBox.Text = "Rejected"
                                Case Else
                                    StatusBox.Text = "Call Failed"
                            End Select

                            ' TapiLine's Tag holds the selection to restore, which is put back
                            ' before the reference is dropped.
                            TapiLine.selectedindex = TapiLine.tag
                            TapiLine = Nothing

                            NumberToDial.Text = ""


                            ClearStatusBoxTimer.Enabled = True
                            ' Clearing TP_GobjCall stops later events for this call from matching
                            ' the outgoing branch.
                            TP_GobjCall = Nothing
                            CallConnected(1) = False

                    End Select

                End If

                TCSevent = Nothing
                tCreq = Nothing

        End Select

    End Sub

    Private Sub UpdateContactStatus()

    End Sub

End Class
