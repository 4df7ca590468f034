' Stand-in for TAPI3Lib, Windows telephony (TAPI 3 with its H.323 service provider), which needs
' COM and Windows. CreateObject("TAPI.TAPI.1") gives the TAPI class below. It offers one H.323
' address with a render and a capture audio terminal. A call placed to an address connects over TCP
' to that address's port 1720; after RegisterCallNotifications, a TCP connection to loopback port
' TAPI_STANDIN_PORT (default 1720) is an incoming call. Events are raised on the thread that
' created the TAPI object, after the call that caused them has returned. Collections are 1-based.
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Namespace TAPI3Lib

    Public Enum TAPI_EVENT
        TE_ADDRESS = 2
        TE_CALLNOTIFICATION = 4
        TE_CALLSTATE = 8
        TE_CALLMEDIA = 16
        TE_CALLINFOCHANGE = 64
    End Enum

    ''' <summary>
    ''' 0, unnamed, is a call not yet placed.
    ''' </summary>
    Public Enum CALL_STATE
        CS_INPROGRESS = 1
        CS_CONNECTED = 2
        CS_DISCONNECTED = 3
        CS_OFFERING = 4
        CS_HOLD = 5
    End Enum

    ''' <summary>
    ''' 0, unnamed, is no particular cause.
    ''' </summary>
    Public Enum CALL_STATE_EVENT_CAUSE
        CEC_DISCONNECT_NORMAL = 1
        CEC_DISCONNECT_BUSY = 2
        CEC_DISCONNECT_BADADDRESS = 4
        CEC_DISCONNECT_NOANSWER = 8
        CEC_DISCONNECT_CANCELLED = 16
        CEC_DISCONNECT_REJECTED = 32
        CEC_DISCONNECT_FAILED = 64
    End Enum

    Public Enum CALL_MEDIA_EVENT_CAUSE
        CMC_UNKNOWN
        CMC_BAD_DEVICE
        CMC_CONNECT_FAIL
        CMC_LOCAL_REQUEST
        CMC_REMOTE_REQUEST
        CMC_MEDIA_TIMEOUT
        CMC_MEDIA_RECOVERED
        CMC_QUALITY_OF_SERVICE
    End Enum

    Public Enum DISCONNECT_CODE
        DC_NORMAL
        DC_NOANSWER
        DC_REJECTED
    End Enum

    Public Enum TERMINAL_DIRECTION
        TD_CAPTURE
        TD_RENDER
    End Enum

    Public Interface ITCollection
        ReadOnly Property Count() As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As Object
    End Interface

    Public Interface ITTAPI2
        Sub Initialize()
        Property EventFilter() As Integer
        ReadOnly Property Addresses() As ITCollection
        Function RegisterCallNotifications(ByVal address As ITAddress, ByVal monitor As Boolean, ByVal owner As Boolean, ByVal mediaTypes As Integer, ByVal callbackInstance As Integer) As Integer
    End Interface

    Public Interface ITAddress
        ReadOnly Property ServiceProviderName() As String
        Function CreateCall(ByVal destination As String, ByVal addressType As Integer, ByVal mediaTypes As Integer) As ITBasicCallControl
    End Interface

    Public Interface ITAddress2
        Inherits ITAddress
    End Interface

    Public Interface ITMediaSupport
        Function QueryMediaType(ByVal mediaType As Integer) As Boolean
    End Interface

    Public Interface ITTerminalSupport
        ReadOnly Property StaticTerminals() As ITCollection
        Function GetDefaultStaticTerminal(ByVal mediaType As Integer, ByVal direction As TERMINAL_DIRECTION) As ITTerminal
        Function CreateTerminal(ByVal terminalClass As String, ByVal mediaType As Integer, ByVal direction As TERMINAL_DIRECTION) As ITTerminal
    End Interface

    Public Interface ITTerminal
        ReadOnly Property Name() As String
        ReadOnly Property MediaType() As Integer
        ReadOnly Property Direction() As TERMINAL_DIRECTION
    End Interface

    Public Interface ITStream
        ReadOnly Property Name() As String
        ReadOnly Property MediaType() As Integer
        ReadOnly Property Direction() As TERMINAL_DIRECTION
        Sub SelectTerminal(ByVal terminal As ITTerminal)
    End Interface

    Public Interface ITStreamControl
        ReadOnly Property Streams() As ITCollection
    End Interface

    Public Interface ITBasicCallControl
        Sub Connect(ByVal synchronous As Boolean)
        Sub Answer()
        Sub Disconnect(ByVal code As DISCONNECT_CODE)
    End Interface

    Public Interface ITBasicCallControl2
        Inherits ITBasicCallControl
    End Interface

    Public Interface ITCallInfo
        ReadOnly Property Address() As ITAddress
        ReadOnly Property CallState() As CALL_STATE
    End Interface

    Public Interface ITCallInfo2
        Inherits ITCallInfo
    End Interface

    Public Interface ITCallNotificationEvent
        ReadOnly Property [Call]() As ITCallInfo
    End Interface

    Public Interface ITCallStateEvent
        ReadOnly Property [Call]() As ITCallInfo
        ReadOnly Property State() As CALL_STATE
        ReadOnly Property Cause() As CALL_STATE_EVENT_CAUSE
    End Interface

    Public Interface ITCallMediaEvent
        ReadOnly Property Cause() As CALL_MEDIA_EVENT_CAUSE
    End Interface

    Friend Class TapiCollection
        Implements ITCollection

        Private ReadOnly Items As Object()

        Public Sub New(ByVal ParamArray items As Object())
            Me.Items = items
        End Sub

        Public ReadOnly Property Count() As Integer Implements ITCollection.Count
            Get
                Return Items.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object Implements ITCollection.Item
            Get
                Return Items(index - 1)
            End Get
        End Property
    End Class

    <ProgId("TAPI.TAPI.1")>
    Public Class TAPI
        Implements ITTAPI2

        ''' <summary>
        ''' Raised only for the event types whose bits are set in EventFilter.
        ''' </summary>
        Public Event [Event](ByVal TapiEvent As TAPI_EVENT, ByVal pEvent As Object)

        Private Filter As Integer
        Private ReadOnly Context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext())
        Private H323 As H323Address
        Private Listener As TcpListener

        ''' <summary>
        ''' Only the one H.323 address is created, and nothing stops other members being used before
        ''' this runs, whereas TAPI rejects calls on an object that has not been initialized.
        ''' </summary>
        Public Sub Initialize() Implements ITTAPI2.Initialize
            H323 = New H323Address(Me)
        End Sub

        Public Property EventFilter() As Integer Implements ITTAPI2.EventFilter
            Get
                Return Filter
            End Get
            Set(ByVal value As Integer)
                Filter = value
            End Set
        End Property

        Public ReadOnly Property Addresses() As ITCollection Implements ITTAPI2.Addresses
            Get
                Return New TapiCollection(H323)
            End Get
        End Property

        Friend Sub Raise(ByVal tapiEvent As TAPI_EVENT, ByVal data As Object)
            Context.Post(Sub(state)
                             If (Filter And tapiEvent) <> 0 Then RaiseEvent [Event](tapiEvent, data)
                         End Sub, Nothing)
        End Sub

        ''' <summary>
        ''' Starts listening for incoming calls on the loopback port.
        ''' </summary>
        Public Function RegisterCallNotifications(ByVal address As ITAddress, ByVal monitor As Boolean, ByVal owner As Boolean, ByVal mediaTypes As Integer, ByVal callbackInstance As Integer) As Integer Implements ITTAPI2.RegisterCallNotifications
            ' Only the first registration starts listening, and the monitor, owner and media type
            ' arguments are ignored. The value returned is callbackInstance itself, not a
            ' registration handle issued by TAPI.
            If Listener Is Nothing Then
                Dim port As Integer
                If Not Integer.TryParse(Environment.GetEnvironmentVariable("TAPI_STANDIN_PORT"), port) Then port = 1720
                Listener = New TcpListener(IPAddress.Loopback, port)
                Listener.Start()
                Dim acceptor As New Thread(AddressOf Accept)
                acceptor.IsBackground = True
                acceptor.Start(address)
            End If
            Return callbackInstance
        End Function

        Private Sub Accept(ByVal address As Object)
            Try
                Do
                    Dim connection As TcpClient = Listener.AcceptTcpClient()
                    Dim incoming As New TapiCall(Me, CType(address, ITAddress), Nothing)
                    incoming.Offered(connection)
                Loop
            Catch ex As SocketException
            End Try
        End Sub
    End Class

    Friend Class Terminal
        Implements ITTerminal

        Private ReadOnly TerminalName As String
        Private ReadOnly TerminalMediaType As Integer
        Private ReadOnly TerminalDirection As TERMINAL_DIRECTION

        Public Sub New(ByVal name As String, ByVal mediaType As Integer, ByVal direction As TERMINAL_DIRECTION)
            TerminalName = name
            TerminalMediaType = mediaType
            TerminalDirection = direction
        End Sub

        Public ReadOnly Property Name() As String Implements ITTerminal.Name
            Get
                Return TerminalName
            End Get
        End Property

        Public ReadOnly Property MediaType() As Integer Implements ITTerminal.MediaType
            Get
                Return TerminalMediaType
            End Get
        End Property

        Public ReadOnly Property Direction() As TERMINAL_DIRECTION Implements ITTerminal.Direction
            Get
                Return TerminalDirection
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The one address: H.323, audio only, with the stand-in sound devices as its terminals.
    ''' </summary>
    Friend Class H323Address
        Implements ITAddress2, ITMediaSupport, ITTerminalSupport

        Private Const AudioMedia As Integer = 8
        Private ReadOnly Owner As TAPI
        Private ReadOnly Speaker As New Terminal(StandInDevices.Speaker, AudioMedia, TERMINAL_DIRECTION.TD_RENDER)
        Private ReadOnly Microphone As New Terminal(StandInDevices.Microphone, AudioMedia, TERMINAL_DIRECTION.TD_CAPTURE)

        Public Sub New(ByVal owner As TAPI)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property ServiceProviderName() As String Implements ITAddress.ServiceProviderName
            Get
                Return "h323.tsp"
            End Get
        End Property

        Public Function CreateCall(ByVal destination As String, ByVal addressType As Integer, ByVal mediaTypes As Integer) As ITBasicCallControl Implements ITAddress.CreateCall
            Return New TapiCall(Owner, Me, destination)
        End Function

        Public Function QueryMediaType(ByVal mediaType As Integer) As Boolean Implements ITMediaSupport.QueryMediaType
            Return mediaType = AudioMedia
        End Function

        Public ReadOnly Property StaticTerminals() As ITCollection Implements ITTerminalSupport.StaticTerminals
            Get
                Return New TapiCollection(Speaker, Microphone)
            End Get
        End Property

        Public Function GetDefaultStaticTerminal(ByVal mediaType As Integer, ByVal direction As TERMINAL_DIRECTION) As ITTerminal Implements ITTerminalSupport.GetDefaultStaticTerminal
            If mediaType <> AudioMedia Then Return Nothing
            Return If(direction = TERMINAL_DIRECTION.TD_RENDER, Speaker, Microphone)
        End Function

        Public Function CreateTerminal(ByVal terminalClass As String, ByVal mediaType As Integer, ByVal direction As TERMINAL_DIRECTION) As ITTerminal Implements ITTerminalSupport.CreateTerminal
            ' Any class string gives a terminal named after it, for whatever media and direction
            ' are asked for, whereas TAPI creates only terminal classes it knows and fails on
            ' others.
            Return New Terminal(terminalClass, mediaType, direction)
        End Function
    End Class

    Friend Class Stream
        Implements ITStream

        Private ReadOnly StreamName As String
        Private ReadOnly StreamDirection As TERMINAL_DIRECTION
        Public Selected As ITTerminal

        Public Sub New(ByVal name As String, ByVal direction As TERMINAL_DIRECTION)
            StreamName = name
            StreamDirection = direction
        End Sub

        Public ReadOnly Property Name() As String Implements ITStream.Name
            Get
                Return StreamName
            End Get
        End Property

        Public ReadOnly Property MediaType() As Integer Implements ITStream.MediaType
            Get
                Return 8
            End Get
        End Property

        Public ReadOnly Property Direction() As TERMINAL_DIRECTION Implements ITStream.Direction
            Get
                Return StreamDirection
            End Get
        End Property

        Public Sub SelectTerminal(ByVal terminal As ITTerminal) Implements ITStream.SelectTerminal
            Selected = terminal
        End Sub
    End Class

    Friend Class CallEvent
        Implements ITCallNotificationEvent, ITCallStateEvent

        Private ReadOnly EventCall As ITCallInfo
        Private ReadOnly EventState As CALL_STATE
        Private ReadOnly EventCause As CALL_STATE_EVENT_CAUSE

        Public Sub New(ByVal eventCall As ITCallInfo, ByVal state As CALL_STATE, ByVal cause As CALL_STATE_EVENT_CAUSE)
            Me.EventCall = eventCall
            EventState = state
            EventCause = cause
        End Sub

        Public ReadOnly Property [Call]() As ITCallInfo Implements ITCallNotificationEvent.Call, ITCallStateEvent.Call
            Get
                Return EventCall
            End Get
        End Property

        Public ReadOnly Property State() As CALL_STATE Implements ITCallStateEvent.State
            Get
                Return EventState
            End Get
        End Property

        Public ReadOnly Property Cause() As CALL_STATE_EVENT_CAUSE Implements ITCallStateEvent.Cause
            Get
                Return EventCause
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One call, carried by a TCP connection: the call ends when the connection closes at either
    ''' end.
    ''' </summary>
    Friend Class TapiCall
        Implements ITBasicCallControl2, ITCallInfo2, ITStreamControl

        Private ReadOnly Owner As TAPI
        Private ReadOnly CallAddress As ITAddress
        Private ReadOnly Destination As String
        Private ReadOnly CallStreams As New TapiCollection(New Stream("Audio Render Stream", TERMINAL_DIRECTION.TD_RENDER), New Stream("Audio Capture Stream", TERMINAL_DIRECTION.TD_CAPTURE))
        Private State As CALL_STATE
        Private Connection As TcpClient

        Public Sub New(ByVal owner As TAPI, ByVal address As ITAddress, ByVal destination As String)
            Me.Owner = owner
            CallAddress = address
            Me.Destination = destination
        End Sub

        Private Sub ChangeState(ByVal newState As CALL_STATE, ByVal cause As CALL_STATE_EVENT_CAUSE)
            State = newState
            Owner.Raise(TAPI_EVENT.TE_CALLSTATE, New CallEvent(Me, newState, cause))
        End Sub

        Friend Sub Offered(ByVal incoming As TcpClient)
            Connection = incoming
            State = CALL_STATE.CS_OFFERING
            Owner.Raise(TAPI_EVENT.TE_CALLNOTIFICATION, New CallEvent(Me, State, 0))
            Owner.Raise(TAPI_EVENT.TE_CALLSTATE, New CallEvent(Me, State, 0))
            WatchConnection()
        End Sub

        ''' <summary>
        ''' Places the call: in progress at once, then connected when the destination's port 1720
        ''' takes the connection, else disconnected with the cause.
        ''' </summary>
        Public Sub Connect(ByVal synchronous As Boolean) Implements ITBasicCallControl.Connect
            ' The synchronous argument is ignored: this returns at once and the outcome arrives
            ' only as events, whereas TAPI with synchronous set does not return until the call
            ' connects or fails.
            ChangeState(CALL_STATE.CS_INPROGRESS, 0)
            ThreadPool.QueueUserWorkItem(
                Sub(unused)
                    Try
                        Connection = New TcpClient(Destination, 1720)
                        ChangeState(CALL_STATE.CS_CONNECTED, 0)
                        WatchConnection()
                    Catch ex As SocketException
                        Dim cause As CALL_STATE_EVENT_CAUSE = CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_FAILED
                        If ex.SocketErrorCode = SocketError.HostNotFound Then cause = CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_BADADDRESS
                        ChangeState(CALL_STATE.CS_DISCONNECTED, cause)
                    Catch ex As ArgumentException
                        ChangeState(CALL_STATE.CS_DISCONNECTED, CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_BADADDRESS)
                    End Try
                End Sub)
        End Sub

        Private Sub WatchConnection()
            Dim watcher As New Thread(
                Sub()
                    Try
                        Dim buffer(1023) As Byte
                        Do While Connection.GetStream().Read(buffer, 0, buffer.Length) > 0
                        Loop
                    Catch ex As Exception When TypeOf ex Is IO.IOException Or TypeOf ex Is ObjectDisposedException Or TypeOf ex Is InvalidOperationException
                    End Try
                    ChangeState(CALL_STATE.CS_DISCONNECTED, CALL_STATE_EVENT_CAUSE.CEC_DISCONNECT_NORMAL)
                End Sub)
            watcher.IsBackground = True
            watcher.Start()
        End Sub

        Public Sub Answer() Implements ITBasicCallControl.Answer
            ' Answering a call that is not offering does nothing here, whereas TAPI returns an
            ' error. Answering changes only the call state.
            If State = CALL_STATE.CS_OFFERING Then ChangeState(CALL_STATE.CS_CONNECTED, 0)
        End Sub

        Public Sub Disconnect(ByVal code As DISCONNECT_CODE) Implements ITBasicCallControl.Disconnect
            ' The code is ignored here, whereas TAPI passes it on as the reason for hanging up.
            ' Closing the connection lets the watcher report CEC_DISCONNECT_NORMAL, whichever side
            ' closed.
            If Connection IsNot Nothing Then Connection.Close()
        End Sub

        Public ReadOnly Property Address() As ITAddress Implements ITCallInfo.Address
            Get
                Return CallAddress
            End Get
        End Property

        Public ReadOnly Property CallState() As CALL_STATE Implements ITCallInfo.CallState
            Get
                Return State
            End Get
        End Property

        Public ReadOnly Property Streams() As ITCollection Implements ITStreamControl.Streams
            Get
                Return CallStreams
            End Get
        End Property
    End Class

End Namespace
