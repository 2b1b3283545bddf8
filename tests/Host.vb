Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.PowerPoint
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does PowerPoint's part once per test process: the stand-in application, the add-in loaded through
''' the VSTO start sequence, its ribbon, and the poll service stand-in at the address in app.config.
''' It also answers the modal windows that the add-in opens.
''' </summary>
Public NotInheritable Class Host
    Public Const User As String = "ann@school.example"
    Public Const Password As String = "secret"
    Public Const Room As String = "ann"
    Public Const Latest As String = "4.3 r001"
    Public Shared ReadOnly App As New Microsoft.Office.Interop.PowerPoint.Application
    Public Shared ReadOnly AddIn As PelreVo.ThisAddIn
    Public Shared ReadOnly Ribbon As PelreVo.Ribbon
    Public Shared ReadOnly Captures As String = IO.Path.Combine(IO.Path.GetTempPath(), "pelrevo-captures")
    Public Shared ReadOnly Address As String
    Public Shared Server As PollServer.Server

    Shared Sub New()
        ' Under the test host Mono's settings provider has no entry assembly and reads no config, so
        ' the address in this project's app.config is handed to the add-in's settings here.
        Dim section = CType(Configuration.ConfigurationManager.GetSection("applicationSettings/PelreVo.My.MySettings"), Configuration.ClientSettingsSection)
        Address = section.Settings.Get("ServiceUrl").Value.ValueXml.InnerText
        PelreVo.My.MySettings.Default("ServiceUrl") = Address
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\Pelrevo", False)
        StartServer()
        NewPresentation()
        AddIn = New PelreVo.ThisAddIn(New Microsoft.Office.Tools.StandInFactory, New Microsoft.Office.Tools.StandInServiceProvider)
        Dim entry As IEntryPoint = AddIn
        entry.Initialize()
        entry.InitializeDataBindings()
        entry.FinishInitialization()
        Ribbon = New PelreVo.Ribbon()
        Ribbon.PerformLoad()
    End Sub

    ''' <summary>Every test runs with the add-in loaded.</summary>
    Public Shared Sub Load()
    End Sub

    ''' <summary>A poll service with one account, listening where app.config points the add-in.</summary>
    Public Shared Sub StartServer()
        Server = New PollServer.Server(Address, {New PollServer.Account(User, Password, Room)}, Captures, Latest)
        Server.Start()
    End Sub

    ''' <summary>Runs the add-in's Startup again, as at the next load.</summary>
    Public Shared Sub Restart()
        CType(AddIn, IEntryPoint).FinishInitialization()
    End Sub

    ''' <summary>A new active presentation of blank slides, with slide 1 selected.</summary>
    Public Shared Function NewPresentation(Optional slides As Integer = 3) As Presentation
        Dim pres As Presentation = App.Presentations.Add()
        For i As Integer = 1 To slides
            pres.Slides.Add(i, PpSlideLayout.ppLayoutBlank)
        Next
        If slides > 0 Then App.ActiveWindow.View.GotoSlide(1)
        Return pres
    End Function

    Public Shared Function Named(ByVal sl As Slide, ByVal name As String) As Shape
        For Each s As Shape In sl.Shapes
            If s.Name = name Then Return s
        Next
        Return Nothing
    End Function

    ''' <summary>Runs action, handing each modal window it opens to the next answer in turn; windows
    ''' past the answers are closed. Returns each window as "title: message" or its class name.</summary>
    Public Shared Function Answering(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                    If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        seen.Add(If(text Is Nothing, f.GetType().Name, f.Text & ": " & CStr(text.GetValue(f))))
                        If seen.Count <= answers.Length Then answers(seen.Count - 1)(f) Else f.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>An answer for a dialog of type T: setup fills it, then the named button is clicked.</summary>
    Public Shared Function Dialog(Of T As Form)(ByVal setup As Action(Of T), ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   If setup IsNot Nothing Then setup(CType(f, T))
                   Dim b As Button = CType(f.Controls.Find(button, True)(0), Button)
                   f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
               End Sub
    End Function

    ''' <summary>Closes a message box or window as its close box would.</summary>
    Public Shared ReadOnly Close As Action(Of Form) = Sub(f) f.Close()

    ''' <summary>Closes a message box and every dialog under it.</summary>
    Public Shared ReadOnly CloseAll As Action(Of Form) =
        Sub(f)
            For Each o As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).Reverse().ToList()
                o.Close()
            Next
        End Sub

    ''' <summary>The login dialog's answer: the account's email and the given password.</summary>
    Public Shared Function Login(ByVal password As String) As Action(Of Form)
        Return Dialog(Of PelreVo.login)(
            Sub(d)
                d.txtUserName.Text = User
                d.txtPassword.Text = password
            End Sub, "Setup")
    End Function

    ''' <summary>Start Polling through the login dialog (after Stop Polling if a session is open);
    ''' further windows are closed.</summary>
    Public Shared Function SignIn() As List(Of String)
        If PelreVo.ThisAddIn.SessionOpen Then SignOut()
        Return Answering(Sub() Ribbon.StartPolling.PerformClick(), Login(Password))
    End Function

    Public Shared Function SignOut() As List(Of String)
        Return Answering(Sub() Ribbon.StopPolling.PerformClick())
    End Function

    ''' <summary>An audience member's answer or comment, through the service's audience route.</summary>
    Public Shared Function Vote(ByVal field As String, ByVal text As String) As String
        Using web As New Net.WebClient
            Try
                Return web.DownloadString(Address & "vote?room=" & Room & "&" & field & "=" & System.Web.HttpUtility.UrlEncode(text))
            Catch ex As Net.WebException When ex.Response IsNot Nothing
                Return "refused"
            End Try
        End Using
    End Function

    Public Shared Function Registry(ByVal name As String) As Object
        Using key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo")
            Return key.GetValue(name)
        End Using
    End Function

    ''' <summary>Reads one of the add-in's private fields.</summary>
    Public Shared Function Field(ByVal name As String) As Object
        Return GetType(PelreVo.ThisAddIn).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(AddIn)
    End Function
End Class
