Imports System.Net
Imports System.Web
Imports System.Timers
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Drawing
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Win32

<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), _
 System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Private _timer As New System.Timers.Timer(1000)

    Private _snaketimer As New System.Timers.Timer(100)
    Private snake_timer As New System.Timers.Timer(500)

    Dim snakeStatus As String = ""

    Dim Snakes As New Microsoft.VisualBasic.Collection
    Dim PlaygroundHeight
    Dim PlaygroundWidth
    Dim PlaygroundShapeLibrary(,) As String
    Dim Playground(,) As Integer
    Dim snakeFruit

    Dim shFruit As Shape
    Dim shPlayground As Shape

    Dim iLength As Integer
    Dim dWidth As Double
    Dim sl As Slide

    'SessionOpen = User has registered an active session
    'PollingOpen = timer is set and active, bots are hidden

    ' the counter shape running on this slide
    Dim shCounter As Shape 'Microsoft.Office.Interop.PowerPoint.Shape
    Dim shStatus As Shape

    ' the number of the slide which is active
    Dim CurrentSlide As Integer = 0

    Dim PollingOpen As Boolean = False
    Dim GetResultsOnClick As Boolean = False

    Dim snakeRequesting, snakeUpdating As Boolean

    ' pelrevo details
    Public Shared Pollid As String
    Public Shared strPXY As String
    Public Shared strPPTversion As String
    Public Shared strSubDomain As String
    Public Shared strUser As String
    Dim iChoices As Integer

    Public Shared strPxyHost, strPxyPort, strPxyUser As String
    Public Shared strPxyPass As String
    Public Shared cPxyEnabled As Boolean = False

    Public Shared SessionOpen As Boolean = False

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        strPPTversion = (New Microsoft.Office.Interop.PowerPoint.Application).Version
        strSubDomain = ""
        strUser = ""
        iChoices = 6
        PollingOpen = False
        SessionOpen = False

        AddHandler _timer.Elapsed, AddressOf CheckResponses
        _timer.Enabled = False
        AddHandler _snaketimer.Elapsed, AddressOf PlaySnake
        _snaketimer.Enabled = False
        AddHandler snake_timer.Elapsed, AddressOf SetGlobalSnakeDir
        snake_timer.Enabled = False

        Dim thisregkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo")

        If My.Computer.Registry.CurrentUser.GetValue("ppPxyEnabled") Then
            strPxyHost = My.Computer.Registry.CurrentUser.GetValue("ppPxyHost")
            strPxyPort = My.Computer.Registry.CurrentUser.GetValue("ppPxyPort")
            strPxyUser = My.Computer.Registry.CurrentUser.GetValue("ppPxyUser")
            strPxyPass = My.Computer.Registry.CurrentUser.GetValue("ppPxyPass")
            cPxyEnabled = My.Computer.Registry.CurrentUser.GetValue("ppPxyEnabled")
        End If
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        _timer.Dispose()
        _snaketimer.Dispose()
        snake_timer.Dispose()
        _timer = Nothing
        _snaketimer = Nothing


        If PollingOpen Then
            PollingOpen = False
            GetWebRequest("http://addin.votehost.example/wp-content/themes/votehost/alternativeCall.php?action=run_ajax&fn=stop_session", "user=" & strUser)
        End If
    End Sub

    Private Sub Application_SlideShowBegin(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow) Handles Application.SlideShowBegin
        checkPolling(Wn)
        ProcessSlide(Wn)
    End Sub

    Private Sub Application_SlideShowEnd(ByVal Pres As Microsoft.Office.Interop.PowerPoint.Presentation) Handles Application.SlideShowEnd
        'just stop polling
        _timer.Enabled = False
        _snaketimer.Enabled = False
    End Sub

    Private Sub Application_SlideShowNextBuild(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow) Handles Application.SlideShowNextBuild
        ' an animation/build sequence ending
        '
        If GetResultsOnClick And SessionOpen Then
            GetResultsOnClick = False 'reset the clip
            GetResponses()
        End If
    End Sub

    Private Sub Application_SlideShowNextClick(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow, ByVal nEffect As Microsoft.Office.Interop.PowerPoint.Effect) Handles Application.SlideShowNextClick
        '[+1 because clicks start from 1
        'and if theres no effect then we exit the sub
        If nEffect Is Nothing Then Exit Sub
        If (LCase(nEffect.Shape.Name) = "counter_overlay") Or (LCase(nEffect.Shape.Name) = "pelrevo") Then
            'causes a click event on any displayed counters
            If SessionOpen Then
                GetResultsOnClick = True
            Else
                Wn.View.GotoClick(Wn.View.GetClickIndex + 1)
            End If
        End If
    End Sub

    Private Sub Application_SlideShowNextSlide(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow) Handles Application.SlideShowNextSlide
        ' when a presentation is running and we click next or otherwise go to a new slide
        GetResultsOnClick = False

        ProcessSlide(Wn)
    End Sub

    Private Sub checkPolling(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow)
        ' when starting a slideshow, this sub tests that everything is polling ok - disabling any
        ' running counters if we haven't got a session open
        Dim sh As Microsoft.Office.Interop.PowerPoint.Shape
        Dim sld As Microsoft.Office.Interop.PowerPoint.Slide
        Dim shp As Object
        Dim htop As Integer

        If Not SessionOpen Then
            ' if theres no open session, check the presentation for a counter box
            ' if there is, loop through every slide in the presentation checking for answer shapes to disable
            For Each sld In Wn.Presentation.Slides
                For Each sh In sld.Shapes
                    If sh.Name = "counter" Then
                        MsgBox(getText(3), MsgBoxStyle.Information, "PelreVo")
                        Exit Sub
                    End If
                Next
            Next
        Else
            ' we have an open session so we have to process more stuff...
            ' for every shape on every slide, using UCase(sh.Name) Like "ANSWER*"
            '    reduce the height of the answer bar on every slide/selected slide
            '    sh.TextFrame.TextRange.Text = ""
            For Each sld In Wn.Presentation.Slides
                For Each shp In sld.Shapes
                    ' Cycle through each shape to process it as needed
                    If UCase(Left(shp.Name, 6)) = "ANSWER" Then
                        htop = shp.Top + shp.Height
                        shp.Height = 3
                        shp.Top = htop - shp.Height
                        shp.TextFrame.TextRange.Text = ""
                    End If
                    ' Other shapes here, order unimportant
                    If UCase(shp.Name) = "COUNTER" Then
                        shp.TextFrame.TextRange.Text = "0"
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub ProcessSlide(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow)
        'we change slides during a poll
        'so, stop & restart it
        PollingOpen = False
        _timer.Enabled = False
        _snaketimer.Enabled = False

        Dim sh As Microsoft.Office.Interop.PowerPoint.Shape
        Dim sl As Microsoft.Office.Interop.PowerPoint.Slide
        Dim htop As Integer
        Dim choices As Integer = 0

        'IF WE HAVE A SESSION OPEN THEN
        If SessionOpen Then
            sl = Wn.View.Slide
            shCounter = Nothing
            'loop through looking for shapes we want
            For Each sh In sl.Shapes

                'CHECK for Logo shape, nudge it to overlap
                If sh.Name = "pelrevo" Then
                    sh.Width = 38
                    sh.Height = 35
                End If

                If sh.Type <> Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                    'Check for counter & set it up

                    If UCase(sh.Name) = "COUNTER" Then
                        CurrentSlide = Wn.View.Slide.SlideNumber
                        shCounter = sh
                    End If

                    ' get "status" shape
                    If UCase(sh.Name) = "PP_STATUS" Then
                        shStatus = sh
                    End If

                    If UCase(sh.Name) = "SNAKE_PLAYGROUND" Then
                        setupSnake(Wn)
                    End If

                    'reduce the height of the answer bar on every slide/selected slide
                    If UCase(Left(sh.Name, 6)) = "ANSWER" Then
                        htop = sh.Top + sh.Height
                        sh.Height = 3
                        sh.Top = htop - sh.Height
                        sh.TextFrame.TextRange.Text = ""
                        If sh.Width > 50 Then choices = 5
                        choices = choices + 1
                    End If
                End If
            Next

            If Not shCounter Is Nothing Then
                'if we have a counter shape then
                shCounter.TextFrame.TextRange.Text = "0"
                shCounter.TextFrame.TextRange.Font.Size = 14
                PollingOpen = True
                _timer.Enabled = True
                iChoices = choices
                StartCountResponses(True, choices)
            End If
        End If
    End Sub


    Public Sub ResetSlide()
        'reset slide via menu
        Dim sh As Microsoft.Office.Interop.PowerPoint.Shape
        Dim sl As Microsoft.Office.Interop.PowerPoint.Slide
        Dim htop As Integer

        sl = Me.Application.ActiveWindow.View.Slide


        For Each sh In sl.Shapes
            If sh.Type <> Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                If UCase(Left(sh.Name, 6)) = "ANSWER" Then
                    htop = sh.Top + sh.Height
                    sh.Height = 3
                    sh.Top = htop - sh.Height
                    sh.TextFrame.TextRange.Text = ""
                End If
            End If
        Next
    End Sub

    ' call this sub after each tick of the timer, "check"  really
    Public Sub CheckResponses()
        ' if the session isnt open then set the entry counter running
        If Not PollingOpen Then
            _timer.Enabled = False
            Exit Sub
        End If

        'if we've got to this point then
        ' if theres something to count, count it
        If shCounter Is Nothing Then
            PollingOpen = False
            _timer.Enabled = False
            MsgBox("Cannot find counter box!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        StartCountResponses(False)
    End Sub

    Private Sub StartCountResponses(ByVal bZeroise As Boolean, Optional ByVal Choices As Integer = 6)
        ' this entry point allows call back after async request is completed
        ' doing an async call can help reduce apparent jerkiness and snowball effect of last second broadcast
        If Not PollingOpen Then Exit Sub

        Dim pres As New Microsoft.Office.Interop.PowerPoint.Application
        Dim params As String
        Dim action As String

        If bZeroise Then
            'we want to clean up the slide
            'all results will be cleared, and the counter will be set to Choices, without this, multiselect votes are not registered
            action = "http://addin.votehost.example/wp-content/themes/votehost/alternativeCall.php?action=run_ajax&fn=clear_responses"
            params = "user=" & strUser & "&slide_number=" & pres.ActivePresentation.SlideShowWindow.View.Slide.SlideNumber & "&num_choices=" & Choices & "&poll_count=" & Choices
        Else
            action = "http://addin.votehost.example/wp-content/themes/votehost/alternativeCall.php?action=run_ajax&fn=count_responses"
            params = "user=" & strUser
        End If

        ' get counter value from our webservice
        Try
            Dim lRes As String = GetWebRequest(action, params)

            Select Case lRes
                ' Being of the week when no feedback available
                Case "-998"
                    _timer.Enabled = False
                    SessionOpen = False
                    If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = ""

                Case "-997"
                    _timer.Enabled = False
                    SessionOpen = False
                    If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = ""

                Case ""
                    shCounter.TextFrame.TextRange.Text = "0"
                    shCounter.TextFrame.TextRange.Font.Size = 14
                    If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".votehost.example"

                Case "-1"
                    If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = getText(14)

                Case Else
                    Dim strOutput() As String = Split(lRes, "#")
                    Dim new_count As Integer = 0
                    Dim cur_count As Integer = 0
                    Integer.TryParse(strOutput(UBound(strOutput)), new_count)
                    Integer.TryParse(shCounter.TextFrame.TextRange.Text, cur_count)

                    If new_count > cur_count Then

                        'Adjust font size for poll counter
                        If new_count.ToString.Length > 3 Then shCounter.TextFrame.TextRange.Font.Size = 10
                        If new_count.ToString.Length >= 5 Then shCounter.TextFrame.TextRange.Font.Size = 8

                        'update the counter box with the latest count
                        shCounter.TextFrame.TextRange.Text = new_count.ToString

                    End If

                    ' If user has modified the text in the shape to something meanngful, don't change it.
                    If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".votehost.example"
            End Select
        Catch ex As Exception
            ' No action required here, just fail silently
        End Try
    End Sub

    Private Sub CompleteCountResponses(ByVal result As IAsyncResult)
        Dim httpRequest As WebRequest = DirectCast(result.AsyncState, WebRequestState).Request
        ' A new request will be registered every second, only handle the last one in the pipeline
        If DirectCast(result.AsyncState, WebRequestState).SlideNumber <> CurrentSlide Then Exit Sub
        Dim lRes As String
        Try
            Dim httpResponse As WebResponse = httpRequest.GetResponse()
            Dim dataStream As Stream = httpResponse.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            lRes = reader.ReadToEnd()
            reader.Close()
            dataStream.Close()
            httpResponse.Close()
        Catch ex As Exception
            lRes = "-1"
        End Try

        Select Case lRes
            ' Being of the week when no feedback available
            Case "-998"
                _timer.Enabled = False
                SessionOpen = False
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = ""

            Case "-997"
                _timer.Enabled = False
                SessionOpen = False
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = ""

            Case ""
                shCounter.TextFrame.TextRange.Text = "0"
                shCounter.TextFrame.TextRange.Font.Size = 14
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".votehost.example"

            Case "-1"
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "Server connection lost - please check settings."

            Case Else
                Dim strOutput() As String = Split(lRes, "#")
                Dim new_count As Integer = 0
                Dim cur_count As Integer = 0
                Integer.TryParse(strOutput(UBound(strOutput)), new_count)
                Integer.TryParse(shCounter.TextFrame.TextRange.Text, cur_count)

                If new_count > cur_count Then

                    'Adjust font size for poll counter
                    If new_count.ToString.Length > 3 Then shCounter.TextFrame.TextRange.Font.Size = 10
                    If new_count.ToString.Length >= 5 Then shCounter.TextFrame.TextRange.Font.Size = 8

                    'update the counter box with the latest count
                    shCounter.TextFrame.TextRange.Text = new_count.ToString

                End If

                ' If user has modified the text in the shape to something meanngful, don't change it.
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".votehost.example"
        End Select
    End Sub

    Private Sub GetResponses()
        ' get the latest vote analysis data from the webservice & update polling shapes
        ' if we get an error from the webservice then
        '
        ' stop polling, the webservice is saying the reg has expired.
        ' blank the counter shape & update the status shape
        Try
            PollingOpen = False
            _timer.Enabled = False
            Dim AnswerDictionary As New Dictionary(Of String, String)
            Dim ResCountDictionary As New Dictionary(Of String, String)
            Dim sl As Slide = Application.ActivePresentation.SlideShowWindow.View.Slide
            Dim lRes As String = GetResults()
            If lRes = "-1" Then
                If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = "Server connection lost - please check settings."
                Exit Sub
            End If
            Dim strOutput = Split(lRes, "#")

            If UBound(strOutput) = -1 Then
                Exit Sub
            End If

            Dim i As Integer
            Dim strOutputSub

            For i = 0 To UBound(strOutput) - 1
                strOutputSub = Split(strOutput(i), ":")
                AnswerDictionary.Add(UCase(strOutputSub(0)), strOutputSub(0))
                ResCountDictionary.Add(UCase(strOutputSub(0)), strOutputSub(1))
            Next


            Dim dAnswer As Double
            Dim dResponses As Double
            Dim iResponse As Integer
            Dim sh As Shape

            'reduce the height of the answer bar on every slide/selected slide
            'this is when the poll is actually stopped
            'Create Floating point number for more accurate total votes on private polls
            dResponses = CDbl(strOutput(UBound(strOutput)))
            For Each sh In sl.Shapes
                If sh.Type <> Microsoft.Office.Core.MsoShapeType.msoOLEControlObject Then
                    lRes = Trim(sh.Name)
                    If UCase(Left(lRes, 6)) = "ANSWER" Then
                        If ResCountDictionary.ContainsKey(Mid(UCase(lRes), 7)) Then
                            dAnswer = Math.Round((CDbl(ResCountDictionary.Item(Mid(UCase(lRes), 7)) / dResponses)), 2)
                            iResponse = ResCountDictionary.Item(Mid(UCase(lRes), 7))
                            ' htop sets the "true" position of the bar
                            Dim htop As Double

                            htop = sh.Top + sh.Height
                            sh.Height = dAnswer * 200
                            sh.Top = htop - sh.Height

                        Else
                            dAnswer = 0
                            Dim htop As Double
                            htop = sh.Top + sh.Height
                            sh.Height = 3
                            sh.Top = htop - sh.Height
                        End If
                        If sh.Width < 50 Then 'Public
                            If dAnswer = 0 Then
                                sh.TextFrame.TextRange.Text = ""
                            ElseIf dAnswer <= 0.1 Then
                                sh.TextFrame.TextRange.Text = Format(dAnswer, "##%") & " (" & iResponse & ")"
                            Else
                                sh.TextFrame.TextRange.Text = Format(dAnswer, "##%") & vbCrLf & "(" & iResponse & ")"
                            End If
                        Else
                            sh.TextFrame.TextRange.Text = "Private Mode results are viewable in My Account"
                            Dim htop As Double
                            htop = sh.Top + sh.Height
                            sh.Height = 75
                            sh.Top = htop - sh.Height
                        End If
                    End If
                End If
            Next

            'When we get to this point we take the counter value and set the counter
            If dResponses.ToString.Length > 3 Then shCounter.TextFrame.TextRange.Font.Size = "12"
            If dResponses.ToString.Length >= 5 Then shCounter.TextFrame.TextRange.Font.Size = "10"
            shCounter.TextFrame.TextRange.Text = dResponses.ToString

        Catch ex As Exception
            If Not shStatus Is Nothing Then shStatus.TextFrame.TextRange.Text = getText(14)
        End Try
    End Sub

    Private Function GetResults() As String
        Dim resp As String

        ' get results from current slide using the webservice
        Dim pres As New Microsoft.Office.Interop.PowerPoint.Application

        Dim params As String = "user=" & strUser & "&presentation_name=" & _
        pres.ActivePresentation.Name.Replace("&", "").Replace("=", "") & _
        "&slide_number=" & pres.ActivePresentation.SlideShowWindow.View.Slide.SlideNumber & "&poll_count=" & iChoices
        resp = GetWebRequest("http://addin.votehost.example/wp-content/themes/votehost/alternativeCall.php?action=run_ajax&fn=get_responses", params)
        Return resp

    End Function

    ' Create this method to allow the Timeout mechanism in the WebRequest object
    Private Sub TimeoutCallback(ByVal state As Object, ByVal timeOut As Boolean)
        If timeOut Then
            ' The operation timed out, then abort the request.
            DirectCast(state, WebRequestState).Request.Abort()
            _timer.Enabled = True

        End If
    End Sub



    Private Sub Application_SlideShowOnNext(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow) Handles Application.SlideShowOnNext

    End Sub


    Private Sub setupSnake(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow)
        iLength = 5
        dWidth = 1

        sl = Wn.View.Slide

        GetWebRequest("http://" & strSubDomain & ".votehost.example/snake/?fn=clear_status", "")

        While Snakes.Count <> 0
            Snakes.Remove(1)
        End While

        shFruit = Nothing
        shPlayground = Nothing

        For i As Integer = sl.Shapes.Count To 1 Step -1
            If sl.Shapes.Item(i).Name = "snake_playground" Then
                shPlayground = sl.Shapes.Item(i)
            End If

            If sl.Shapes.Item(i).AlternativeText = "snake" Or sl.Shapes.Item(i).AlternativeText = "fruit" Then
                sl.Shapes.Item(i).Delete()
            End If
        Next

        'Get playground borders
        PlaygroundHeight = Int((shPlayground.Height / dWidth))
        PlaygroundWidth = Int((shPlayground.Width / dWidth))

        ReDim Playground(PlaygroundWidth + 1, PlaygroundHeight + 1)
        ReDim PlaygroundShapeLibrary(PlaygroundWidth + 1, PlaygroundHeight + 1)


        snakeRequesting = False
        snakeUpdating = False

        _snaketimer.Enabled = True
        snake_timer.Enabled = True

        HideSnakeMessage(Wn)

    End Sub


    Public Sub PlaySnake()
        SyncLock Snakes
            If snakeUpdating Then Exit Sub
            snakeUpdating = True
        End SyncLock

        Dim direction As String
        Dim username As String

        Dim i As Integer
        Dim entries

        If snakeStatus <> "" Then
            entries = Split(snakeStatus, "#")

            For i = LBound(entries) To UBound(entries)
                Dim entry
                entry = Split(entries(i), ":")
                If UBound(entry) < 1 Then Continue For
                username = entry(0)
                direction = entry(1)

                ' If user file has not already been added, add it
                If Not Snakes.Contains(username) Then
                    Dim newSnake As New Snake
                    newSnake.Grow(iLength, shPlayground, sl, dWidth, Playground, PlaygroundShapeLibrary, Snakes)
                    newSnake.Name = username
                    Snakes.Add(newSnake, newSnake.Name)
                End If

                Dim userSnake As Snake
                userSnake = Snakes.Item(username)

                ' Left
                If direction = "L" Then
                    userSnake.DoMove(-1, 0)
                    ' Right
                ElseIf direction = "R" Then
                    userSnake.DoMove(1, 0)
                    ' Down
                ElseIf direction = "D" Then
                    userSnake.DoMove(0, 1)
                    ' Up
                ElseIf direction = "U" Then
                    userSnake.DoMove(0, -1)
                End If
            Next
        End If

        snakeUpdating = False
    End Sub

    Public Sub SetGlobalSnakeDir()
        snakeStatus = GetWebRequest("http://" & strSubDomain & ".votehost.example/snake/?fn=get_status", "")
    End Sub

    Public Sub HideSnakeMessage(ByVal Wn As Microsoft.Office.Interop.PowerPoint.SlideShowWindow)
        Dim sh As Shape
        Dim sl As Slide = Wn.View.Slide

        For Each sh In sl.Shapes
            If sh.Name = "snake_playground" Then
                sh.TextFrame.TextRange.Text = ""
                Exit Sub
            End If
        Next

    End Sub

#Region "VSTO Designer generated code"

    Friend WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection
    Friend WithEvents Application As Microsoft.Office.Interop.PowerPoint.Application

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub New(ByVal factory As Microsoft.Office.Tools.Factory, ByVal serviceProvider As System.IServiceProvider)
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        Globals.Factory = factory
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Application = GetHostItem(Of Microsoft.Office.Interop.PowerPoint.Application)(GetType(Microsoft.Office.Interop.PowerPoint.Application), "Application")
        Globals.ThisAddIn = Me

        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeCachedData()
        InitializeControls()
        InitializeComponents()
        InitializeData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub FinishInitialization()
        Me.OnStartup()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub InitializeDataBindings()
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    '''<summary>
    '''Initializes the cached data behind the host item.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeCachedData()

        If (Not (Me.DataHost) Is Nothing) AndAlso Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StartCaching(ByVal MemberName As String)
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function IsCached(ByVal MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        Me.BeginInit()
        Me.CustomTaskPanes.BeginInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub EndInitialization()
        Me.CustomTaskPanes.EndInit()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeControls()
        Me.CustomTaskPanes = Globals.Factory.CreateCustomTaskPaneCollection(Nothing, Nothing, "CustomTaskPanes", "CustomTaskPanes", Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub OnShutdown()
        Me.CustomTaskPanes.Dispose()
        MyBase.OnShutdown()
    End Sub

#End Region

End Class
