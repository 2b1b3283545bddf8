' Stand-in for the PelreVo poll web service: the command line that starts it, e.g.
'   mono PollServer.exe --port 8765 --account demo@pelrevo.example:secret:demo --captures ./captures --latest "4.3 r001"
' (--account may come several times). It prints its address and accounts, then a line per request,
' and serves until the process is killed; it reads no console input.
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        Dim port = 8765, captures = "captures", latest As String = Nothing
        Dim accounts As New List(Of Account)
        Try
            For i = 0 To args.Length - 1 Step 2
                If i + 1 = args.Length Then Throw New ArgumentException(args(i) & " needs a value.")
                Select Case args(i)
                    Case "--port" : port = Integer.Parse(args(i + 1))
                    Case "--account" : accounts.Add(Account.Parse(args(i + 1)))
                    Case "--captures" : captures = args(i + 1)
                    Case "--latest" : latest = args(i + 1)
                    Case Else : Throw New ArgumentException("Unknown argument: " & args(i))
                End Select
            Next
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Console.Error.WriteLine("Usage: PollServer.exe [--port N] [--account EMAIL:PASSWORD:SUBDOMAIN]... [--captures DIR] [--latest VERSION]")
            Return 2
        End Try

        Dim server As New Server("http://127.0.0.1:" & port & "/", accounts, captures, latest) With {.Log = AddressOf Console.WriteLine}
        Try
            server.Start()
        Catch ex As Exception
            Console.Error.WriteLine("Cannot listen on " & server.Prefix & ": " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("PelreVo poll service stand-in listening on " & server.Prefix)
        Console.WriteLine(If(accounts.Count = 0, "No accounts (give --account EMAIL:PASSWORD:SUBDOMAIN).", server.Describe()))
        Console.WriteLine("Captures go to " & server.CaptureFolder)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function
End Module
