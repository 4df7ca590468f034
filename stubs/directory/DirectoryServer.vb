' Stand-in for the presence web service behind directory.example, phonebook.example,
' lookup.example, messaging.example and news.example, which can't be had here. A small HTTP server
' on loopback: the program reaches it as its proxy (the start command sets http_proxy), so every
' page of those hosts is answered here, in the format the program parses. Accounts, contacts, status
' answers and status requests are kept in memory; news items and text messages to deliver are read
' from files in the folder given at the start:
'   news-<id>.txt   line 1: who it is from, line 2: its address
'   text-<session>.txt   line 1: the ID it is for, line 2: the ID it is from, then the message
' Usage: DirectoryServer.exe [port] [folder]   (default 8089 and the current folder)
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module DirectoryServer

    Private Class Account
        Public ID, Password, Email, Address As String
        Public Shown As Boolean = True
        Public ReadOnly Contacts As New List(Of String)
        Public ReadOnly Requests As New List(Of String)
        ''' <summary>
        ''' The answer to each asker's status request: "1" shows the status, "2" hides it.
        ''' </summary>
        Public ReadOnly Answers As New Dictionary(Of String, String)
    End Class

    Private ReadOnly Accounts As New Dictionary(Of String, Account)(StringComparer.OrdinalIgnoreCase)
    Private FeedFolder As String

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8089)
        FeedFolder = If(args.Length > 1, args(1), Directory.GetCurrentDirectory())
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("directory stand-in on 127.0.0.1:" & port & ", feed folder " & FeedFolder)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ''' <summary>
    ''' Answers one HTTP request; the request line may hold a whole URL, as a proxy gets it.
    ''' </summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim requestLine As String = reader.ReadLine()
            Do While Not String.IsNullOrEmpty(reader.ReadLine())
            Loop
            If requestLine Is Nothing Then Exit Sub
            Dim target As String = requestLine.Split(" "c)(1)
            If Not target.StartsWith("http") Then target = "http://localhost" & target
            Dim url As New Uri(target)
            Dim query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
                Dim equals As Integer = pair.IndexOf("="c)
                If equals > 0 Then query(pair.Substring(0, equals)) = Uri.UnescapeDataString(pair.Substring(equals + 1).Replace("+", " "))
            Next
            Dim caller As String = CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString()
            Dim body As String
            SyncLock Accounts
                body = Answer(url.Segments(url.Segments.Length - 1).ToLowerInvariant(), query, caller)
            End SyncLock
            Console.WriteLine(requestLine & " -> " & If(body, "404"))
            Dim status As String = If(body Is Nothing, "404 Not Found", "200 OK")
            Dim content As Byte() = Encoding.UTF8.GetBytes(If(body, ""))
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Length: " & content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(content, 0, content.Length)
        End Using
    End Sub

    Private Function Response(ByVal text As String) As String
        Return "<RESPONSE>" & text & "</RESPONSE>"
    End Function

    Private Function Value(ByVal query As Dictionary(Of String, String), ByVal name As String) As String
        Dim found As String = Nothing
        Return If(query.TryGetValue(name, found), found, "")
    End Function

    Private Function Find(ByVal id As String) As Account
        Dim found As Account = Nothing
        Accounts.TryGetValue(id, found)
        Return found
    End Function

    ''' <summary>
    ''' The asker's account when its ID and password are right, else Nothing.
    ''' </summary>
    Private Function SignedIn(ByVal query As Dictionary(Of String, String)) As Account
        Dim account As Account = Find(Value(query, "ID"))
        If account IsNot Nothing AndAlso account.Password = Value(query, "P") Then Return account
        Return Nothing
    End Function

    ''' <summary>
    ''' The page's answer, or Nothing for a page the service does not have.
    ''' </summary>
    Private Function Answer(ByVal page As String, ByVal query As Dictionary(Of String, String), ByVal caller As String) As String
        Select Case page
            Case "stunned.asp"
                Return "<IP_ADDRESS>" & caller & "</IP_ADDRESS>"
            Case "counter.asp"
                Return "<html></html>"
            Case "directory_update.asp"
                Return UpdateAccount(query)
            Case "directory_query.asp"
                Return Lookup(Find(Value(query, "IDq")), Value(query, "Id"))
            Case "retrieve_password.asp"
                For Each account As Account In Accounts.Values
                    If String.Equals(account.Email, Value(query, "em"), StringComparison.OrdinalIgnoreCase) Then Return "<OK>"
                Next
                Return Response("UNKNOWN")
            Case "messages.xml"
                Return News()
            Case "add_contact.asp", "remove_contact.asp", "update_contact.asp", "get_messages.asp", "delete_txt_message.asp"
                Dim asker As Account = SignedIn(query)
                If asker Is Nothing Then Return Response("ERROR")
                Return ContactPage(page, asker, query)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates the account, or updates it when the password is its own; the address, e-mail and
    ''' whether it is shown change only when given.
    ''' </summary>
    Private Function UpdateAccount(ByVal query As Dictionary(Of String, String)) As String
        Dim id As String = Value(query, "ID")
        If id = "" Then Return Response("ERROR")
        Dim account As Account = Find(id)
        If account Is Nothing Then
            account = New Account With {.ID = id, .Password = Value(query, "P")}
            Accounts(id) = account
        ElseIf account.Password <> Value(query, "P") Then
            Return Response("ERROR")
        End If
        If query.ContainsKey("IP") Then account.Address = Value(query, "IP")
        If query.ContainsKey("EM") Then account.Email = Value(query, "EM")
        If query.ContainsKey("PD") Then account.Shown = Value(query, "PD") <> "0"
        Return Response("OK")
    End Function

    ''' <summary>
    ''' The address of an account, unless it is invisible (address 0), has not published one, or
    ''' hides its status from the asker: it denied the asker's request, or is not shown and has not
    ''' agreed to it.
    ''' </summary>
    Private Function Lookup(ByVal person As Account, ByVal askerID As String) As String
        If person Is Nothing Then Return Response("UNKNOWN")
        Dim answer As String = ""
        person.Answers.TryGetValue(askerID, answer)
        If String.IsNullOrEmpty(person.Address) Or person.Address = "0" Or answer = "2" Or (Not person.Shown And answer <> "1") Then
            Return Response("BLOCKED")
        End If
        Return Response("IP=" & person.Address)
    End Function

    Private Function ContactPage(ByVal page As String, ByVal asker As Account, ByVal query As Dictionary(Of String, String)) As String
        If page = "get_messages.asp" Then Return Messages(asker)
        If page = "delete_txt_message.asp" Then
            Dim file As String = Path.Combine(FeedFolder, "text-" & Path.GetFileName(Value(query, "del")) & ".txt")
            If IO.File.Exists(file) AndAlso String.Equals(IO.File.ReadAllLines(file)(0).Trim(), asker.ID, StringComparison.OrdinalIgnoreCase) Then IO.File.Delete(file)
            Return Response("OK")
        End If
        Dim contact As Account = Find(Value(query, "contact"))
        If contact Is Nothing Then Return Response("INVALID")
        Select Case page
            Case "add_contact.asp"
                If asker.Contacts.Contains(contact.ID) Then Return Response("ALREADY")
                asker.Contacts.Add(contact.ID)
                If Not contact.Requests.Contains(asker.ID) Then contact.Requests.Add(asker.ID)
            Case "remove_contact.asp"
                If Not asker.Contacts.Remove(contact.ID) Then Return Response("ALREADYGONE")
                contact.Requests.Remove(asker.ID)
            Case "update_contact.asp"
                asker.Answers(contact.ID) = Value(query, "showstatus")
                asker.Requests.Remove(contact.ID)
        End Select
        Return Response("OK")
    End Function

    ''' <summary>
    ''' The asker's pending status requests ("r" records) and the text messages for it ("t").
    ''' </summary>
    Private Function Messages(ByVal asker As Account) As String
        Dim text As New StringBuilder(Response("OK"))
        For Each requester As String In asker.Requests
            text.Append("<RECORD>r<oceanid>" & requester & "</oceanid></RECORD>")
        Next
        For Each file As String In Directory.GetFiles(FeedFolder, "text-*.txt")
            Dim lines As String() = IO.File.ReadAllLines(file)
            If lines.Length < 2 OrElse Not String.Equals(lines(0).Trim(), asker.ID, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim session As String = Path.GetFileNameWithoutExtension(file).Substring(5)
            text.Append("<RECORD>t<from>" & lines(1).Trim() & "</from><session>" & session & "</session><timestamp>" &
                        IO.File.GetLastWriteTime(file).ToString("yyyy-MM-dd HH:mm:ss") & "</timestamp><message>" &
                        String.Join(" ", lines, 2, lines.Length - 2) & "</message></RECORD>")
        Next
        Return text.ToString()
    End Function

    Private Function News() As String
        Dim text As New StringBuilder("<messages>")
        For Each file As String In Directory.GetFiles(FeedFolder, "news-*.txt")
            Dim lines As String() = IO.File.ReadAllLines(file)
            If lines.Length < 2 Then Continue For
            text.Append("<message><mid>" & Path.GetFileNameWithoutExtension(file).Substring(5) & "</mid><from>" & lines(0).Trim() &
                        "</from><url>" & lines(1).Trim() & "</url></message>")
        Next
        Return text.Append("</messages>").ToString()
    End Function

End Module
