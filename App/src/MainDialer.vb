' Declares the fields of the main dialer window: a SIP phone client and its array of line
' profiles, answer-machine settings and state codes, TAPI 3 call, address and stream objects, and
' the controls, image lists and timers the form uses. Because the class is partial, these fields
' are the state shared by all of maindialer's members. The Win32 declarations support three jobs:
' dragging the window from any point, playing wave sounds, and bringing a minimized window back to
' the front. Line buttons, incoming-call labels and answer-machine timers come in parallel groups
' numbered 1 to 6, so adding or removing a line means changing every group together.
#Region "Imports Section"

Imports System

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Timers

Imports System.Windows
Imports System.Windows.Forms.Control
Imports System.IO.IsolatedStorage

Imports System.Threading
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports WOSI.NET.inTELIPhone

#End Region

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' WithEvents lets methods bind to the client's events through Handles clauses. Assigning a new
    ''' instance detaches those handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ipClient As WOSI.NET.inTELIPhone.inTELIPhoneClient
    ''' <summary>
    ''' Array fields start as Nothing, so this must be sized or assigned before any element is read,
    ''' or indexing throws NullReferenceException.
    ''' </summary>
    Friend ipProfile As WOSI.NET.inTELIPhone.SIPProfile()
    ''' <summary>
    ''' Like the profile array, this is Nothing until it is sized or assigned.
    ''' </summary>
    Friend AnswerMachineGreeting() As String

    Public EnableAnswerMachine As Boolean 'Enable state read from file... set from incoming call on and off button....
    'From settings file - watch though - because there is an answer machine enable state for each line... set when profiles are initialised
    ' but can be changed by the line buttons with a timer....

    Friend SecsBeforeAnswer As Long
    Friend MaxMessageLength As Long

    Friend TSPCall As Long

    Friend DefaultOutProfileIndex As Integer


    Const icString As Integer = 0

    Friend PSettings As progsettings

    Private CallerID As String

    Private cBlnDragging As Boolean 'Declaration

#Region "Declares Section"

    ''' <summary>
    ''' With ReleaseCapture and the two constants below, this supports the usual Win32 way to drag a
    ''' window by its body. ReleaseCapture is called first, then WM_NCLBUTTONDOWN is sent with
    ''' HTCAPTION, so Windows treats the press as one on the title bar. Without ReleaseCapture the
    ''' control keeps mouse capture and the move does not start.
    ''' </summary>
    Declare Function SendMessage Lib "User32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Long
    Declare Sub ReleaseCapture Lib "User32" ()
    ''' <summary>
    ''' The A alias takes an ANSI file name, which the marshaller converts from .NET text. The flags
    ''' below combine with Or. For example, SND_ASYNC Or SND_NODEFAULT = 3 returns at once and stays
    ''' silent if the sound cannot be found.
    ''' </summary>
    Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    Const SND_SYNC As Integer = &H0 ' play synchronously (default)
    Const SND_ASYNC As Integer = &H1 ' play asynchronously
    Const SND_NODEFAULT As Integer = &H2 ' don't use default sound
    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const HTCAPTION As Integer = 2

#End Region

    ''' <summary>
    ''' Answer-machine phase codes. Each value is distinct, so one Integer holds exactly one phase.
    ''' Comparisons should use these names rather than the raw numbers.
    ''' </summary>
    Const ANS_Idle As Integer = 0
    Const ANS_PlayingGreeting As Integer = 1
    Const ANS_PlayingBeep As Integer = 2
    Const ANS_RecordingMessage As Integer = 3
    Const ANS_PlayingTimeOut As Integer = 4

    Private LastNumberDialled As String
    Private OrgMicValue As Long
    Private OrgSpkValue As Long
    Private OrgWavValue As Long

    Private MyTraceFile As IO.Stream
    ''' <summary>
    ''' Typed as Object, so every member call on it is late-bound and resolved at run time. This
    ''' needs Option Strict Off, and a misspelt member fails only when it runs.
    ''' </summary>
    Private MyTextListener As Object

    Private NewMessage As Boolean

    Private NewMessageForm As frmNewMessage

    ''' <summary>
    ''' A DateTime defaults to DateTime.MinValue. Subtracting it from Now before it is first set
    ''' gives a span of roughly two thousand years.
    ''' </summary>
    Private StartDialTime As DateTime

    Private DelayedLineToStop As Integer

#Region "Windows.Forms"
    ''' <summary>
    ''' IsIconic, ShowWindow with SW_RESTORE (9) and SetForegroundWindow form the usual sequence for
    ''' surfacing the window. If IsIconic returns nonzero, the window is restored first and then
    ''' brought to the foreground.
    ''' </summary>
    Declare Function IsIconic Lib "User32" Alias "IsIconic" _
    (ByVal hwnd As Long) As Long

    Const SW_RESTORE As Integer = 9

    Declare Function SetForegroundWindow Lib "User32" Alias "SetForegroundWindow" _
      (ByVal hwnd As Long) As Long

    ' Another needed declaration

    Declare Function ShowWindow Lib "User32" Alias "ShowWindow" _
      (ByVal hwnd As Long, ByVal nCmdShow As Long) As Long


