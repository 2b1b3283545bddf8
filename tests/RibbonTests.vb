Imports System.Windows.Forms
Imports Microsoft.Office.Interop.PowerPoint
Imports Xunit
Imports PelreVo

''' <summary>Signing in and out, the settings, the QR code and the voting group's button.</summary>
Public Class RibbonTests

    ''' <summary>
    ''' xUnit creates a new instance of the class for each fact, so Host.Load runs before every test
    ''' in this class.
    ''' </summary>
    Public Sub New()
        Host.Load()
    End Sub
    ''' <summary>
    ''' This is the message a successful sign-in produces. Several tests expect it right after the
    ''' login dialog.
    ''' </summary>
    Const Started As String = "PelreVo: Polling has started. You can now start your presentation."

    <Fact>
    Public Sub StartPollingSignsInChecksTheVersionAndStopPollingSignsOut()
        ' The test starts signed out so that the Start Polling click leads to the login dialog and
        ' not to the "already started" reply.
        If ThisAddIn.SessionOpen Then Host.SignOut()
        ' Removing the acknowledged-version value makes the new-version dialog appear after this
        ' sign-in. Passing False to DeleteValue keeps it from throwing when the value is absent.
        Using key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
            key.DeleteValue("ppKnowVersion", False)
        End Using

        ' The handlers answer the windows in the order they appear. The login dialog gets the
        ' password, the started message is closed, and Button1 is pressed on the new-version
        ' dialog with no other setup. The returned list names each window in that order.
        Dim seen = Host.Answering(Sub() Host.Ribbon.StartPolling.PerformClick(), Host.Login(Host.Password), Host.Close, Host.Dialog(Of NewVersion)(Nothing, "Button1"))

        Assert.Equal({"login", Started, "NewVersion"}, seen)
        Assert.True(ThisAddIn.SessionOpen)
        ' After sign-in, strQR is expected to hold the same user id as strUser.
        Assert.Equal({"ann", "u1", "u1"}, {ThisAddIn.strSubDomain, ThisAddIn.strUser, ThisAddIn.strQR})
        Assert.True(Host.Ribbon.Group2.Visible)
        Assert.Equal("Audience Voting: https://ann.pelrevo.example", Host.Ribbon.lblVote.Label)
        ' Sign-in stores the user and the subdomain with SaveSetting in the Data section, and they
        ' are read back here.
        Assert.Equal({"u1", "ann"}, {GetSetting("PelreVo", "Data", "User"), GetSetting("PelreVo", "Data", "Url")})
        ' Pressing Button1 on the new-version dialog writes its acknowledgement into the registry
        ' value that was deleted above. Because of this value, the dialog is not shown again on
        ' the next sign-in.
        Assert.Equal("Version " & Host.Latest & " is available.", Host.Registry("ppKnowVersion"))
        Assert.Equal("ADDIN UPDATE AVAILABLE: Click for details", Host.Ribbon.btnStatus.Label)

        ' SignOut returns the messages it saw. Exactly one message, the stop notice, is expected.
        Assert.Equal({"PelreVo: Polling has now stopped."}, Host.SignOut())
        Assert.False(ThisAddIn.SessionOpen)
        Assert.False(Host.Ribbon.Group2.Visible)
        ' Sign-out resets the subdomain and the stored user to empty strings, not to Nothing.
        Assert.Equal("", ThisAddIn.strSubDomain)
        Assert.Equal("", GetSetting("PelreVo", "Data", "User"))

        ' The version that was acknowledged is not offered again.
        Assert.Equal({"login", Started}, Host.SignIn())
        ' A second click while signed in only shows a notice and does not open the login dialog.
        Assert.Equal({"PelreVo: Polling has already started."}, Host.Answering(Sub() Host.Ribbon.StartPolling.PerformClick()))
        Host.SignOut()
        ' Signing out when already signed out gives its own notice rather than repeating the stop
        ' message.
        Assert.Equal({"PelreVo: Polling has already stopped."}, Host.SignOut())
    End Sub

    <Fact>
    Public Sub RefusedSignInsKeepTheDialogWithTheirMessage()
        If ThisAddIn.SessionOpen Then Host.SignOut()
        ' A password of a single space gets the prompt to fill in both fields. The login dialog
        ' stays open after the message, so CloseAll is needed to end the click.
        Assert.Equal({"login", "PelreVo: Please enter your email (or voting url) and password."},
                     Host.Answering(Sub() Host.Ribbon.StartPolling.PerformClick(), Host.Login(" "), Host.CloseAll))
        ' A wrong password gets the refusal message, and the dialog again stays open until
        ' CloseAll.
        Assert.Equal({"login", "PelreVo: Incorrect username or password."},
                     Host.Answering(Sub() Host.Ribbon.StartPolling.PerformClick(), Host.Login("wrong"), Host.CloseAll))
        Assert.False(ThisAddIn.SessionOpen)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReadBackAtTheNextStartup()
        ' The lambda fills the proxy and capture fields on the Config dialog, then Button1 saves
        ' them.
        Dim seen = Host.Answering(Sub() Host.Ribbon.btnSettings.PerformClick(), Host.Dialog(Of Config)(
            Sub(d)
                d.chkProxy.Checked = True
                d.txtHost.Text = "proxy.school.example"
                d.txtPort.Text = "3128"
                d.txtUser.Text = "ann"
                d.txtPass.Text = "pw"
                d.chkCapture.Checked = True
            End Sub, "Button1"))
        Try
            Assert.Equal({"Config", "PelreVo: Your settings have been saved."}, seen)
            ' Clearing the service and the capture flag before the restart means the values
            ' asserted below can only come from what startup read back.
            ThisAddIn.clsService = Nothing
            ThisAddIn.CaptureDefault = False
            Host.Restart()
            Dim svc As Service = ThisAddIn.clsService
            Assert.Equal({"proxy.school.example", "3128", "ann", "pw"}, {svc.strPxyHost, svc.strPxyPort, svc.strPxyUser, svc.strPxyPass})
            Assert.True(svc.cPxyEnabled)
            Assert.True(ThisAddIn.CaptureDefault)

            ' Capture by default does not depend on the proxy.
            Using key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
                ' The proxy flag is stored as the string "False". After a restart the proxy is off
                ' while capture by default stays on.
                key.SetValue("ppPxyEnabled", "False")
            End Using
            ThisAddIn.CaptureDefault = False
            Host.Restart()
            Assert.False(ThisAddIn.clsService.cPxyEnabled)
            Assert.True(ThisAddIn.CaptureDefault)
        Finally
            ' The whole key is deleted, with False so a missing key does not throw, and the add-in
            ' is restarted. This leaves later tests on default settings, as the check after the
            ' Try confirms.
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\Pelrevo", False)
            Host.Restart()
        End Try
        Assert.False(ThisAddIn.clsService.cPxyEnabled)
    End Sub

    <Fact>
    Public Sub ShutdownClearsTheStoredUser()
        ' A stored user is seeded so that the clearing done by shutdown can be observed.
        SaveSetting("PelreVo", "Data", "User", "u1")
        ' OnShutdown is called through IEntryPoint, the same entry the runtime uses.
        CType(Host.AddIn, Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint).OnShutdown()
        Assert.Equal("", GetSetting("PelreVo", "Data", "User"))
        ' Shutdown drops the add-in's timer; the tests go on with a loaded add-in.
        GetType(ThisAddIn).GetField("_timer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Host.AddIn, New Timers.Timer(2000))
        Host.Restart()
    End Sub

    <Fact>
    Public Sub SettingsShowTheVersionAndTheLastRecordedError()
        ' An error is recorded so the last-error window has text. Its display starts with the
        ' message followed by " - ".
        ThisAddIn.RecordError(New Exception("last one"))
        Dim version As String = Nothing
        Dim shown As String = Nothing
        ' The first handler reads the version label and presses btnLastError. The second reads the
        ' LastError window's text and closes it.
        Host.Answering(Sub() Host.Ribbon.btnSettings.PerformClick(),
                       Host.Dialog(Of Config)(Sub(d) version = d.lblVersion.Text, "btnLastError"),
                       Sub(f)
                           shown = CType(f, LastError).ErrorText.Text
                           Host.CloseAll(f)
                       End Sub)
        Assert.Contains("4.2 r002", version)
        Assert.StartsWith("last one - ", shown)
    End Sub

    <Fact>
    Public Sub OldSignInScreenGoesThroughTheConfiguredProxy()
        ' Port 0 lets the system choose a free port. This listener stands in as a proxy and only
        ' records the first request line.
        Dim proxy As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        proxy.Start()
        Dim firstLine As String = Nothing
        ' The accept runs on a background task because ShowDialog blocks the test thread until the
        ' dialogs are answered.
        Dim accepted = Threading.Tasks.Task.Run(
            Sub()
                Using client = proxy.AcceptTcpClient(), reader As New IO.StreamReader(client.GetStream())
                    firstLine = reader.ReadLine()
                End Using
            End Sub)
        Dim svc As Service = ThisAddIn.clsService
        ' The service's proxy settings are pointed at the local listener. The Finally block turns
        ' the proxy off again.
        svc.cPxyEnabled = True
        svc.strPxyHost = "127.0.0.1"
        svc.strPxyPort = CStr(CType(proxy.LocalEndpoint, Net.IPEndPoint).Port)
        Try
            ' The old sign-in screen is filled in and "Setup" is pressed. The listener never
            ' replies, so the connection fails and the unable-to-connect message follows.
            Dim seen = Host.Answering(Sub() Call New Settings(Host.Ribbon).ShowDialog(), Host.Dialog(Of Settings)(
                Sub(d)
                    d.txtUserName.Text = Host.User
                    d.txtPassword.Text = Host.Password
                End Sub, "Setup"), Host.CloseAll)
            Assert.Equal({"Settings", "PelreVo: Unable to connect - please check your Internet connection or proxy settings."}, seen)
            ' The test waits up to five seconds for the listener. An HTTPS request through a proxy
            ' opens with a CONNECT line for the host and port 443.
            Assert.True(accepted.Wait(5000))
            Assert.StartsWith("CONNECT addin.audience-vote.example:443", firstLine)
        Finally
            svc.cPxyEnabled = False
            proxy.Stop()
        End Try
    End Sub

    ''' <summary>Sends the old sign-in screen's requests to Target while one is set.</summary>
    Private Class OldSignInAddress
        Implements Net.IWebRequestCreate
        ''' <summary>
        ''' The field is Shared, so it affects every registered instance and must be reset to
        ''' Nothing after use.
        ''' </summary>
        Public Shared Target As String

        Public Function Create(ByVal uri As Uri) As Net.WebRequest Implements Net.IWebRequestCreate.Create
            ' With a Target set, the requested uri is ignored and every request goes to that one
            ' address.
            Return If(Target Is Nothing, Net.WebRequest.CreateDefault(uri), Net.WebRequest.Create(Target))
        End Function
    End Class

    <Fact>
    Public Sub SignInRepliesWithoutASeparatorAreShownAsUnknown()
        If ThisAddIn.SessionOpen Then Host.SignOut()
        ' A probe listener on port 0 finds a free port and is stopped again, so that HttpListener
        ' can take the same port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim address As String = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        Using service As New Net.HttpListener
            ' A service that answers every request with an empty reply.
            service.Prefixes.Add(address)
            service.Start()
            ' Each request gets an empty response until GetContext throws. That happens once the
            ' listener is disposed at End Using, which ends the loop.
            Threading.Tasks.Task.Run(
                Sub()
                    Do
                        Try
                            service.GetContext().Response.Close()
                        Catch ex As Exception
                            Exit Do
                        End Try
                    Loop
                End Sub)
            ' Both sign-in routes are pointed at the local service: the ServiceUrl setting for the
            ' ribbon login, and the registered prefix for the old screen's fixed address.
            PelreVo.My.MySettings.Default("ServiceUrl") = address
            OldSignInAddress.Target = address
            Net.WebRequest.RegisterPrefix("https://addin.audience-vote.example/", New OldSignInAddress)
            ' The dialog is closed after its click, whatever the click shows.
            Dim thenClose = Function(answer As Action(Of Form)) Sub(f As Form)
                                                                    answer(f)
                                                                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                                                                End Sub
            Try
                ' An empty reply has no separator to split, so nothing follows the colon in the
                ' message.
                Assert.Equal({"login", "PelreVo: Unknown response: "},
                             Host.Answering(Sub() Host.Ribbon.StartPolling.PerformClick(), thenClose(Host.Login(Host.Password)), Host.CloseAll))
                Assert.Equal({"Settings", "PelreVo: Unknown response: "},
                             Host.Answering(Sub() Call New Settings(Host.Ribbon).ShowDialog(), thenClose(Host.Dialog(Of Settings)(
                                Sub(d)
                                    d.txtUserName.Text = Host.User
                                    d.txtPassword.Text = Host.Password
                                End Sub, "Setup")), Host.CloseAll))
            Finally
                ' The service address is restored and Target is cleared. The prefix stays
                ' registered but falls back to default requests.
                PelreVo.My.MySettings.Default("ServiceUrl") = Host.Address
                OldSignInAddress.Target = Nothing
            End Try
        End Using
        Assert.False(ThisAddIn.SessionOpen)
    End Sub

    <Fact>
    Public Sub QRCodeSignsInFirstThenInsertsTheCodeAndTheAddress()
        If ThisAddIn.SessionOpen Then Host.SignOut()
        Host.NewPresentation()
        ' While signed out, the QR click shows the InserQR dialog first, then the login dialog,
        ' then the started message. Only the first three windows are compared.
        Dim seen = Host.Answering(Sub() Host.Ribbon.QRCode.PerformClick(), Host.Dialog(Of InserQR)(Nothing, "Button1"), Host.Login(Host.Password))
        Assert.Equal({"InserQR", "login", Started}, seen.Take(3))

        ' Signed in now, the button inserts straight away.
        Assert.Empty(Host.Answering(Sub() Host.Ribbon.QRCode.PerformClick()))
        Dim sl As Slide = Host.App.ActivePresentation.Slides(1)
        ' Two codes are expected: one inserted after the first click's sign-in and one from this
        ' click.
        Dim codes = sl.Shapes.Cast(Of Shape).Where(Function(s) s.PictureSource IsNot Nothing).ToList()
        Assert.Equal(2, codes.Count)
        ' In the picture address, the "?" and "=" of the embedded address are percent-encoded as
        ' %3F and %3D.
        Assert.All(codes, Sub(s) Assert.Equal("https://qr.pelrevo.example/qr.php?qr=https://ann.pelrevo.example%3Fqr%3Du1", s.PictureSource))
        ' The first code is placed 775 points from the left and 50 from the top.
        Assert.Equal({775.0F, 50.0F}, {codes(0).Left, codes(0).Top})
        Assert.Equal("https://ann.pelrevo.example/", Host.Named(sl, "PP_address").TextFrame.TextRange.Text)
        Host.SignOut()
    End Sub

    <Fact>
    Public Sub RibbonWarnsOnPowerPoint2007Only()
        ' The version string is read at startup, so Restart is needed after changing it. The
        ' Finally block puts back "16.0" and restarts again.
        Host.App.Version = "12.0"
        Host.Restart()
        Try
            ' PerformLoad raises the ribbon's load, and exactly one alert is expected from it.
            Dim seen = Host.Answering(Sub() Host.Ribbon.PerformLoad())
            Assert.StartsWith("PelreVo Alert: Older PowerPoint Version Detected: You appear to be using PelreVo with an older", seen.Single())
        Finally
            Host.App.Version = "16.0"
            Host.Restart()
        End Try
        Assert.Empty(Host.Answering(Sub() Host.Ribbon.PerformLoad()))
    End Sub

    <Fact>
    Public Sub VotingGroupButtonShowsTheUpdateOnceOneWasFlagged()
        ' ShowNewVersion flags the update, so a click on the status button opens NewVersion, which
        ' Host.Close then dismisses.
        Host.Ribbon.ShowNewVersion()
        Assert.Equal({"NewVersion"}, Host.Answering(Sub() Host.Ribbon.btnStatus.PerformClick(), Host.Close))
    End Sub

    <Fact>
    Public Sub VotingGroupButtonOpensSnakeFromTheInstallFolderWhenItIsThere()
        ' With this label, the click opens a file from the install folder only when that file
        ' exists. Without it, the presentation count stays the same.
        Host.Ribbon.btnStatus.Label = "View these on smart phone or tablet for best results"
        Dim count As Integer = Host.App.Presentations.Count
        Host.Ribbon.btnStatus.PerformClick()
        Assert.Equal(count, Host.App.Presentations.Count)

        Dim snake As String = IO.Path.Combine(ThisAddIn.installdir, "snake.pptm")
        ' An empty file is enough here. The count grows by one and the active presentation takes
        ' the file's name, and the file is deleted in Finally.
        IO.File.WriteAllText(snake, "")
        Try
            Host.Ribbon.btnStatus.PerformClick()
        Finally
            IO.File.Delete(snake)
        End Try
        Assert.Equal(count + 1, Host.App.Presentations.Count)
        Assert.Equal("snake.pptm", Host.App.ActivePresentation.Name)
    End Sub
End Class
