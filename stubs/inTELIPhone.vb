' Stand-in for the WOSI.NET.inTELIPhone SIP soft-phone library, which can't be had here.
' It keeps lines, profiles, sound, recording and volume state, and takes real incoming calls:
' it listens for SIP on loopback UDP (port SIP_STANDIN_PORT, default 5060), so that an INVITE
' typed by hand into `nc -u` rings a line, and a BYE or CANCEL ends it. Outgoing calls are
' answered at once by a simulated far end. Events are raised on the thread that created the
' client, after the call that caused them has returned.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Namespace WOSI.NET.inTELIPhone

    ''' <summary>
    ''' Each line's state sits in an array indexed from 1 to the line count, with slot 0 unused, and
    ''' a line number out of range gets a throwaway state, so writes to it are lost. A background
    ''' thread hands each loopback datagram to the captured synchronization context, where text is
    ''' gathered per sender until SipMessage.TryParse finds a whole request. Handle then matches the
    ''' request's Call-ID to a line, and Offer gives a new INVITE the lowest free line, replying
    ''' 180, 480 or 486. A profile counts as registered only once its posted registration has run,
    ''' and until then an INVITE gets 480. The INVITE stored on the line later builds the 200 that
    ''' AnswerCall sends and the BYE that EndCall sends.
    ''' </summary>
    Public Enum NATTraversalType
        NONE
        inTELISTUN
    End Enum

    ''' <summary>
    ''' Names that mean the same state share a value.
    ''' </summary>
    Public Enum SIPProfileState
        Unregistered = 0
        ClientTypeUnRegistered = 0
        Registered = 1
        ClientTypeRegistered = 1
        sipProfileRegistered = 1
    End Enum

    Public Class SIPProfile
        Private Shared LastProfileID As Integer

        Public ReadOnly ProfileID As Integer = Interlocked.Increment(LastProfileID)
        Public DisplayName As String = ""
        Public Username As String = ""
        Public AuthUsername As String = ""
        Public AuthPassword As String = ""
        Public DomainRealm As String = ""
        Public SIPProxyServer As String = ""
        Public SIPRegistrarServer As String = ""
        Public Tag As String = ""

        Private State As SIPProfileState

        Public Property ProfileState() As SIPProfileState
            Get
                Return State
            End Get
            Friend Set(ByVal value As SIPProfileState)
                State = value
            End Set
        End Property
    End Class

    Public Class CallStateEventArgs
        Inherits EventArgs
        Public ReadOnly LineNumber As Integer

        Public Sub New(ByVal line As Integer)
            LineNumber = line
        End Sub
    End Class

    Public Class IncomingCallEventArgs
        Inherits CallStateEventArgs
        Public ReadOnly RemoteUserName As String
        Public ReadOnly SIPProfile As SIPProfile

        Public Sub New(ByVal line As Integer, ByVal remoteUser As String, ByVal profile As SIPProfile)
            MyBase.New(line)
            RemoteUserName = remoteUser
            SIPProfile = profile
        End Sub
    End Class

    Public Class CallFailedEventArgs
        Inherits CallStateEventArgs
        Public ReadOnly ReasonCode As Integer
        Public ReadOnly ReasonDescription As String = ""

        Public Sub New(ByVal line As Integer)
            MyBase.New(line)
        End Sub
    End Class

    Public Class DTMFToneEventArgs
        Inherits CallStateEventArgs
        Public ReadOnly DTMFString As String = ""

        Public Sub New(ByVal line As Integer)
            MyBase.New(line)
        End Sub
    End Class

    Public Class SpeechRecognitionEventArgs
        Inherits CallStateEventArgs

        Public Sub New(ByVal line As Integer)
            MyBase.New(line)
        End Sub
    End Class

    Public Class MessageWaitingEventArgs
        Inherits EventArgs
        Public ReadOnly NewMessages As Integer
    End Class

    Public Class SIPProfileEventArgs
        Inherits EventArgs
        Public ReadOnly SIPProfile As SIPProfile

        Public Sub New(ByVal profile As SIPProfile)
            SIPProfile = profile
        End Sub
    End Class

    ''' <summary>
    ''' The device names a client reports: indexable, and usable where a String() is expected.
    ''' </summary>
    Public Class DeviceList
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of String)

        Public Sub New(ByVal names As String())
            MyBase.New(names)
        End Sub

        Public Shared Widening Operator CType(ByVal list As DeviceList) As String()
            Dim names(list.Count - 1) As String
            list.CopyTo(names, 0)
            Return names
        End Operator
    End Class

    Public Class inTELIPhoneClient
        Implements IDisposable

        Public Event IncomingCall(ByVal sender As Object, ByVal e As IncomingCallEventArgs)
        Public Event IncomingTransfer(ByVal sender As Object, ByVal e As IncomingCallEventArgs)
        Public Event CallConnected(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event CallEnded(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event CallFailed(ByVal sender As Object, ByVal e As CallFailedEventArgs)
        Public Event TransferFailed(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event TransferSucceeded(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event FinishedSpeaking(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event VoiceActivityBegin(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event VoiceActivityEnd(ByVal sender As Object, ByVal e As CallStateEventArgs)
        Public Event DTMFToneRecognized(ByVal sender As Object, ByVal e As DTMFToneEventArgs)
        Public Event SpeechRecognized(ByVal sender As Object, ByVal e As SpeechRecognitionEventArgs)
        Public Event MessageWaiting(ByVal sender As Object, ByVal e As MessageWaitingEventArgs)
        Public Event NATInformationFound(ByVal sender As Object, ByVal e As EventArgs)
        Public Event RingtoneFinishedPlaying(ByVal sender As Object, ByVal e As EventArgs)
        Public Event ProfileRegistered(ByVal sender As Object, ByVal e As SIPProfileEventArgs)
        Public Event ProfileRegistrationError(ByVal sender As Object, ByVal e As SIPProfileEventArgs)
        Public Event ProfileUnregistered(ByVal sender As Object, ByVal e As SIPProfileEventArgs)

        ''' <summary>
        ''' State of one line. Remote, CallID and Request are set only for a call that came in over
        ''' the network.
        ''' </summary>
        Private Class LineState
            Public InUse, MuteInput, MuteOutput As Boolean
            Public SoundPlayingUntil As DateTime
            Public RecordingFile As String
            Public RecordingStarted As DateTime
            Public Remote As IPEndPoint
            Public CallID As String
            Public Request As SipMessage
        End Class

        Public EnableTracing As Boolean
        Public RingtoneAudioDeviceID As Integer
        Public RingtoneVolume As Short = 100

        Private ReadOnly Context As SynchronizationContext
        Private ReadOnly Lines() As LineState
        Private ReadOnly RegisteredProfiles As New List(Of SIPProfile)
        Private ReadOnly TraceLines As New List(Of String)
        Private ReadOnly Listener As UdpClient
        Private ReadOnly Pending As New Dictionary(Of String, String)
        Private InputDeviceID, OutputDeviceID As Integer
        Private SoundVolume, RecordVolume As Short
        Private SilenceSuppression, RingtonePlaying As Boolean
        Private ReadOnly Conference As New Dictionary(Of Integer, Integer)

        Public Sub New(ByVal lineCount As Integer, ByVal natTraversal As NATTraversalType)
            Me.New(lineCount, natTraversal, "")
        End Sub

        Public Sub New(ByVal lineCount As Integer, ByVal natTraversal As NATTraversalType, ByVal stunServer As String)
            Context = If(SynchronizationContext.Current, New SynchronizationContext())
            ReDim Lines(lineCount)
            For i As Integer = 0 To lineCount
                Lines(i) = New LineState()
            Next
            Dim port As Integer
            If Not Integer.TryParse(Environment.GetEnvironmentVariable("SIP_STANDIN_PORT"), port) Then port = 5060
            Listener = New UdpClient(New IPEndPoint(IPAddress.Loopback, port))
            Dim receiver As New Thread(AddressOf Receive)
            receiver.IsBackground = True
            receiver.Start()
        End Sub

        Public ReadOnly Property LineCount() As Integer
            Get
                Return Lines.Length - 1
            End Get
        End Property

        ''' <summary>
        ''' Line 0 and lines past LineCount are never in use; calls on them change nothing.
        ''' </summary>
        Private Function Line(ByVal number As Integer) As LineState
            If number < 1 Or number > LineCount Then Return New LineState()
            Return Lines(number)
        End Function

        Public Function LineInUse(ByVal number As Integer) As Boolean
            Return Line(number).InUse
        End Function

        ''' <summary>
        ''' The company name and key are not kept: nothing is unlocked by them.
        ''' </summary>
        Public Sub Register(ByVal company As String, ByVal key As String)
        End Sub

        Private Sub Trace(ByVal text As String)
            If EnableTracing Then TraceLines.Add(Now.ToString("HH:mm:ss.fff") & " " & text)
        End Sub

        Public Sub SaveTraceData(ByVal file As String)
            IO.File.WriteAllLines(file, TraceLines.ToArray())
        End Sub

        Public Sub ShowTracingUI()
        End Sub

        Private Sub Raise(ByVal action As Action)
            Context.Post(Sub(state) action(), Nothing)
        End Sub

#Region "Profiles"

        ''' <summary>
        ''' A profile needs a server (registrar, else proxy, else domain) and a user name.
        ''' </summary>
        Public Sub RegisterProfile(ByVal profile As SIPProfile)
            Trace("RegisterProfile " & profile.DisplayName)
            Dim server As String = profile.SIPRegistrarServer
            If server = "" Then server = profile.SIPProxyServer
            If server = "" Then server = profile.DomainRealm
            If server = "" Or profile.Username = "" Then
                Raise(Sub() RaiseEvent ProfileRegistrationError(Me, New SIPProfileEventArgs(profile)))
            Else
                Raise(Sub()
                          profile.ProfileState = SIPProfileState.Registered
                          If Not RegisteredProfiles.Contains(profile) Then RegisteredProfiles.Add(profile)
                          RaiseEvent ProfileRegistered(Me, New SIPProfileEventArgs(profile))
                      End Sub)
            End If
        End Sub

        Public Sub UnregisterProfile(ByVal profile As SIPProfile)
            Trace("UnregisterProfile " & profile.DisplayName)
            Raise(Sub()
                      profile.ProfileState = SIPProfileState.Unregistered
                      RegisteredProfiles.Remove(profile)
                      RaiseEvent ProfileUnregistered(Me, New SIPProfileEventArgs(profile))
                  End Sub)
        End Sub

#End Region

#Region "Calls"

        Public Sub [Call](ByVal number As Integer, ByVal profile As SIPProfile, ByVal destination As String)
            Trace("Call line " & number & " to " & destination & " on " & profile.DisplayName)
            Line(number).InUse = True
            Raise(Sub() If Line(number).InUse Then RaiseEvent CallConnected(Me, New CallStateEventArgs(number)))
        End Sub

        Public Sub AnswerCall(ByVal number As Integer)
            Trace("AnswerCall line " & number)
            Dim state As LineState = Line(number)
            If Not state.InUse Then Exit Sub
            If state.Request IsNot Nothing Then Send(state.Request.Response(200, "OK"), state.Remote)
            Raise(Sub() RaiseEvent CallConnected(Me, New CallStateEventArgs(number)))
        End Sub

        Public Sub EndCall(ByVal number As Integer)
            Trace("EndCall line " & number)
            Dim state As LineState = Line(number)
            If Not state.InUse Then Exit Sub
            If state.Request IsNot Nothing Then Send(state.Request.Bye(), state.Remote)
            FreeLine(number)
        End Sub

        Private Sub FreeLine(ByVal number As Integer)
            Dim state As LineState = Line(number)
            state.InUse = False
            state.Remote = Nothing
            state.CallID = Nothing
            state.Request = Nothing
            Raise(Sub() RaiseEvent CallEnded(Me, New CallStateEventArgs(number)))
        End Sub

        Public Sub SendInBandDTMF(ByVal number As Integer, ByVal digits As String)
            Trace("SendInBandDTMF line " & number & " " & digits)
        End Sub

        Public Sub SendRTPOutofBandDTMF(ByVal number As Integer, ByVal digits As String)
            Trace("SendRTPOutofBandDTMF line " & number & " " & digits)
        End Sub

        Public Sub SendSIPOutofBandDTMF(ByVal number As Integer, ByVal digits As String)
            Trace("SendSIPOutofBandDTMF line " & number & " " & digits)
        End Sub

        Public Sub AddLineToConference(ByVal conferenceNumber As Integer, ByVal number As Integer)
            Trace("AddLineToConference " & conferenceNumber & " line " & number)
            Conference(number) = conferenceNumber
        End Sub

        Public Sub RemoveLineFromConference(ByVal number As Integer)
            Trace("RemoveLineFromConference line " & number)
            Conference.Remove(number)
        End Sub

#End Region

#Region "Audio"

        Public Sub SetMuteInput(ByVal number As Integer, ByVal mute As Boolean)
            Line(number).MuteInput = mute
        End Sub

        Public Sub SetMuteOutput(ByVal number As Integer, ByVal mute As Boolean)
            Line(number).MuteOutput = mute
        End Sub

        Public Function GetMuteInput(ByVal number As Integer) As Boolean
            Return Line(number).MuteInput
        End Function

        Public Function GetMuteOutput(ByVal number As Integer) As Boolean
            Return Line(number).MuteOutput
        End Function

        Public Sub SetMuteInputAll(ByVal mute As Boolean)
            For Each state As LineState In Lines
                state.MuteInput = mute
            Next
        End Sub

        Public Sub SetMuteOutputAll(ByVal mute As Boolean)
            For Each state As LineState In Lines
                state.MuteOutput = mute
            Next
        End Sub

        Public Function GetAudioInputDevices() As DeviceList
            Return New DeviceList(New String() {StandInDevices.Microphone})
        End Function

        Public Function GetAudioOutputDevices() As DeviceList
            Return New DeviceList(New String() {StandInDevices.Speaker})
        End Function

        Public Function GetAudioInputDeviceID(ByVal number As Integer) As Integer
            Return InputDeviceID
        End Function

        Public Function GetAudioOutputDeviceID(ByVal number As Integer) As Integer
            Return OutputDeviceID
        End Function

        Public Sub SetAudioInputDeviceIDAll(ByVal id As Integer)
            InputDeviceID = id
        End Sub

        Public Sub SetAudioOutputDeviceIDAll(ByVal id As Integer)
            OutputDeviceID = id
        End Sub

        Public Sub SetSilenceSuppressionAll(ByVal enable As Boolean)
            SilenceSuppression = enable
        End Sub

        Public Sub SetSoundVolumeAll(ByVal volume As Short)
            SoundVolume = volume
        End Sub

        Public Sub SetRecordVolumeAll(ByVal volume As Short)
            RecordVolume = volume
        End Sub

        Public Sub PlayRingtoneSound(ByVal file As String, ByVal repeat As Boolean)
            Trace("PlayRingtoneSound " & file)
            RingtonePlaying = True
        End Sub

        Public Sub StopRingtoneSound()
            If RingtonePlaying Then Trace("StopRingtoneSound")
            RingtonePlaying = False
        End Sub

        ''' <summary>
        ''' The sound plays for the length its WAV header gives; a file that can't be read ends at
        ''' once.
        ''' </summary>
        Public Sub PlaySound(ByVal number As Integer, ByVal file As String)
            Trace("PlaySound line " & number & " " & file)
            Line(number).SoundPlayingUntil = Now.AddMilliseconds(WaveFile.LengthInMilliseconds(file))
        End Sub

        Public Function IsSoundPlaying(ByVal number As Integer) As Boolean
            Return Now < Line(number).SoundPlayingUntil
        End Function

        Public Sub StopSound(ByVal number As Integer)
            Line(number).SoundPlayingUntil = DateTime.MinValue
        End Sub

        Public Sub StartRecordingWAV(ByVal number As Integer, ByVal file As String)
            Trace("StartRecordingWAV line " & number & " " & file)
            Line(number).RecordingFile = file
            Line(number).RecordingStarted = Now
        End Sub

        Public Function IsRecording(ByVal number As Integer) As Boolean
            Return Line(number).RecordingFile IsNot Nothing
        End Function

        ''' <summary>
        ''' Writes the recording: silence as long as the recording lasted.
        ''' </summary>
        Public Sub StopRecording(ByVal number As Integer)
            Dim state As LineState = Line(number)
            If state.RecordingFile Is Nothing Then Exit Sub
            Trace("StopRecording line " & number)
            WaveFile.WriteSilence(state.RecordingFile, (Now - state.RecordingStarted).TotalMilliseconds)
            state.RecordingFile = Nothing
        End Sub

#End Region

#Region "SIP over loopback UDP"

        Private Sub Receive()
            Try
                Do
                    Dim remote As New IPEndPoint(IPAddress.Any, 0)
                    Dim data As Byte() = Listener.Receive(remote)
                    Raise(Sub() Received(Encoding.UTF8.GetString(data), remote))
                Loop
            Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is ObjectDisposedException
            End Try
        End Sub

        ''' <summary>
        ''' Text from one sender is gathered until a whole message has come, so that a message typed
        ''' line by line into nc arrives as one.
        ''' </summary>
        Private Sub Received(ByVal text As String, ByVal remote As IPEndPoint)
            Dim key As String = remote.ToString()
            Dim gathered As String = Nothing
            Pending.TryGetValue(key, gathered)
            gathered &= text
            Dim message As SipMessage = Nothing
            Do While SipMessage.TryParse(gathered, message)
                Handle(message, remote)
            Loop
            Pending(key) = gathered
        End Sub

        Private Sub Handle(ByVal message As SipMessage, ByVal remote As IPEndPoint)
            Dim callID As String = If(message.Header("Call-ID"), remote.ToString())
            Dim number As Integer = 0
            For i As Integer = 1 To LineCount
                If Lines(i).CallID = callID Then number = i
            Next
            Select Case message.Method
                Case "INVITE"
                    If number > 0 Then
                        Send(message.Response(180, "Ringing"), remote)
                    Else
                        Offer(message, remote, callID)
                    End If
                Case "BYE", "CANCEL"
                    Send(message.Response(200, "OK"), remote)
                    If number > 0 Then
                        Trace(message.Method & " line " & number)
                        FreeLine(number)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' An INVITE takes the first free line, for the registered profile whose user name is the
        ''' one called, else the first registered profile.
        ''' </summary>
        Private Sub Offer(ByVal invite As SipMessage, ByVal remote As IPEndPoint, ByVal callID As String)
            Dim number As Integer = 0
            For i As Integer = LineCount To 1 Step -1
                If Not Lines(i).InUse Then number = i
            Next
            Dim profile As SIPProfile = RegisteredProfiles.Find(Function(p) p.Username = invite.CalledUser)
            If profile Is Nothing AndAlso RegisteredProfiles.Count > 0 Then profile = RegisteredProfiles(0)
            If profile Is Nothing Then
                Send(invite.Response(480, "Temporarily Unavailable"), remote)
            ElseIf number = 0 Then
                Send(invite.Response(486, "Busy Here"), remote)
            Else
                Trace("INVITE line " & number & " from " & invite.CallingUser)
                Dim state As LineState = Lines(number)
                state.InUse = True
                state.Remote = remote
                state.CallID = callID
                state.Request = invite
                Send(invite.Response(180, "Ringing"), remote)
                RaiseEvent IncomingCall(Me, New IncomingCallEventArgs(number, invite.CallingUser, profile))
            End If
        End Sub

        Private Sub Send(ByVal text As String, ByVal remote As IPEndPoint)
            Dim data As Byte() = Encoding.UTF8.GetBytes(text)
            Try
                Listener.Send(data, data.Length, remote)
            Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is ObjectDisposedException
            End Try
        End Sub

#End Region

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' One SIP request: its method, addresses and headers, and the replies built from them.
    ''' </summary>
    Friend Class SipMessage
        Public Method, RequestUri As String
        Private ReadOnly Headers As New List(Of KeyValuePair(Of String, String))

        ''' <summary>
        ''' Takes the first whole message (headers, blank line and Content-Length body) off the
        ''' front of text; False while it is not complete.
        ''' </summary>
        Public Shared Function TryParse(ByRef text As String, ByRef message As SipMessage) As Boolean
            text = text.TrimStart(ControlChars.Cr, ControlChars.Lf)
            Dim normalized As String = text.Replace(vbCrLf, vbLf)
            Dim headerEnd As Integer = normalized.IndexOf(vbLf & vbLf)
            If headerEnd < 0 Then Return False
            Dim lines As String() = normalized.Substring(0, headerEnd).Split(ControlChars.Lf)
            message = New SipMessage()
            Dim requestLine As String() = lines(0).Split(" "c)
            message.Method = requestLine(0).ToUpperInvariant()
            message.RequestUri = If(requestLine.Length > 1, requestLine(1), "")
            For i As Integer = 1 To lines.Length - 1
                Dim colon As Integer = lines(i).IndexOf(":"c)
                If colon > 0 Then message.Headers.Add(New KeyValuePair(Of String, String)(lines(i).Substring(0, colon).Trim(), lines(i).Substring(colon + 1).Trim()))
            Next
            Dim bodyLength As Integer = 0
            Integer.TryParse(message.Header("Content-Length"), bodyLength)
            Dim rest As String = normalized.Substring(headerEnd + 2)
            If rest.Length < bodyLength Then Return False
            text = rest.Substring(bodyLength)
            Return True
        End Function

        Public Function Header(ByVal name As String) As String
            For Each pair As KeyValuePair(Of String, String) In Headers
                If String.Equals(pair.Key, name, StringComparison.OrdinalIgnoreCase) Then Return pair.Value
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The user part of a SIP address: "&lt;sip:555@host&gt;" gives "555".
        ''' </summary>
        Private Shared Function UserOf(ByVal address As String) As String
            If address Is Nothing Then Return ""
            Dim start As Integer = address.IndexOf("sip:", StringComparison.OrdinalIgnoreCase)
            If start >= 0 Then address = address.Substring(start + 4)
            Dim stops As Integer = address.IndexOfAny(New Char() {"@"c, ">"c, ";"c, ":"c})
            Return If(stops >= 0, address.Substring(0, stops), address).Trim()
        End Function

        Public ReadOnly Property CallingUser() As String
            Get
                Return UserOf(Header("From"))
            End Get
        End Property

        Public ReadOnly Property CalledUser() As String
            Get
                Return UserOf(RequestUri)
            End Get
        End Property

        Public Function Response(ByVal code As Integer, ByVal reason As String) As String
            Return "SIP/2.0 " & code & " " & reason & vbCrLf & Copied("Via", "From", "To", "Call-ID", "CSeq") & "Content-Length: 0" & vbCrLf & vbCrLf
        End Function

        ''' <summary>
        ''' The BYE that ends this call from the called side: addresses swapped.
        ''' </summary>
        Public Function Bye() As String
            Return "BYE " & If(Header("Contact"), "sip:" & CallingUser).Trim("<"c, ">"c) & " SIP/2.0" & vbCrLf &
                "From: " & Header("To") & vbCrLf & "To: " & Header("From") & vbCrLf &
                "Call-ID: " & Header("Call-ID") & vbCrLf & "CSeq: 1 BYE" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf
        End Function

        Private Function Copied(ByVal ParamArray names As String()) As String
            Dim text As New StringBuilder()
            For Each name As String In names
                If Header(name) IsNot Nothing Then text.Append(name & ": " & Header(name) & vbCrLf)
            Next
            Return text.ToString()
        End Function
    End Class

End Namespace