#End Region

    ''' <summary>
    ''' WM_USER (&amp;H400) is the Win32 base for private window messages. Custom message numbers
    ''' are built as WM_USER plus an offset, so WM_USER + 1 is &amp;H401.
    ''' </summary>
    Const WM_USER As Integer = &H400

    Private RegisterState As Integer
    Private ProfileToRegister As Integer

    Private DirectoryTimeCounter As Integer

#Region "Taps"
    ''' <summary>
    ''' 131071 is &amp;H1FFFF, with the low 17 bits all set, so as an event mask it enables every
    ''' flag in that range at once. With no As clause, the constant takes its type from the literal,
    ''' Integer.
    ''' </summary>
    Const TAPI3_ALL_TAPI_EVENTS = 131071

    ''' <summary>
    ''' These TAPI 3 COM interface references are Nothing until a call, address or stream is
    ''' obtained, so any code that reads them must handle Nothing.
    ''' </summary>
    Private TP_GobjCall As TAPI3Lib.ITBasicCallControl2
    Private TP_gobjOrigAddress As TAPI3Lib.ITAddress2

    Private TP_gobjTapi As TAPI3Lib.ITTAPI2

    Private TP_OutgoingAudioStream As TAPI3Lib.ITStream
    Private TP_IncomingAudioStream As TAPI3Lib.ITStream
    Private TP_IncomingVideoStream As TAPI3Lib.ITStream
    Private TP_OutgoingVideoStream As TAPI3Lib.ITStream
    Private TP_PortToBeMonitored As Integer
    ''' <summary>
    ''' The S suffix makes the literal a Short. Its value matches TAPI's address-type flag for IP
    ''' addresses.
    ''' </summary>
    Public Const LINEADDRESSTYPE_IPADDRESS As Short = &H10S

    Friend JalsaRelNetworkStatus As Boolean

    ''' <summary>
    ''' Late-bound like MyTextListener, so calls on it compile unchecked and fail only at run time.
    ''' </summary>
    Private TapiLine As Object
#End Region

#Region "TAPICallLib"

    Private TP_gobjReceivedCallInfo As TAPI3Lib.ITCallInfo2 'Call Status monitor from OnCallStateChanged
    Private TP_gbSupportedCall As Boolean 'support any kind of call, not just audio.  But ignore video.


#End Region

    WithEvents BootProgramTimer As System.Windows.Forms.Timer
    WithEvents OemLogo As System.Windows.Forms.PictureBox
    WithEvents DelayedStopCall As System.Windows.Forms.Timer
    ''' <summary>
    ''' Ax-prefixed types are Windows Forms wrappers around ActiveX controls. Creating one throws if
    ''' the underlying COM control is not registered on the machine.
    ''' </summary>
    WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    WithEvents InetRelation As AxInetCtlsObjects.AxInet

    WithEvents InetMessages As AxInetCtlsObjects.AxInet
    WithEvents AxInet1 As AxInetCtlsObjects.AxInet

    Public WithEvents imageVistaClose As System.Windows.Forms.ImageList
    Public WithEvents ImageVistaRest As System.Windows.Forms.ImageList
    Public WithEvents StatusIcon As System.Windows.Forms.NotifyIcon
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private glRegistrationToken As Integer


