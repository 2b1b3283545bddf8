Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Web

''' <summary>
''' Talks to the poll web service at the address in the settings file (ServiceUrl). Each call
''' leaves the reply's body, or the message to show when it failed, in Data.
''' </summary>
Public Class Service
    Public strPxyHost, strPxyPort, strPxyUser, strPxyPass As String
    Public cPxyEnabled As Boolean = False
    Public Data As String = ""

    ''' <summary>
    ''' Sends the query as the old GetWebRequest did, hashed with Encrypt. True when the service
    ''' answers 200.
    ''' </summary>
    Public Function GetWebRequest(ByVal query As String, ByVal timeout As Integer) As Boolean
        Return Send("hash=" & HttpUtility.UrlEncode(ThisAddIn.Encrypt(query)), "application/x-www-form-urlencoded", timeout)
    End Function

    ''' <summary>
    ''' Fetches the word cloud's "word:count#...#total" for the query's user and timestamp.
    ''' </summary>
    Public Function GetWordCloud(ByVal query As String) As Boolean
        Return GetWebRequest("fn=get_wordcloud&" & query, 10000)
    End Function

    ''' <summary>
    ''' Uploads a JSON document, such as a screen capture.
    ''' </summary>
    Public Function PostWebRequest(ByVal json As String, ByVal timeout As Integer) As Boolean
        Return Send(json, "application/json", timeout)
    End Function

    Private Function Send(ByVal body As String, ByVal contentType As String, ByVal timeout As Integer) As Boolean
        Try
            Dim oHttpWebRequest As HttpWebRequest = CType(WebRequest.Create(My.MySettings.Default.ServiceUrl), HttpWebRequest)
            oHttpWebRequest.Method = "POST"
            oHttpWebRequest.ContentType = contentType
            oHttpWebRequest.Timeout = timeout
            oHttpWebRequest.ReadWriteTimeout = timeout
            If cPxyEnabled Then
                oHttpWebRequest.Proxy = New WebProxy("http://" & strPxyHost & ":" & strPxyPort & "/", True)
                If Trim(strPxyUser) <> "" Then oHttpWebRequest.Proxy.Credentials = New NetworkCredential(strPxyUser, strPxyPass)
            End If

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(body)
            oHttpWebRequest.ContentLength = bytes.Length
            Using newStream As Stream = oHttpWebRequest.GetRequestStream()
                newStream.Write(bytes, 0, bytes.Length)
            End Using
            Using oHttpWebResponse As HttpWebResponse = CType(oHttpWebRequest.GetResponse(), HttpWebResponse)
                Data = ReadBody(oHttpWebResponse)
                Return oHttpWebResponse.StatusCode = HttpStatusCode.OK
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            ' The service refused the request; its body is the message for the user.
            Data = ReadBody(ex.Response)
            ex.Response.Close()
            Return False
        Catch ex As Exception
            Data = ThisAddIn.getText(1)
            Return False
        End Try
    End Function

    Private Shared Function ReadBody(ByVal response As WebResponse) As String
        Using reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
            Return reader.ReadToEnd()
        End Using
    End Function
End Class
