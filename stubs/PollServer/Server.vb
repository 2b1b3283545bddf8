' Stand-in for the PelreVo poll web service: the HTTP side on http://127.0.0.1:PORT/. It decrypts
' the add-in's requests (POST hash=...), answers each fn from the state in Polls.vb, stores the
' capture uploads (JSON) in a folder, and takes the audience's answers on /vote.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Web
Imports System.Web.Script.Serialization

Public Class Server
    Implements IDisposable

    Private Const EncryptionKey As String = "YOUR-32-CHARACTER-ENCRYPTION-KEY"
    Private Const InitVector As String = "YOUR-32-CHARACTER-INIT-VECTOR-IV"
    Private ReadOnly gate As New Object
    Private ReadOnly rooms As New List(Of Room)
    Private ReadOnly listener As New HttpListener
    Private ReadOnly latest As String

    Public ReadOnly Property Prefix As String   ' "http://127.0.0.1:PORT/"
    Public ReadOnly Property CaptureFolder As String
    ''' <summary>When set, gets one line per request handled.</summary>
    Public Property Log As Action(Of String)

    ''' <param name="prefix">http://127.0.0.1:PORT/ (no other host is taken).</param>
    ''' <param name="accounts">The accounts; their user ids are "u1", "u2", ... in this order.</param>
    ''' <param name="captureFolder">Folder for capture uploads; Nothing gives "captures".</param>
    ''' <param name="latestVersion">The version get_version offers; Nothing or "" offers none.</param>
    Public Sub New(prefix As String, accounts As IEnumerable(Of Account), captureFolder As String, latestVersion As String)
        Dim address As New Uri(prefix)
        If address.Scheme <> "http" OrElse address.Host <> "127.0.0.1" Then
            Throw New ArgumentException("The poll service stand-in listens on http://127.0.0.1:PORT/ only.")
        End If
        Me.Prefix = "http://127.0.0.1:" & address.Port & "/"
        For Each account In accounts
            rooms.Add(New Room(account, "u" & (rooms.Count + 1)))
        Next
        Me.CaptureFolder = Path.GetFullPath(If(String.IsNullOrEmpty(captureFolder), "captures", captureFolder))
        latest = If(latestVersion, "").Trim
        listener.Prefixes.Add(Me.Prefix)
    End Sub

    ''' <summary>One line per account: "u1: EMAIL, room SUBDOMAIN".</summary>
    Public Function Describe() As String
        Return String.Join(Environment.NewLine, rooms.Select(Function(r) r.UserId & ": " & r.Account.Email & ", room " & r.Account.Subdomain))
    End Function

    Public Sub Start()
        listener.Start()
        Dim t As New Thread(AddressOf Listen) With {.IsBackground = True, .Name = "PollServer"}
        t.Start()
    End Sub

    ''' <summary>Stops listening for good (make a new Server to listen again).</summary>
    Public Sub [Stop]() Implements IDisposable.Dispose
        If listener.IsListening Then listener.Stop()
        listener.Close()
    End Sub

    Private Sub Listen()
        Do
            Try
                ThreadPool.QueueUserWorkItem(AddressOf Serve, listener.GetContext())
            Catch ex As Exception ' stopped
                Exit Do
            End Try
        Loop
    End Sub

    ''' <summary>A refusal: the status and the message that the add-in shows.</summary>
    Private Class Refused
        Inherits Exception
        Public ReadOnly Status As Integer
        Public Sub New(status As Integer, message As String)
            MyBase.New(message)
            Me.Status = status
        End Sub
    End Class

    Private Sub Serve(state As Object)
        Dim context = DirectCast(state, HttpListenerContext)
        Dim what = context.Request.HttpMethod & " " & context.Request.Url.AbsolutePath
        Dim status = 200, text As String
        Try
            text = Route(context.Request, what)
        Catch ex As Refused
            status = ex.Status : text = ex.Message
        Catch ex As Exception
            status = 500 : text = "The poll service failed: " & ex.Message
        End Try
        Log?.Invoke(what & " -> " & status & " " & If(text.Length > 80, text.Substring(0, 80) & "...", text))
        Try
            Dim bytes = Encoding.UTF8.GetBytes(text)
            context.Response.StatusCode = status
            context.Response.ContentType = "text/plain; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Catch ex As Exception ' the caller went away
        End Try
    End Sub

    Private Function Route(request As HttpListenerRequest, ByRef what As String) As String
        Dim body = New StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd()
        Dim contentType = If(request.ContentType, "").ToLowerInvariant()
        Dim form = If(contentType.StartsWith("application/x-www-form-urlencoded"), HttpUtility.ParseQueryString(body), New NameValueCollection)
        If request.Url.AbsolutePath.TrimEnd("/"c).Equals("/vote", StringComparison.OrdinalIgnoreCase) Then
            Dim query = HttpUtility.ParseQueryString(request.Url.Query)
            Return Vote(Function(name) If(form(name), query(name)))
        ElseIf request.HttpMethod = "POST" AndAlso contentType.StartsWith("application/json") Then
            what &= " capture"
            Return SaveCapture(body)
        End If
        Dim fields = HttpUtility.ParseQueryString(Decrypt(form("hash")))
        what &= " fn=" & fields("fn")
        SyncLock gate
            Return Answer(fields)
        End SyncLock
    End Function

    ''' <summary>The add-in's Encrypt undone: Rijndael 256/256 CBC, zero padding stripped.</summary>
    Private Shared Function Decrypt(hash As String) As String
        Try
            Dim cipher = Convert.FromBase64String(If(hash, "").Replace(" ", "+"))
            Dim rijndael As New RijndaelManaged With {.Padding = PaddingMode.Zeros, .Mode = CipherMode.CBC, .KeySize = 256, .BlockSize = 256}
            Dim decryptor = rijndael.CreateDecryptor(Encoding.ASCII.GetBytes(EncryptionKey), Encoding.ASCII.GetBytes(InitVector))
            Return Encoding.ASCII.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length)).TrimEnd(ChrW(0))
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is CryptographicException
            Throw New Refused(400, "Unknown request.")
        End Try
    End Function

    ''' <summary>One add-in request (fn and its fields); called under the lock.</summary>
    Private Function Answer(q As NameValueCollection) As String
        Select Case q("fn")
            Case "login", "start_session" ' user: email or subdomain
                Dim found = rooms.FirstOrDefault(Function(r) r.IsNamed(q("user")) AndAlso r.Account.Password = q("password"))
                If found Is Nothing Then Throw New Refused(403, "Incorrect username or password.")
                If q("fn") = "login" Then Return found.Account.Subdomain & "#" & found.UserId
                If Not found.SessionOpen Then found.Comment = "" ' a new session starts with no comment
                found.SessionOpen = True
                Return "OK"
            Case "get_version"
                Return If(latest = "" OrElse If(q("version"), "").Trim = latest, "", "Version " & latest & " is available.")
            Case "stop_session"
                Dim room = User(q)
                room.SessionOpen = False
                room.Current = Nothing ' the poll stops taking answers; its results stay
                Return "OK"
            Case "clear_responses"
                Dim room = User(q), kind = If(q("polltype"), "").Trim, timestamp = q("slide_timestamp"), choices As Integer
                If String.IsNullOrEmpty(timestamp) Then Throw New Refused(400, "The poll has no slide_timestamp.")
                If kind <> "WordCloud" AndAlso kind <> "Up Vote" AndAlso Not (Integer.TryParse(q("choices"), choices) AndAlso choices >= 1 AndAlso choices <= 26) Then
                    Throw New Refused(400, "A poll has from 1 to 26 choices.")
                End If
                room.Current = New Poll With {.Kind = kind, .Choices = choices, .Multichoice = IsTrue(q("multichoice"))}
                room.Polls(timestamp) = room.Current
                Return room.Current.Count().ToString()
            Case "count_responses"
                Dim room = User(q)
                Return If(room.Current Is Nothing, 0, room.Current.Count()).ToString()
            Case "count_wordcloud", "count_upvotes"
                Dim poll = User(q).FindPoll(q("slide_timestamp"))
                If poll Is Nothing Then Throw New Refused(404, "No poll was started at that time.")
                Return poll.Count().ToString()
            Case "get_livecomment"
                Return User(q).Comment
            Case "get_responses"
                Dim poll = User(q).FindPoll(q("slide_timestamp"))
                Return If(poll Is Nothing, "", poll.Results())
            Case "get_wordcloud"
                Dim poll = User(q).FindPoll(q("ts"))
                Return If(poll Is Nothing, "", poll.WordCloud())
        End Select
        Throw New Refused(400, "Unknown request.")
    End Function

    Private Function User(q As NameValueCollection) As Room
        Dim room = rooms.FirstOrDefault(Function(r) r.UserId = q("userid"))
        If room Is Nothing Then Throw New Refused(404, "Unknown user.")
        Return room
    End Function

    Private Shared Function IsTrue(value As String) As Boolean
        Return String.Equals(value, "true", StringComparison.OrdinalIgnoreCase) OrElse value = "1"
    End Function

    ''' <summary>The audience: room=SUBDOMAIN and answer=TEXT (or comment=TEXT).</summary>
    Private Function Vote(field As Func(Of String, String)) As String
        Dim answerText = field("answer"), comment = field("comment")
        SyncLock gate
            Dim room = rooms.FirstOrDefault(Function(r) String.Equals(r.Account.Subdomain, field("room"), StringComparison.OrdinalIgnoreCase))
            If room Is Nothing Then Throw New Refused(404, "Unknown room.")
            If Not room.SessionOpen Then Throw New Refused(409, "Voting is not open in this room.")
            If comment IsNot Nothing Then
                If comment.Trim = "" Then Throw New Refused(409, "The comment is empty.")
                room.Comment = comment.Trim
                Return "OK"
            End If
            If answerText Is Nothing Then Throw New Refused(400, "Give an answer or a comment.")
            If room.Current Is Nothing Then Throw New Refused(409, "No poll is running.")
            Dim why = room.Current.Cast(answerText)
            If why IsNot Nothing Then Throw New Refused(409, why)
            Return "OK"
        End SyncLock
    End Function

    ''' <summary>{ "filename":"capture\/USERID\/TIMESTAMP.png","base64":"..." } written under the capture folder.</summary>
    Private Function SaveCapture(body As String) As String
        Dim name As String, data As Byte()
        Try
            Dim json = New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}.Deserialize(Of Dictionary(Of String, Object))(body)
            name = CStr(json("filename"))
            data = Convert.FromBase64String(CStr(json("base64")))
        Catch ex As Exception
            Throw New Refused(400, "A capture upload is JSON with a filename and base64 data.")
        End Try
        Dim parts = name.Replace("\"c, "/"c).Split("/"c).Where(Function(p) p <> "" AndAlso p <> ".").ToArray()
        Dim target = Path.GetFullPath(Path.Combine(CaptureFolder, Path.Combine(parts)))
        If parts.Length = 0 OrElse parts.Contains("..") OrElse Not target.StartsWith(CaptureFolder & Path.DirectorySeparatorChar) Then
            Throw New Refused(400, "Invalid capture file name.")
        End If
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.WriteAllBytes(target, data)
        Return "OK"
    End Function
End Class