#Region "Windows Form Designer generated code "
    'component definitions and objects

    Public WithEvents DialerImages As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Twelve keypad keys: Btn0 to Btn9 plus BtnStar and BtnHash. The field order differs from the
    ''' keypad layout, so nothing should depend on it.
    ''' </summary>
    Public WithEvents Btn1 As System.Windows.Forms.PictureBox
    Public WithEvents Btn2 As System.Windows.Forms.PictureBox
    Public WithEvents Btn3 As System.Windows.Forms.PictureBox
    Public WithEvents Btn6 As System.Windows.Forms.PictureBox
    Public WithEvents Btn5 As System.Windows.Forms.PictureBox
    Public WithEvents Btn4 As System.Windows.Forms.PictureBox
    Public WithEvents Btn9 As System.Windows.Forms.PictureBox
    Public WithEvents Btn8 As System.Windows.Forms.PictureBox
    Public WithEvents Btn7 As System.Windows.Forms.PictureBox
    Public WithEvents BtnHash As System.Windows.Forms.PictureBox
    Public WithEvents Btn0 As System.Windows.Forms.PictureBox
    Public WithEvents BtnStar As System.Windows.Forms.PictureBox
    Public WithEvents NumberToDial As System.Windows.Forms.TextBox
    Public WithEvents functionImages As System.Windows.Forms.ImageList
    Public WithEvents btnDial As System.Windows.Forms.Label
    Friend WithEvents ControlBoxImages As System.Windows.Forms.ImageList
    Public WithEvents ExitButton As System.Windows.Forms.PictureBox
    Public WithEvents MaxButton As System.Windows.Forms.PictureBox
    Public WithEvents MinButton As System.Windows.Forms.PictureBox
    Public WithEvents RubberImages As System.Windows.Forms.ImageList
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnSetup As System.Windows.Forms.Label
    Public WithEvents BtnClear As System.Windows.Forms.Label
    Public WithEvents SpeedMenuDialImages As System.Windows.Forms.ImageList
    Public WithEvents SpeedDialImages As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Six speed-dial buttons; SpeedLabel1 to SpeedLabel6 below are the matching captions.
    ''' </summary>
    Public WithEvents SpeedDial5 As System.Windows.Forms.Label
    Public WithEvents SpeedDial6 As System.Windows.Forms.Label
    Public WithEvents SpeedDial4 As System.Windows.Forms.Label
    Public WithEvents SpeedDial2 As System.Windows.Forms.Label
    Public WithEvents SpeedDial3 As System.Windows.Forms.Label
    Public WithEvents SpeedDial1 As System.Windows.Forms.Label
    Public WithEvents SpeedLabel1 As System.Windows.Forms.Label
    Public WithEvents SpeedLabel3 As System.Windows.Forms.Label
    Public WithEvents SpeedLabel4 As System.Windows.Forms.Label
    Public WithEvents SpeedLabel5 As System.Windows.Forms.Label
    Public WithEvents SpeedLabel6 As System.Windows.Forms.Label
    Public WithEvents btnHangup As System.Windows.Forms.Label
    Public WithEvents MicSlider As System.Windows.Forms.TrackBar
    Public WithEvents VolumeSlider As System.Windows.Forms.TrackBar
    Public WithEvents RegisterBox As System.Windows.Forms.Label
    Public WithEvents StatusBox As System.Windows.Forms.Label
    Public WithEvents labelhelp As System.Windows.Forms.Label
    Public WithEvents btnHelp As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btnMessages As System.Windows.Forms.Label
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents TabPage8 As System.Windows.Forms.TabPage
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents PhonebookPanel As System.Windows.Forms.Panel
    Public WithEvents PhoneBookExitButton As System.Windows.Forms.PictureBox
    Public WithEvents btnPhoneBook As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents btnEditPhoneEntry As System.Windows.Forms.Label
    Public WithEvents btnDeletePhoneEntry As System.Windows.Forms.Label
    Public WithEvents btnAddPhoneEntry As System.Windows.Forms.Label
    Public WithEvents PhonebookDataSet As Phonebook
    ''' <summary>
    ''' A DataView gives a filtered and sorted view of one table. Edits made through it change the
    ''' rows of the underlying table in the dataset.
    ''' </summary>
    Public WithEvents PhoneBookDataView As System.Data.DataView
    Public WithEvents PhonebookTabs As System.Windows.Forms.TabControl
    Public WithEvents SpeedLabel2 As System.Windows.Forms.Label
    Public WithEvents ClearStatusBoxTimer As System.Windows.Forms.Timer
    Public WithEvents btnRedial As System.Windows.Forms.Label
    Public WithEvents btnMute As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents StatusIconMenu As System.Windows.Forms.ContextMenu
    Public WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Public WithEvents MenuShowDialer As System.Windows.Forms.MenuItem
    Public WithEvents MenuExit As System.Windows.Forms.MenuItem
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents btnLog As System.Windows.Forms.Label
    Public WithEvents LogList As System.Windows.Forms.ListView
    Public WithEvents ColumnCallerID As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnFrom As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnTo As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Unlike the Windows Forms timers, a System.Timers.Timer raises Elapsed on a thread-pool
    ''' thread unless SynchronizingObject is set. Handlers that touch controls must then marshal to
    ''' the UI thread with Invoke.
    ''' </summary>
    Public WithEvents RegisterTimer As System.Timers.Timer
    Public WithEvents ProductLabel As System.Windows.Forms.Label
    Public WithEvents StartTimer As System.Windows.Forms.Timer
    Public WithEvents ClearTimer As System.Windows.Forms.Timer
    Public WithEvents InterDialDelayTimer As System.Windows.Forms.Timer
    Public WithEvents btnRecord As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' The line buttons run from LineButton1 to LineButton6, and IncomingLabel1 to IncomingLabel6
    ''' match them one for one.
    ''' </summary>
    Public WithEvents LineButton4 As System.Windows.Forms.Label
    Public WithEvents LineButton3 As System.Windows.Forms.Label
    Public WithEvents LineButton2 As System.Windows.Forms.Label
    ''' <summary>
    ''' There is one incoming flash timer per line, from inFlashTimer1 to inFlashTimer6. VB names
    ''' ignore case, so InFlashTimer4 belongs to the same set.
    ''' </summary>
    Public WithEvents FlashTimer As System.Windows.Forms.Timer
    Public WithEvents inFlashTimer2 As System.Windows.Forms.Timer
    Public WithEvents inFlashTimer3 As System.Windows.Forms.Timer
    Public WithEvents InFlashTimer4 As System.Windows.Forms.Timer
    Public WithEvents MsgFlashTimer As System.Windows.Forms.Timer
    Public WithEvents inFlashTimer1 As System.Windows.Forms.Timer
    Public WithEvents LineButton6 As System.Windows.Forms.Label
    Public WithEvents LineButton5 As System.Windows.Forms.Label
    Public WithEvents LineButton1 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel1 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel2 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel3 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel4 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel5 As System.Windows.Forms.Label
    Public WithEvents IncomingLabel6 As System.Windows.Forms.Label
    Public WithEvents btnXfer As System.Windows.Forms.Label
    Public WithEvents smallHold As System.Windows.Forms.ImageList
    Public WithEvents btnConf As System.Windows.Forms.Label
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents inFlashTimer5 As System.Windows.Forms.Timer
    Public WithEvents inFlashTimer6 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Six answer timers and, below, six LeaveMessageTimer fields, one of each per line number.
    ''' </summary>
    Public WithEvents AnswerMachineTimer1 As System.Windows.Forms.Timer
    Public WithEvents AnswerMachineTimer2 As System.Windows.Forms.Timer
    Public WithEvents AnswerMachineTimer3 As System.Windows.Forms.Timer
    Public WithEvents AnswerMachineTimer4 As System.Windows.Forms.Timer
    Public WithEvents AnswerMachineTimer5 As System.Windows.Forms.Timer
    Public WithEvents AnswerMachineTimer6 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer1 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer2 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer3 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer4 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer5 As System.Windows.Forms.Timer
    Public WithEvents LeaveMessageTimer6 As System.Windows.Forms.Timer
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents PhoneListBox As System.Windows.Forms.TreeView
    Public WithEvents AddStatusButton As System.Windows.Forms.Button
    ''' <summary>
    ''' This is also a System.Timers.Timer, so the same thread rule applies. AutoReset defaults to
    ''' True, so it keeps firing until it is stopped or AutoReset is set to False.
    ''' </summary>
    Public WithEvents directoryTimer As System.Timers.Timer
    Public WithEvents RemoveStatusButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Both registration timers are System.Timers timers, with thread-pool callbacks and repeating
    ''' by default, like directoryTimer.
    ''' </summary>
    Public WithEvents InterRegisterTimer As System.Timers.Timer
    Public WithEvents RegisterTimeOutTimer As System.Timers.Timer

    ''' <summary>
    ''' The designer's container for non-control components such as timers and image lists, so they
    ''' can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region


End Class
