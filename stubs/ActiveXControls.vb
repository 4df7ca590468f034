' Stand-ins for the ActiveX controls on the program's forms (the web browser, the Internet transfer
' control and the multimedia control), which need COM and Windows. Each is a plain control that the
' designer code can create (ISupportInitialize, OcxState); the web controls do real HTTP GETs, and
' the multimedia control plays and records by the clock, with WAV files read and written for real.
Imports System.ComponentModel
Imports System.Net
Imports System.Windows.Forms

''' <summary>
''' What the designer code sets on every ActiveX control: initialisation brackets and the saved
''' control state, which these stand-ins keep but do not need.
''' </summary>
Public MustInherit Class StandInActiveXControl
    Inherits Control
    Implements ISupportInitialize

    Public Property OcxState() As AxHost.State

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

Namespace AxInetCtlsObjects

    Public Class AxInet
        Inherits StandInActiveXControl

        ''' <summary>
        ''' Gets the page at url (through the proxy the environment names) and returns its body.
        ''' </summary>
        Public Function OpenURL(ByVal url As String, Optional ByVal dataType As Object = Nothing) As Object
            Using client As New WebClient()
                Return client.DownloadString(url)
            End Using
        End Function

        ''' <summary>
        ''' OpenURL returns only when its request is done, so there is nothing left to cancel.
        ''' </summary>
        Public Sub Cancel()
        End Sub
    End Class

End Namespace

Namespace AxSHDocVw

    Public Class DWebBrowserEvents2_NavigateComplete2Event
        Public ReadOnly URL As Object

        Public Sub New(ByVal url As Object)
            Me.URL = url
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NavigateErrorEvent
        Public ReadOnly URL As Object
        Public ReadOnly StatusCode As Object

        Public Sub New(ByVal url As Object, ByVal statusCode As Object)
            Me.URL = url
            Me.StatusCode = statusCode
        End Sub
    End Class

    Public Class AxWebBrowser
        Inherits StandInActiveXControl

        Public Event NavigateComplete2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
        Public Event NavigateError(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateErrorEvent)

        ''' <summary>
        ''' Gets the page in the background; the outcome is raised on the thread that called.
        ''' </summary>
        Public Sub Navigate(ByVal url As String)
            Dim context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext())
            ThreadPool.QueueUserWorkItem(
                Sub(state)
                    Dim status As Integer = 0
                    Try
                        Using client As New WebClient()
                            client.DownloadString(url)
                        End Using
                    Catch ex As WebException
                        Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
                        status = If(response Is Nothing, -1, CInt(response.StatusCode))
                    End Try
                    context.Post(Sub(done)
                                     If status = 0 Then
                                         RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event(url))
                                     Else
                                         RaiseEvent NavigateError(Me, New DWebBrowserEvents2_NavigateErrorEvent(url, status))
                                     End If
                                 End Sub, Nothing)
                End Sub)
        End Sub
    End Class

End Namespace

Namespace AxMCI

    Public Class DmciEvents_DoneEvent
        Public ReadOnly notifyCode As Integer

        Public Sub New(ByVal notifyCode As Integer)
            Me.notifyCode = notifyCode
        End Sub
    End Class

    ''' <summary>
    ''' The multimedia control: Command opens, plays, stops, rewinds, closes, records and saves the
    ''' file named by FileName. Position and Length are in milliseconds.
    ''' </summary>
    Public Class AxMMControl
        Inherits StandInActiveXControl

        Public Event Done(ByVal sender As Object, ByVal e As DmciEvents_DoneEvent)
        Public Event StatusUpdate(ByVal sender As Object, ByVal e As EventArgs)

        Public FileName As String = ""
        Public PlayEnabled As Boolean
        Public RecordEnabled As Boolean

        Private LengthMs, StartPosition As Double
        Private PlayStarted, RecordStarted As DateTime
        Private Playing, Recording As Boolean
        Private RecordedMs As Double
        Private WithEvents Clock As New System.Windows.Forms.Timer() With {.Interval = 100}

        Public ReadOnly Property Length() As Integer
            Get
                Return CInt(LengthMs)
            End Get
        End Property

        Public ReadOnly Property Position() As Integer
            Get
                If Not Playing Then Return CInt(StartPosition)
                Return CInt(Math.Min(LengthMs, StartPosition + (Now - PlayStarted).TotalMilliseconds))
            End Get
        End Property

        Public Property Command() As String
            Get
                Return ""
            End Get
            Set(ByVal value As String)
                Select Case LCase(value)
                    Case "open"
                        LengthMs = WaveFile.LengthInMilliseconds(FileName)
                        StartPosition = 0
                        PlayEnabled = LengthMs > 0
                    Case "play"
                        If PlayEnabled Then
                            PlayStarted = Now
                            Playing = True
                            Clock.Start()
                        End If
                    Case "stop"
                        StartPosition = Position
                        Playing = False
                        Clock.Stop()
                        If Recording Then
                            RecordedMs = (Now - RecordStarted).TotalMilliseconds
                            Recording = False
                        End If
                    Case "prev"
                        StartPosition = 0
                        If Playing Then PlayStarted = Now
                    Case "close"
                        Playing = False
                        Recording = False
                        Clock.Stop()
                        LengthMs = 0
                        StartPosition = 0
                        PlayEnabled = False
                    Case "record"
                        RecordStarted = Now
                        RecordedMs = 0
                        Recording = True
                    Case "save"
                        If Recording Then
                            RecordedMs = (Now - RecordStarted).TotalMilliseconds
                            Recording = False
                        End If
                        WaveFile.WriteSilence(FileName, RecordedMs)
                        LengthMs = RecordedMs
                        PlayEnabled = LengthMs > 0
                End Select
            End Set
        End Property

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
            RaiseEvent StatusUpdate(Me, EventArgs.Empty)
            If Position >= Length Then
                Playing = False
                StartPosition = Length
                Clock.Stop()
                RaiseEvent Done(Me, New DmciEvents_DoneEvent(1))
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Clock.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
