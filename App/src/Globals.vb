''' <summary>
''' What the forms share: the dialer window (its Load sets it), the start parameter and the dialog
''' that is on top.
''' </summary>
Public Module Globals
    Public dialerwindow As maindialer
    Public StartParam As String
    Public TopWindow As Form
End Module

''' <summary>
''' Branding and server defaults; the dialer's Load sets them before anything reads them.
''' </summary>
Public Class OEMSettings
    Public Shared isOEM As Boolean
    Public Shared OEMName As String
    Public Shared AnswerMachine As Boolean
    Public Shared SilenceSuppression As Boolean
    Public Shared SIPProxyServer As String
    Public Shared SIPRegistrarServer As String
    Public Shared SIPStunServer As String
    Public Shared SIPDomain As String
    Public Shared SIPName As String
End Class

''' <summary>
''' The program's settings from data\svvoip.ini (ReadIniFile), and the time the last call ended.
''' </summary>
Public Structure progsettings
    Public EnableDebug As Boolean
    Public DigitType As String
    Public LastCallended As Date
    Public InterDialDelay As Long
    Public NoConnectDelay As Long
    Public WosiMicVolume As Long
    Public WosiOutputVolume As Long
    Public RingVolumeInCall As Long
End Structure

Public Enum TestError
    TErr_Ok
    TErr_Fail
End Enum

''' <summary>
''' A line's answer machine state, in step with the dialer's ANS_ constants.
''' </summary>
Public Enum AnswerMachineStatusCodes
    Off = 0
    PlayingGreeting = 1
    PlayingBeep = 2
    RecordingMessage = 3
    PlayingTimeOut = 4
End Enum

Public Module Routines
    ''' <summary>
    ''' Escapes a value for a URL's query string.
    ''' </summary>
    Public Function UrlEncode(ByVal value As String) As String
        Return Uri.EscapeDataString(value)
    End Function

    ''' <summary>
    ''' True for an address of the form name@domain.tld without spaces.
    ''' </summary>
    Public Function ValidateEmailAddress(ByVal address As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(address, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function
End Module
