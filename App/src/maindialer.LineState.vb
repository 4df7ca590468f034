' Keeps per-line state for a dialer form in parallel arrays indexed by line number, alongside the
' form's constructor, disposal and a TAPI 3 object whose events the form can handle.
Imports System.Threading
Imports Microsoft.Win32
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Public Class maindialer
    Inherits System.Windows.Forms.Form
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose, while the base form is
        ' disposed in every case.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' A bound of 6 gives seven slots, 0 through 6, and every per-line array here shares that size,
    ''' so one line index addresses each.
    ''' </summary>
    Dim ProfileLine(6) As String
    Dim ProfileRegisterAction As String = ""
#Region "Time"
    Friend AnswerMachineCountDown(6) As Long
    Dim LineMuted(6) As Boolean
    Dim CurrentMessageTime(6) As Long
    Dim AnswerMachineStatus(6) As Long
    Dim CallConnected(6) As Boolean
#End Region
#Region "Logging variables"
    Dim logCallerID(6) As String
    Dim logFrom(6) As String
    Dim logTo(6) As String
#End Region
    Dim buttonx(6) As Button
    Dim popupIncomingCall(6) As frmIncomingCall
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this object's events; it holds Nothing until
    ''' assigned.
    ''' </summary>
    Private WithEvents TP_gobjTapiWithEvents As TAPI3Lib.TAPI
#Region "Ringtone variables"
#End Region

#Region "dialer buttons"
#End Region
End Class
