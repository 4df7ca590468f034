Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The presence directory stand-in (stubs/directory) run for a test, as the start command runs it:
''' its own process on a loopback port, made the program's web proxy; its feed folder holds the news
''' and text messages it delivers.
''' </summary>
Public NotInheritable Class DirectoryStandIn
    Implements IDisposable

    Public ReadOnly Port As Integer = DialerSession.FreePort()
    Public ReadOnly Feed As String = Path.Combine(Path.GetTempPath(), "directory-feed-" & Port)
    Private ReadOnly Server As Process

    Public Sub New()
        Directory.CreateDirectory(Feed)
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(DialerSession.Folder, "DirectoryServer.exe") & """ " & Port & " """ & Feed & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim started As DateTime = Now
        Do
            Try
                Using probe As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As SocketException When (Now - started).TotalSeconds < 20
                Thread.Sleep(100)
            End Try
        Loop
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port & "/")
    End Sub

    ''' <summary>
    ''' A page of the service, asked for as another user's program would.
    ''' </summary>
    Public Function Page(ByVal url As String) As String
        Using client As New WebClient()
            Return client.DownloadString(url)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit()
        Directory.Delete(Feed, True)
    End Sub
End Class
