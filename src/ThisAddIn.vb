' Adds live audience polling to PowerPoint slide shows. At design time, InsertPoll and
' InsertLiveComment put named shapes on the selected slide: a counter, a transparent click tile, a
' status line, a chart or picture holder, or a comment box. During a show, the slide events find
' those shapes by name, the two-second timer's ticks refresh the response count or live comment
' from a web service, and a click on the tile fetches the final results, which are drawn as a
' chart, a word cloud or up-vote bars. State passes between the events and the timer thread
' through shared fields: the session flag, the poll settings, the slide timestamp and the cached
' shape references. The counter's alternative text "type#multichoice#capture" and the tile's
' choice count are written at insertion and parsed during playback, so both sides must keep that
' format.
Imports System.Reflection
Imports System.Web
Imports Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Public Shared newVersion As String = ""
    ''' <summary>
    ''' Minimum width and height, in points, that the "pp_holder" shape is held to, both when the
    ''' user resizes it and when ResetSlide runs, so a word cloud drawn into the holder has room.
    ''' </summary>
    Public Shared shminWidth As Integer = 200
    Public Shared shminHeight As Integer = 200
    ''' <summary>
    ''' Declared without a type, so it is an Object; ProcessSlide stores in it the number of the
    ''' last slide whose counter it set up.
    ''' </summary>
    Public Shared CurrentSlide = 0
    ''' <summary>
    ''' Poll kind read from the counter's alternative text, defaulting to "Bar Chart". It chooses
    ''' the count request in StartCountResponses and the renderer in GetResponses.
    ''' </summary>
    Public Shared PollType As String = ""
    Public Shared Multichoice As Boolean = False
    ''' <summary>
    ''' When True, the build after the results posts a screenshot; getScreenshot clears it after one
    ''' upload, so each poll slide captures at most once per showing.
    ''' </summary>
    Public Shared Capture As Boolean = False
    ''' <summary>
    ''' True while a server session is open. It gates slide setup, fetching results on click and the
    ''' stop_session request when the show ends.
    ''' </summary>
    Public Shared SessionOpen As Boolean = False
    ''' <summary>
    ''' True while the shown slide's poll is taking responses. Timer ticks disable the timer as soon
    ''' as they find it False.
    ''' </summary>
    Public PollingOpen As Boolean = False
    ''' <summary>
    ''' Set by a click on the tile in SlideShowNextClick and consumed by the next build event, which
    ''' fetches and draws the results. NextSlide clears it so a pending fetch never carries over to
    ''' another slide.
    ''' </summary>
    Dim GetResultsOnClick As Boolean = False
    ''' <summary>
    ''' Set by GetResponses after results for a capture poll. The following build takes the
    ''' screenshot and advances the show one step.
    ''' </summary>
    Dim GetCaptureOnClick As Boolean = False
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread every 2000 ms, outside the
    ''' slide show events, which is why CheckResponses takes pollLock before touching shapes.
    ''' </summary>
    Dim _timer As New System.Timers.Timer(2000)
    ''' <summary>
    ''' Held by a tick and by the show's slide, build and end events, so that they never run at
    ''' once on the shapes and on the service's reply.
    ''' </summary>
    Dim pollLock As New Object
    ''' <summary>
    ''' Shared client for the poll web service. GetWebRequest returns whether the call succeeded,
    ''' and Data then holds the reply text, or the text shown to the user when it failed.
    ''' </summary>
    Public Shared clsService As PelreVo.Service
    ''' <summary>
    ''' Host version string taken at startup and sent, URL-encoded, with every get_responses
    ''' request.
    ''' </summary>
    Public Shared strPPTversion As String
    ''' <summary>
    ''' The next four fields are the poll shapes on the slide now shown. ProcessSlide clears and
    ''' refills them on each slide change, and the timer and GetResponses read them.
    ''' </summary>
    Dim shCounter As PowerPoint.Shape
    Dim shStatus As PowerPoint.Shape
    Dim shHolder As PowerPoint.Shape
    Dim shLiveComment As PowerPoint.Shape
    ''' <summary>
    ''' Sent as the user in start_session and used to build the voting address shown on the slide.
    ''' Startup sets it to empty.
    ''' </summary>
    Public Shared strSubDomain As String
    ''' <summary>
    ''' User id appended to every per-slide request (clear, count, results, live comment, stop).
    ''' Startup leaves it empty.
    ''' </summary>
    Public Shared strUser As String
    ''' <summary>
    ''' URL-encoded before it is sent in the start_session request.
    ''' </summary>
    Public Shared strPassword As String
    Public Shared strQR As String
    ''' <summary>
    ''' Sent as pp_version with each results request, together with APP_TYPE.
    ''' </summary>
    Public Const CURRENT_VERSION As String = "4.2 r002"
    Public Const APP_TYPE As String = "COM"
    ''' <summary>
    ''' Number of answer options for the current poll. It starts at 6, ProcessSlide replaces it with
    ''' the tile's stored count, and it sets the number of chart rows in InsertPoll and the choices
    ''' value sent in clear_responses.
    ''' </summary>
    Public Shared iChoices As Integer
    Public Shared cComments As Boolean
    ''' <summary>
    ''' Count of consecutive failed count requests. A new poll or any successful reply resets it;
    ''' from the fifth failure on, the status shape shows the service's error text.
    ''' </summary>
    Dim pollingFailCount As Integer
    ''' <summary>
    ''' Seconds since 1 January 1970, taken from local time when the current poll was cleared. It
    ''' ties the count, results, word-cloud and capture requests to this showing of the slide.
    ''' </summary>
    Dim slide_timestamp As Long
    ''' <summary>
    ''' Folder that holds the add-in's assembly, worked out in Startup.
    ''' </summary>
    Public Shared installdir As String
    ''' <summary>
    ''' Read from the registry value ppCapture at startup; a missing value gives False.
    ''' </summary>
    Public Shared CaptureDefault As Boolean
    ''' <summary>
    ''' Message of the last exception caught by the shared GetWebRequest, which returns "-1" in that
    ''' case.
    ''' </summary>
    Public Shared lastError As String = ""

    ''' <summary>
    ''' Runs once when the add-in loads. It seeds the defaults, wires the timer but leaves it off
    ''' until a poll slide is shown, creates the service client, and copies the proxy and capture
    ''' settings from the current user's registry key, creating the key on first run so that
    ''' RecordError can later write to it.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        strPPTversion = Application.Version
        strSubDomain = ""
        strUser = ""
        iChoices = 6
        cComments = True

        'set up default values
        PollingOpen = False
        SessionOpen = False

        Try
            ' CheckResponses takes no parameters; Visual Basic's relaxed delegate conversion lets
            ' it still handle Elapsed, whose sender and arguments are dropped.
            AddHandler _timer.Elapsed, AddressOf CheckResponses
            _timer.Enabled = False

            clsService = New PelreVo.Service

            Dim regkey As Microsoft.Win32.RegistryKey
            ' OpenSubKey is asked for write access and returns Nothing when the key does not
            ' exist, so the next line creates it.
            regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
            If regkey Is Nothing Then regkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Pelrevo")
            ' A missing value reads as Nothing, which CBool turns into False.
            If CBool(regkey.GetValue("ppPxyEnabled")) Then
                ' Proxy settings are copied only when the enabled flag is set, so with proxying
                ' off the client keeps whatever defaults it was created with.
                clsService.strPxyHost = CStr(regkey.GetValue("ppPxyHost"))
                clsService.strPxyPort = CStr(regkey.GetValue("ppPxyPort"))
                clsService.strPxyUser = CStr(regkey.GetValue("ppPxyUser"))
                clsService.strPxyPass = CStr(regkey.GetValue("ppPxyPass"))
                clsService.cPxyEnabled = CBool(regkey.GetValue("ppPxyEnabled"))
            End If
            CaptureDefault = CBool(regkey.GetValue("ppCapture"))


            ' CodeBase is a file URI; LocalPath turns it into a file path, and GetDirectoryName
            ' strips the assembly's file name to leave its folder.
            Dim s As Assembly = Assembly.GetExecutingAssembly
            Dim uri1 As New Uri(s.CodeBase)
            installdir = System.IO.Path.GetDirectoryName(uri1.LocalPath)

            regkey.Close()

        Catch ex As Exception
            ' Any failure here, registry or client creation, is only logged, so the add-in still
            ' loads with the defaults set above.
            RecordError(ex)
        End Try
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        ' The timer is disposed and dropped before PowerPoint unloads the add-in, so no further
        ' tick can fire.
        _timer.Dispose()
        _timer = Nothing
        SaveSetting("PelreVo", "Data", "User", String.Empty) 'resets the user on shutdown
    End Sub

    Private Sub Application_SlideShowBegin(ByVal Wn As PowerPoint.SlideShowWindow) Handles Application.SlideShowBegin
        'check if the presentation has any PelreVo slides in it
        checkPolling(Wn)
    End Sub

    ''' <summary>
    ''' Stops the timer, drops any pending capture and closes the server session. Holding the lock
    ''' means a tick cannot be part way through a request while this happens.
    ''' </summary>
    Private Sub Application_SlideShowEnd(ByVal Pres As PowerPoint.Presentation) Handles Application.SlideShowEnd
        SyncLock pollLock
            _timer.Enabled = False
            ' A capture still pending when the show ends is dropped, so it cannot fire in a later
            ' show.
            If GetCaptureOnClick And SessionOpen Then GetCaptureOnClick = False
            'if the session is still open stop it
            If SessionOpen Then clsService.GetWebRequest("fn=stop_session&userid=" & strUser, 10000)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Handles the build that follows a click on the tile. A pending capture is served first
    ''' (screenshot, then one step forward); otherwise an armed results fetch is run.
    ''' </summary>
    Private Sub Application_SlideShowNextBuild(ByVal Wn As PowerPoint.SlideShowWindow) Handles Application.SlideShowNextBuild
        Try
            SyncLock pollLock
                If GetCaptureOnClick And SessionOpen Then
                    GetCaptureOnClick = False
                    ' The handle is that of the whole desktop window, so the screenshot shows the
                    ' full screen with the results drawn by the earlier build.
                    getScreenshot(User32.GetDesktopWindow())
                    ' Moves past the replayed click so the show continues after the capture.
                    Wn.View.Next()
                End If

                'if the counter has been clicked then fetch the results
                If GetResultsOnClick And SessionOpen Then
                    GetResultsOnClick = False
                    GetResponses()
                    ' Stepping back one click means the presenter's next click replays this build.
                    ' That build then finds GetCaptureOnClick, which GetResponses has just set,
                    ' and takes the screenshot.
                    If Capture Then Wn.View.GotoClick(Wn.View.GetClickIndex - 1)
                End If
            End SyncLock
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each click animation, without the lock, and only sets a flag. The fetch itself
    ''' waits for the build event, which holds the lock.
    ''' </summary>
    Private Sub Application_SlideShowNextClick(ByVal Wn As PowerPoint.SlideShowWindow, ByVal nEffect As PowerPoint.Effect) Handles Application.SlideShowNextClick
        Try
            ' The "pelrevo" tile carries a page-click bounce effect from InsertPoll, so clicking
            ' through a poll raises this event with that shape. Without an open session, or while
            ' a capture is pending, the click is skipped instead of arming a fetch.
            If nEffect IsNot Nothing Then                    'if the counter has been clicked then fetch the results
                ' Either shape name arms the fetch, compared in lower case so the name's case on
                ' the slide does not matter.
                If LCase(nEffect.Shape.Name) = "counter_overlay" Or LCase(nEffect.Shape.Name) = "pelrevo" Then
                    If SessionOpen And Not GetCaptureOnClick Then
                        GetResultsOnClick = True
                    Else
                        ' Skips the tile's click by jumping one click further, so a poll slide
                        ' shown with no session, or while a capture waits, does not stall on the
                        ' bounce.
                        Wn.View.GotoClick(Wn.View.GetClickIndex + 1)
                    End If
                End If
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each slide change drops any armed fetch from the previous slide before ProcessSlide scans
    ''' the new one.
    ''' </summary>
    Private Sub Application_SlideShowNextSlide(ByVal Wn As PowerPoint.SlideShowWindow) Handles Application.SlideShowNextSlide
        'set up the next slide in the show
        SyncLock pollLock
            GetResultsOnClick = False
            ProcessSlide(Wn)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Also runs while editing, so the holder can never be dragged smaller than the minimum used
    ''' for a word cloud.
    ''' </summary>
    Private Sub Application_AfterShapeSizeChange(ByVal Shp As Microsoft.Office.Interop.PowerPoint.Shape) Handles Application.AfterShapeSizeChange
        'when resizing the pp_holder, don't let it get smaller than the min size for a word cloud
        If Shp.Name = "pp_holder" Then
            If Shp.Width < shminWidth Then Shp.Width = shminWidth
            If Shp.Height < shminHeight Then Shp.Height = shminHeight
        End If

    End Sub
    ''' <summary>
    ''' Called when a show begins. With no open session, it warns once if any slide holds a counter
    ''' or live comment and then returns. With a session, it warns about slide transitions, starts
    ''' the server session and warns when a second copy of the add-in is loaded as a macro add-in.
    ''' </summary>
    Private Sub checkPolling(ByVal Wn As PowerPoint.SlideShowWindow)
        'this sub checks if the show uses slide transitions as these bugger up automaticity
        Try


            If SessionOpen = False Then
                For Each sl As Slide In Wn.Presentation.Slides
                    For Each s As Shape In sl.Shapes
                        ' These names are compared with their exact case, unlike the UCase
                        ' comparisons in ProcessSlide.
                        If s.Name = "counter" Or s.Name = "pp_livecomment" Then
                            MsgBox("You haven't started polling. If you wish to use PelreVo in this session please go back and click the 'Start Polling' button on the PelreVo menu.", MsgBoxStyle.Information, "PelreVo")
                            Exit Sub
                        End If
                    Next
                Next
                Exit Sub
            End If


            'check if any slides are using slide transitions
            Dim bTrans As Boolean = False
            For Each sl As Slide In Wn.Presentation.Slides
                ' EntryEffect is an enum; any non-zero value converts to True, so a single slide
                ' with an entry effect triggers the warning.
                If sl.SlideShowTransition.EntryEffect Then bTrans = True
            Next
            If bTrans Then
                MsgBox("WARNING! Your presentation uses slide transitions which may prevent PelreVo from working correctly. We recommend you remove them from any poll slides.", MsgBoxStyle.Information, "PelreVo")
            End If

            'start the sesssion
            Dim request As String = "fn=start_session&user=" & strSubDomain
            ' Only the password is URL-encoded; the subdomain is appended as it stands.
            request = request & "&password=" & HttpUtility.UrlEncode(strPassword)
            ' A failed start shows the service's message, but the checks below still run.
            If clsService.GetWebRequest(request, 10000) = False Then MsgBox(clsService.Data, vbCritical, "PelreVo")

            ' PowerPoint runs as a single instance, so a new Application object refers to the
            ' running one. Its AddIns collection is walked below.
            Dim pptapp As Microsoft.Office.Interop.PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application
            ' AddIns lists the macro add-ins only, so one named "pelrevo" beside this COM add-in
            ' raises the warning.
            For Each loadedAddIn As PowerPoint.AddIn In pptapp.AddIns
                If loadedAddIn.Name.ToLower = "pelrevo" Then
                    MsgBox("WARNING! You appear to have both the COM and Macro PelreVo Add-Ins enabled and this will prevent polling results from being displayed.  Please disable one of these Add-Ins before polling.  To disable go to File > Options > Add-Ins.", MsgBoxStyle.Information, "PelreVo")
                End If
            Next

        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Resets every slide in the running presentation, writing 0 as the value of each chart row.
    ''' </summary>
    Public Shared Sub ResetPolls(ByVal Wn As PowerPoint.SlideShowWindow)
        For Each sl As PowerPoint.Slide In Wn.Presentation.Slides
            ResetSlide(sl, 0)
        Next
    End Sub
    ''' <summary>
    ''' Returns a slide's poll shapes to their state before a poll. The counter shows "0", the live
    ''' comment gets its saved colour and placeholder text back, drawn cloud and up-vote shapes are
    ''' deleted, and the holder is grown to the minimum size. The chart or the holder is then shown
    ''' according to the poll type, and the chart rows are refilled with letters and val.
    ''' </summary>
    Public Shared Sub ResetSlide(ByVal sl As PowerPoint.Slide, ByVal val As Integer)
        PelreVo.legacy.ResetSlide(sl)

        'set up the shapes
        Dim iChoices As Integer = 0
        Dim shChart As PowerPoint.Shape
        Dim shHolder As PowerPoint.Shape
        Dim sMyName As String
        Try
            ' A copy of the shape list is walked because shapes are deleted inside the loop.
            For Each s In sl.Shapes.Cast(Of PowerPoint.Shape).ToList()
                If s.Name = "pp_chart" Then shChart = s
                If s.Name = "pelrevo" Then
                    ' CInt converts the text first, so non-numeric alternative text throws, lands
                    ' in the Catch below and skips the rest of the reset.
                    If s.AlternativeText <> String.Empty Then Integer.TryParse(CInt(s.AlternativeText), iChoices)
                End If

                Select Case UCase(s.Name)
                    Case "COUNTER"
                        s.TextFrame.TextRange.Text = "0"
                        s.TextFrame.TextRange.Font.Size = 14
                        ' Keeps the counter's "type#multichoice#capture" text so the poll type can
                        ' decide below whether the chart or the holder is shown.
                        sMyName = s.AlternativeText
                    Case "PP_HOLDER"
                        shHolder = s
                    Case "PP_LIVECOMMENT"
                        ' The alternative text holds the RGB colour saved by ProcessSlide, which
                        ' restores the font colour after a comment was shown.
                        If s.AlternativeText <> "" Then s.TextFrame.TextRange.Font.Color.RGB = CInt(s.AlternativeText)
                        s.TextFrame.TextRange.Text = "[Live Comment]"
                    ' Deleted because GetResponses draws these shapes anew for every result. The loop
                    ' walks a copy of the list, so a word next to a deleted one is not skipped.
                    Case "PP_CLOUD", "PP_UPVOTE"
                        'for the moment, just delete the cloud and restack the holder
                        s.Delete()
                        s = Nothing
                End Select
            Next

            ' Same minimum as the resize handler, applied here because the holder's size sets the
            ' area a word cloud is drawn in.
            If shHolder IsNot Nothing Then
                If shHolder.Width < shminWidth Then shHolder.Width = shminWidth
                If shHolder.Height < shminHeight Then shHolder.Height = shminHeight
            End If

            ' Both tests run because And does not short-circuit. sMyName stays empty when the
            ' slide has no counter, and then the visibility is left alone.
            If shHolder IsNot Nothing And sMyName <> "" Then
                Dim aAllNames() = sMyName.Split("#")

                ' Chart polls hide the holder and show the chart. WordCloud and Up Vote polls
                ' delete any chart and show the holder, which marks where their results will be
                ' drawn.
                If aAllNames(0) <> "WordCloud" And aAllNames(0) <> "Up Vote" Then
                    shHolder.Visible = MsoTriState.msoFalse
                    shChart.Visible = MsoTriState.msoTrue
                Else
                    If shChart IsNot Nothing Then
                        shChart.Delete()
                        shChart = Nothing
                    End If
                    shHolder.Visible = MsoTriState.msoTrue

                End If
            End If

            If shChart IsNot Nothing Then
                Dim cd As ChartData = shChart.Chart.ChartData
                ' The data workbook was quit after the last edit, so it is opened again first.
                cd.Activate()
                ' With iChoices 4, rows 2 to 5 get "A" to "D" in column A (code point 64 + i gives
                ' A for i = 1) and val in column B. Row 1 stays the header.
                For i As Integer = 1 To iChoices
                    'NOTE: in the underlying workbook the rows are zero based and columns 1 based
                    cd.Workbook.Sheets(1).Range("A" & (i + 1).ToString).Value = Char.ConvertFromUtf32(64 + i)
                    cd.Workbook.Sheets(1).Range("B" & (i + 1).ToString).Value = val
                    ' Undoes the filtering GetResponses applies to zero-value pie and doughnut
                    ' slices, so every category shows again for the next poll.
                    shChart.Chart.ChartGroups(1).FullCategoryCollection(i).IsFiltered = False

                Next
                ' Closes the data workbook's application that Activate opened, so no spreadsheet
                ' window stays open during the show.
                cd.Workbook.Application.Quit()
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on each slide change while holding the lock. It stops polling and, only if a session is
    ''' open, scans the shown slide for poll shapes, reads the poll settings from the counter,
    ''' resets the slide, and on chart polls swaps the chart for the holder. It then clears the
    ''' server's responses to start a fresh count, and arms the timer for counter and live-comment
    ''' slides.
    ''' </summary>
    Private Sub ProcessSlide(ByVal Wn As PowerPoint.SlideShowWindow)

        Try


            'reset variables
            PollingOpen = False
            ' The timer is stopped before the scan, so a slide without poll shapes leaves it off.
            _timer.Enabled = False
            If SessionOpen = False Then Exit Sub

            Dim sl As Slide = Wn.View.Slide
            Dim iChoices As Integer = CInt(PelreVo.legacy.ResetSlide(sl))
            'set up the shapes
            Dim shChart As PowerPoint.Shape = Nothing
            ' The cached shapes are cleared so references from the previous slide cannot be used
            ' by ticks on this one.
            shCounter = Nothing
            shHolder = Nothing
            shLiveComment = Nothing
            shStatus = Nothing
            For Each s As PowerPoint.Shape In sl.Shapes
                'sets up the size of the communication tile, and the iChoices count
                If s.Name = "pelrevo" Then
                    ' Forces the tile back to the 38 by 35 size InsertPoll gives it, so it keeps
                    ' covering the counter.
                    s.Width = 38
                    s.Height = 35
                    If s.AlternativeText <> String.Empty Then Integer.TryParse(CInt(s.AlternativeText), iChoices)
                End If

                Select Case UCase(s.Name)
                    Case "COUNTER"
                        CurrentSlide = Wn.View.Slide.SlideNumber
                        PollType = "Bar Chart"
                        Multichoice = False
                        Capture = False
                        ' Example: "Pie Chart#True#False" splits into three parts, giving PollType
                        ' "Pie Chart", Multichoice True and Capture False. Any other number of
                        ' parts keeps the defaults set above.
                        If s.AlternativeText <> String.Empty Then
                            'there's a poll here, find the slideid, pollid and comment on/off
                            Dim aAllNames() = Split(s.AlternativeText, "#")
                            If UBound(aAllNames) = 2 Then
                                'these are the shape names, the slide alt text holds the 
                                PollType = aAllNames(0)
                                If LCase(aAllNames(1)) = "true" Then Multichoice = True
                                If LCase(aAllNames(2)) = "true" Then Capture = True
                            End If
                        End If
                        'label the counter
                        s.TextFrame.TextRange.Text = "0"
                        s.TextFrame.TextRange.Font.Size = 14
                        shCounter = s
                    Case "PP_STATUS"
                        shStatus = s
                    Case "PP_CHART"
                        shChart = s
                    Case "PP_HOLDER"
                        shHolder = s
                    Case "PP_LIVECOMMENT"
                        shLiveComment = s
                        ' Saves the comment's current colour as an integer so ResetSlide can
                        ' restore it after comments change the text.
                        s.AlternativeText = s.TextFrame.TextRange.Font.Color.RGB
                End Select
                ' And evaluates both sides; a Nothing subdomain skips rewriting the address text.
                If UCase(s.Name) = "PP_URL" And strSubDomain IsNot Nothing Then
                    s.TextFrame.TextRange.Text = "https://" & strSubDomain & ".pollhost.example"
                End If
                ' Inside the loop, so it runs for every shape met after the status shape. The text
                ' ends up set once the status shape has been found.
                If shStatus IsNot Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".pollhost.example"

            Next

            'Now check if there's a PelreVo type slide, if so, open a session

            If shCounter IsNot Nothing Then

                ' PollingOpen must be True before StartCountResponses below, which returns at once
                ' when it is False.
                PollingOpen = True

                'set the timer to get the results
                _timer.Enabled = True

                'set the iChoices based on the slide shape
                PelreVo.ThisAddIn.iChoices = iChoices
                ' ResetSlide reads the choice count from the tile again rather than from the
                ' shared field, and writes 0 into every chart row.
                PelreVo.ThisAddIn.ResetSlide(sl, 0)

                If shChart IsNot Nothing Then
                    Select Case PollType
                        ' During polling the chart is hidden and the holder is laid over the
                        ' chart's exact bounds, so the answers stay hidden until the results are
                        ' fetched. The lower-case "3d Pie Chart" spelling is accepted here as
                        ' well.
                        Case "Bar Chart", "3D Bar Chart", "Pie Chart", "3D Pie Chart", "3d Pie Chart", "3D Pie Exploded", "Doughnut", "Doughnut Exploded"
                            shChart.Visible = MsoTriState.msoFalse
                            If shHolder IsNot Nothing Then
                                shHolder.Left = shChart.Left
                                shHolder.Top = shChart.Top
                                shHolder.Width = shChart.Width
                                shHolder.Height = shChart.Height
                                shHolder.Visible = MsoTriState.msoTrue
                            End If
                    End Select
                End If

                'start the timer to pick up the initial value on the counter
                StartCountResponses(True)
            End If

            ' A live comment box also keeps the timer running, even on a slide with no counter.
            If shLiveComment IsNot Nothing Then
                'another option is the live comment
                PollingOpen = True
                _timer.Enabled = True
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Timer tick on a thread-pool thread. It stops the timer when polling is off, no show window
    ''' is open or the slide has no poll shapes; otherwise it refreshes the counter and the live
    ''' comment. The lock is released in Finally, so an exception cannot leave it held.
    ''' </summary>
    Public Sub CheckResponses()
        ' A tick that finds the lock taken by another tick or by the show is skipped.
        If Not Threading.Monitor.TryEnter(pollLock) Then Exit Sub
        Try

            'called by a timeer
            'checks for new responses, if there are new responses it calls for the counter to be updated
            'it can also call for a live_comment type question to be shown on the slide

            'look is the slideshow is closed
            If PollingOpen = False Or Application.SlideShowWindows.Count = 0 Then
                _timer.Enabled = False
                Exit Sub
            End If

            'if there are no PelreVo shapes then quit
            If shCounter Is Nothing And shLiveComment Is Nothing Then
                PollingOpen = False
                _timer.Enabled = False
                Exit Sub
            End If

            'get the updates for the counter
            If shCounter IsNot Nothing Then StartCountResponses(False)

            'show the latest comment
            If shLiveComment IsNot Nothing Then showLiveComment()
        Catch ex As Exception
            RecordError(ex)
        Finally
            Threading.Monitor.Exit(pollLock)
        End Try
    End Sub
    ''' <summary>
    ''' With bZeroise, sends clear_responses with the poll settings and a new timestamp, which
    ''' starts a fresh count on the server. Otherwise it asks for the count in the way that suits
    ''' the poll type. The reply's last "#" field is the count, shown on the counter when it
    ''' changes.
    ''' </summary>
    Private Sub StartCountResponses(ByVal bZeroise As Boolean)
        Try
            'Checks with the DB to find the latest count of responses
            If PollingOpen = False Then Exit Sub

            ' PowerPoint runs as a single instance, so this object gives the slide number of the
            ' running show.
            Dim pptapp As Microsoft.Office.Interop.PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application

            Dim request As String
            If bZeroise Then
                pollingFailCount = 0
                'lets set everything to 0 and start
                'we need to set the slide timestamp to now
                slide_timestamp = DateDiff("s", "01/01/1970 00:00:00", Now)
                ' Only the poll type is URL-encoded; the choice count is the shared iChoices set
                ' by ProcessSlide.
                request = "fn=clear_responses&userid=" & strUser & "&slidenumber=" & pptapp.ActivePresentation.SlideShowWindow.View.Slide.SlideNumber & "&choices=" & iChoices & "&polltype=" & System.Web.HttpUtility.UrlEncode(PollType) & "&multichoice=" & Multichoice.ToString.ToLower & "&slide_timestamp=" & slide_timestamp.ToString & "&capture=" & Capture.ToString.ToLower

            Else
                Select Case PollType
                    Case "WordCloud"
                        request = "fn=count_wordcloud&userid=" & strUser & "&slide_timestamp=" & slide_timestamp
                    Case "Up Vote"
                        request = "fn=count_upvotes&userid=" & strUser & "&slide_timestamp=" & slide_timestamp

                    Case Else
                        request = "fn=count_responses&userid=" & strUser
                End Select

            End If

            ' A 5 second timeout, longer than the 2 second tick; ticks that arrive while this one
            ' waits are dropped by TryEnter in CheckResponses.
            If clsService.GetWebRequest(request, 5000) Then
                'reset the pollingFailCount
                pollingFailCount = 0
                If clsService.Data <> "" Then
                    'we have a result
                    Dim aData = Split(clsService.Data, "#")
                    Dim iNewCount As Integer = 0
                    Dim iCurrCount As Integer = 0
                    ' Example: "3:5#2:1#12" gives 12, and a plain "12" gives 12 too. A non-numeric
                    ' last field leaves 0.
                    Integer.TryParse(aData(UBound(aData)), iNewCount)
                    ' The count already shown is read back from the counter's text, so the shape
                    ' is only rewritten when the number changes.
                    Integer.TryParse(shCounter.TextFrame.TextRange.Text, iCurrCount)

                    'change the font size on 4 and on 5 or more digits
                    If iNewCount <> iCurrCount Then
                        ' Example: 1234 has four digits and gets size 10; 12345 meets both tests
                        ' and ends at 8. Counts under 1000 keep their current size.
                        If iNewCount.ToString.Length > 3 Then shCounter.TextFrame.TextRange.Font.Size = 10
                        If iNewCount.ToString.Length >= 5 Then shCounter.TextFrame.TextRange.Font.Size = 8
                        shCounter.TextFrame.TextRange.Text = iNewCount.ToString
                    End If
                End If

                ' Rewriting the voting address on each success also clears an error left by
                ' earlier failures.
                If shStatus IsNot Nothing Then shStatus.TextFrame.TextRange.Text = "vote at " & strSubDomain & ".pollhost.example"
            Else
                'after 5 failed requests report the error
                pollingFailCount += 1
                ' And evaluates both sides. The status shows the service's text from the fifth
                ' failure in a row until a success resets the count.
                If shStatus IsNot Nothing And pollingFailCount >= 5 Then shStatus.TextFrame.TextRange.Text = clsService.Data
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each tick asks for one comment and shows it. An empty reply restores the placeholder text,
    ''' and a failed call leaves the old text in place.
    ''' </summary>
    Private Sub showLiveComment()
        Try
            'shows a random live comment from a live comment type question
            If PollingOpen = False Then Exit Sub

            If clsService.GetWebRequest("fn=get_livecomment&userid=" & strUser, 10000) Then
                'we have a result
                If clsService.Data = "" Then
                    shLiveComment.TextFrame.TextRange.Text = "[Live Comment]"
                Else
                    shLiveComment.TextFrame.TextRange.Text = clsService.Data
                End If
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Called from the build event after a click on the tile. It stops polling, draws the final
    ''' results for the poll type and writes the total into the counter. A total below zero shows as
    ''' a lost connection, and a capture poll arms the screenshot for the next build.
    ''' </summary>
    Private Sub GetResponses()

        Try

            'stop checking for responses
            PollingOpen = False
            _timer.Enabled = False

            If shStatus IsNot Nothing Then shStatus.TextFrame.TextRange.Text = "Getting Results..."

            Dim sResponses As String
            ' Stays -1 when no results could be had.
            Dim dCount As Double = -1
            ' Uses the slide shown in the running show, which matches the one ProcessSlide scanned
            ' because both are reached only from show events.
            Dim sl As Slide = Application.ActivePresentation.SlideShowWindow.View.Slide
            Select Case PollType
                Case "WordCloud"
                    ' With no holder, the cloud area is 600 by 400 placed 670 points from the
                    ' right edge and 450 from the bottom; on a 960 by 540 slide that is left 290,
                    ' top 90.
                    Dim iLeft As Integer = Application.ActivePresentation.PageSetup.SlideWidth - 670
                    Dim iTop As Integer = Application.ActivePresentation.PageSetup.SlideHeight - 450
                    Dim lngWidth As Integer = 600
                    Dim lngHeight As Integer = 400
                    If shHolder IsNot Nothing Then
                        iLeft = shHolder.Left
                        iTop = shHolder.Top
                        lngWidth = shHolder.Width
                        lngHeight = shHolder.Height
                    End If

                    'grab the word cloud svg
                    If clsService.GetWordCloud("userid=" & strUser & "&ts=" & slide_timestamp.ToString & "&width=" & lngWidth.ToString & "&height=" & lngHeight.ToString & "&justwords=1") Then
                        Dim cloud As New WordCloud
                        ' Whatever create returns becomes the total shown on the counter.
                        dCount = cloud.create(sl, clsService.Data, iLeft, iTop, lngWidth, lngHeight)
                    End If
                    If shHolder IsNot Nothing Then shHolder.Visible = MsoTriState.msoFalse
                    sResponses = GetResults()
                Case "Up Vote"
                    Dim lngVMargin As Integer = 40 'stack the results from the bottom up

                    sResponses = GetResults()
                    If sResponses <> "" Then
                        Dim aRes = Split(sResponses, "#")
                        ' The last "#" field of the reply is the total; the string converts to
                        ' Double here.
                        dCount = aRes(UBound(aRes))

                        If dCount > 0 Then

                            ' Without a holder, the bars are centred 225 points from the right
                            ' edge, start 65 points above the bottom, and fit a 220 by 220 area.
                            Dim iStartX As Integer = Application.ActivePresentation.PageSetup.SlideWidth - 225
                            Dim iStartY As Integer = Application.ActivePresentation.PageSetup.SlideHeight - 25 - lngVMargin
                            Dim lngWidth As Integer = 300 - lngVMargin * 2
                            Dim lngHeight As Integer = 300 - lngVMargin * 2
                            If shHolder IsNot Nothing Then
                                ' iStartX is the holder's horizontal centre: labels sit to its
                                ' left, bars to its right. Example: a 300 by 300 holder at 100,
                                ' 100 gives iStartX 250, iStartY 360, and a width and height of
                                ' 220.
                                iStartX = shHolder.Left + shHolder.Width / 2
                                iStartY = shHolder.Top + shHolder.Height - lngVMargin
                                lngWidth = shHolder.Width - lngVMargin * 2
                                lngHeight = shHolder.Height - lngVMargin * 2
                            End If

                            ' Starting at 1 keeps the bar width's divisor above zero. Example:
                            ' "Yes:3#No:1#4" gives iMax 3 and iTotal 4; the last entry, the total,
                            ' is left out of the loop.
                            Dim iMax As Integer = 1
                            Dim shLabel As Shape
                            Dim shValue As Shape
                            Dim iBarWidth As Integer
                            Dim iTotal As Integer = 0
                            Dim iRowHt As Integer
                            Dim aData() As String
                            For i = 0 To UBound(aRes) - 1
                                aData = Split(aRes(i), ":")
                                If CInt(aData(1)) > iMax Then iMax = aData(1)
                                iTotal += CInt(aData(1))
                            Next
                            ' Twelve rows fit the height. Example: a height of 220 gives
                            ' CInt(18.33) - 2 = 16, so rows step up by 18 points.
                            iRowHt = CInt(lngHeight / 12) - 2
                            Dim aList As New System.Collections.Generic.List(Of String)


                            ' Entries are walked from last to first while rows move upwards, so
                            ' the first entry ends up as the top row. Entries with zero votes get
                            ' no row.
                            For i = UBound(aRes) - 1 To 0 Step -1
                                aData = Split(aRes(i), ":")
                                If CInt(aData(1)) > 0 Then

                                    iStartY = iStartY - (iRowHt + 2)

                                    shLabel = sl.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iStartX - CInt(lngWidth / 2), iStartY, CInt(lngWidth / 2) - 5, iRowHt)
                                    ' Index-based names give each label and bar a unique name on
                                    ' the slide, so the list built below can pick them out for
                                    ' grouping.
                                    shLabel.Name = "pp_up_label_" & CStr(i)
                                    shLabel.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
                                    shLabel.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
                                    shLabel.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignRight
                                    shLabel.TextFrame.TextRange.Font.Name = "Segoe UI"
                                    shLabel.TextFrame.TextRange.Text = aData(0)
                                    shLabel.TextFrame.TextRange.Font.Size = "12"
                                    shLabel.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
                                    shLabel.TextFrame.WordWrap = MsoTriState.msoFalse
                                    shLabel = Nothing

                                    'set the bar width based on the iMax
                                    iBarWidth = CInt((CInt(aData(1)) / iMax) * (lngWidth / 2))

                                    'position and draw the value bar
                                    shValue = sl.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iStartX, iStartY, iBarWidth, iRowHt)
                                    ' The bar is sized against the largest count. With lngWidth
                                    ' 220 and iMax 3, a count of 3 gives 110 points and a count of
                                    ' 1 gives CInt(36.67) = 37.
                                    shValue.Name = "pp_up_value_" & CStr(i)
                                    shValue.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
                                    shValue.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
                                    shValue.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignLeft
                                    shValue.TextFrame.TextRange.Font.Name = "Segoe UI"
                                    ' Example: 1 vote out of a total of 4 shows "1 (25%)"; F0
                                    ' rounds to whole percent.
                                    shValue.TextFrame.TextRange.Text = aData(1) & " (" & (CInt(aData(1)) / iTotal * 100).ToString("F0") & "%)"
                                    shValue.TextFrame.TextRange.Font.Size = "10"
                                    shValue.TextFrame.TextRange.Font.Color.RGB = RGB(255, 255, 255)
                                    shValue.TextFrame.WordWrap = MsoTriState.msoFalse
                                    shValue.Fill.BackColor.RGB = RGB(68, 114, 196)
                                    shValue.Line.Visible = MsoTriState.msoFalse
                                    shValue = Nothing
                                    aList.Add("pp_up_label_" & CStr(i))
                                    aList.Add("pp_up_value_" & CStr(i))
                                End If
                            Next

                            If shHolder IsNot Nothing Then
                                'recalculate the height to allow for fewer than 5 rows which don't yet exist
                                lngHeight = shHolder.Height
                                ' A reply with a single answer entry has UBound 1, so the group
                                ' takes only half the holder's height.
                                If UBound(aRes) = 1 Then lngHeight = shHolder.Height / 2
                            End If
                            ' Grouping under one name lets ResetSlide delete the whole set of bars
                            ' as the single "pp_upvote" shape.
                            Dim shGroup As Shape = sl.Shapes.Range(aList.ToArray).Group
                            shGroup.Name = "pp_upvote"
                            If shHolder IsNot Nothing Then
                                shGroup.Top = shHolder.Top + lngVMargin
                                shGroup.Left = shHolder.Left
                                shGroup.Width = shHolder.Width
                                ' The group is stretched to the holder's width and to its height
                                ' less the top and bottom margins, whatever the rows' drawn size.
                                shGroup.Height = lngHeight - lngVMargin * 2
                            End If

                        End If
                        If shHolder IsNot Nothing Then shHolder.Visible = MsoTriState.msoFalse
                    End If

                Case Else
                    'for now, anything else is a chart
                    sResponses = GetResults()
                    If sResponses <> "" Then
                        dCount = PelreVo.legacy.ShowResults(sl, sResponses)
                        ' Each field of the reply before the last is "label:count", and the last
                        ' field is the total.
                        Dim data() As String = Split(sResponses, "#")
                        For Each s In sl.Shapes
                            If UCase(s.Name) = "PP_CHART" Then
                                If UBound(data) >= 0 Then
                                    Dim cd As ChartData = s.Chart.ChartData
                                    cd.Activate()
                                    Dim aVal() As String
                                    ' Stops before the last field, which is the total. Each count
                                    ' goes into row j + 2 because row 1 is the header.
                                    For j As Integer = 0 To UBound(data) - 1
                                        aVal = Split(data(j), ":")
                                        cd.Workbook.Sheets(1).Range("B" & (j + 2).ToString).Value = CInt(aVal(1))
                                        ' A zero count on a pie or doughnut poll filters that
                                        ' category out, which hides the slice; ResetSlide clears
                                        ' the filter again.
                                        If CInt(aVal(1)) = 0 And (PollType = "Pie Chart" Or PollType = "3D Pie Chart" Or PollType = "3D Pie Exploded" Or PollType = "Doughnut" Or PollType = "Doughnut Exploded") Then
                                            s.Chart.ChartGroups(1).FullCategoryCollection(j + 1).IsFiltered = True
                                        End If
                                    Next
                                    ' Closes the data workbook opened by Activate once all the
                                    ' values are written.
                                    cd.Workbook.Application.Quit()
                                    ' The total at the end of the reply replaces whatever
                                    ' ShowResults returned.
                                    dCount = CDbl(data(UBound(data)))
                                End If
                                If shHolder IsNot Nothing Then shHolder.Visible = MsoTriState.msoFalse
                                ' The loop variable is untyped, so this assignment is late-bound.
                                s.Visible = True

                            End If
                        Next
                    End If
            End Select
            'pp_status
            If dCount >= 0 And shCounter IsNot Nothing Then
                ' The count is a Double and is sized by its text. Example: 1234 gives 12 and 12345
                ' gives 10; both are larger than the live counter's sizes because this is the
                ' final total.
                If dCount.ToString.Length > 3 Then shCounter.TextFrame.TextRange.Font.Size = "12"
                If dCount.ToString.Length >= 5 Then shCounter.TextFrame.TextRange.Font.Size = "10"
                shCounter.TextFrame.TextRange.Text = dCount.ToString
            ElseIf shCounter IsNot Nothing And shStatus IsNot Nothing Then
                ' A total that stayed at -1 shows the connection message, but only when both the
                ' counter and the status shape exist.
                shStatus.TextFrame.TextRange.Text = "Connection Lost - please check your settings"
            End If

            ' Arms the screenshot; the build handler steps back one click so the next click takes
            ' it.
            If Capture Then GetCaptureOnClick = True

            ' Clears "Getting Results..." once a total has been shown.
            If shStatus IsNot Nothing And dCount >= 0 Then shStatus.TextFrame.TextRange.Text = ""

        Catch ex As Exception
            RecordError(ex)
            ' The exception's message replaces the status text, so the presenter sees why the
            ' results failed.
            If shStatus IsNot Nothing Then shStatus.TextFrame.TextRange.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Builds the get_responses request with the presentation name and the version details, and
    ''' returns the reply. When the call fails it shows the service's text on the status shape and
    ''' returns "". After an exception no return is reached, so it gives Nothing, which Visual Basic
    ''' compares equal to "" in the callers' tests.
    ''' </summary>
    Private Function GetResults() As String
        Try
            Dim pptapp As Microsoft.Office.Interop.PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application
            ' The presentation name is not URL-encoded, so "&" and "=" are stripped to keep the
            ' query string's structure.
            Dim request As String = "fn=get_responses&userid=" & strUser & "&presentation_name=" & pptapp.ActivePresentation.Name.Replace("&", "").Replace("=", "")
            request = request & "&ppt_version=" & HttpUtility.UrlEncode(strPPTversion)
            request = request & "&pp_version=" & HttpUtility.UrlEncode(CURRENT_VERSION)
            request = request & "&pp_type=" & HttpUtility.UrlEncode(APP_TYPE)
            request = request & "&slide_timestamp=" & slide_timestamp
            If clsService.GetWebRequest(request, 10000) Then
                Return clsService.Data
            Else
                If shStatus IsNot Nothing Then shStatus.TextFrame.TextRange.Text = clsService.Data
                Return ""
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try

    End Function
    ''' <summary>
    ''' Captures the window given by handle as PNG and posts it as base64 in JSON, under the name
    ''' capture/&lt;user&gt;/&lt;timestamp&gt;.png. Capture is cleared after the upload, so the
    ''' capture happens once per poll showing.
    ''' </summary>
    Private Sub getScreenshot(ByVal handle As Integer)
        Try
            If Capture Then
                Dim sc As ScreenCapture = New ScreenCapture(System.Drawing.Imaging.ImageFormat.Png, handle)

                ' "\/" is JSON's escaped slash, so the service receives plain "/" separators in
                ' the file name.
                clsService.PostWebRequest("{ ""filename"":""capture\/" & strUser & "\/" & slide_timestamp & ".png"",""base64"":""" & sc.base64 & """ }", 10000)

                Capture = False
                sc = Nothing
            End If
        Catch ex As Exception
            RecordError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Design-time entry point for a poll. It refuses a slide that already has a counter, removes
    ''' leftover poll shapes, then adds a holder picture, a chart, the counter, the click tile and
    ''' the status line at fixed offsets from the slide's bottom-right corner. It returns True on
    ''' success; any exception logs, shows a selection message and returns False.
    ''' </summary>
    Public Shared Function InsertPoll(ByVal polltype As String, ByVal multichoice As Boolean, ByVal capture As Boolean) As Boolean

        'entry point for all questions. Should probably be renamed InsertQuestion
        Dim pptapp As Microsoft.Office.Interop.PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application
        ' Left at its default for WordCloud and Classic polls, which insert no chart.
        Dim chartType As Microsoft.Office.Core.XlChartType
        ' Anchors near the bottom right. On a 960 by 540 slide iLeft is 895 and iTop 530, so
        ' the counter sits at 895, 480 and the chart or placeholder at 585, 215.
        Dim iLeft As Integer = pptapp.ActivePresentation.PageSetup.SlideWidth - 55 - 10
        Dim iTop As Integer = pptapp.ActivePresentation.PageSetup.SlideHeight - 10
        Dim lngWidth As Integer = 38
        Dim lngHeight As Integer = 35
        Dim bChart As Boolean = False
        Dim bHolder As Boolean = False

        Try

            'check that for a blank slide - need to see if there is already a counter on the slide
            For Each shp As Microsoft.Office.Interop.PowerPoint.Shape In pptapp.ActiveWindow.Selection.SlideRange.Shapes
                If UCase(shp.Name) = "COUNTER" Then
                    MsgBox("Only one poll per slide allowed. Please remove the current poll from this slide and try again.")
                    Return False
                End If
            Next


            For Each shp As Microsoft.Office.Interop.PowerPoint.Shape In pptapp.ActiveWindow.Selection.SlideRange.Shapes.Cast(Of PowerPoint.Shape).ToList()
                ' Leftover poll shapes are removed so the new poll's shape names stay unique on
                ' the slide. A copy of the list is walked, so no shape after a deleted one is skipped.
                If UCase(shp.Name) = "PELREVO" Or UCase(shp.Name) = "PP_STATUS" Or UCase(shp.Name) = "PP_CHART" Or UCase(shp.Name) = "PP_HOLDER" Or UCase(shp.Name) = "PP_CLOUD" Or UCase(shp.Name) = "PP_UPVOTE" Then shp.Delete()
            Next
            ' Bar polls get value labels, no value axis, narrower gaps, and lose the sheet's extra
            ' series columns.
            Dim bBarChart As Boolean = False

            'now insert the correct chart
            Select Case polltype
                Case "Bar Chart"
                    chartType = Microsoft.Office.Core.XlChartType.xlColumnClustered
                    bChart = True
                    bBarChart = True
                    bHolder = True
                Case "3D Bar Chart"
                    chartType = Microsoft.Office.Core.XlChartType.xl3DColumnClustered
                    bChart = True
                    bBarChart = True
                    bHolder = True
                Case "Pie Chart"
                    chartType = Microsoft.Office.Core.XlChartType.xlPie
                    bChart = True
                    bHolder = True
                Case "3D Pie Chart"
                    chartType = Microsoft.Office.Core.XlChartType.xl3DPie
                    bChart = True
                    bHolder = True
                Case "3D Pie Exploded"
                    chartType = Microsoft.Office.Core.XlChartType.xl3DPieExploded
                    bChart = True
                    bHolder = True
                Case "Doughnut"
                    chartType = Microsoft.Office.Core.XlChartType.xlDoughnut
                    bChart = True
                    bHolder = True
                Case "Doughnut Exploded"
                    chartType = Microsoft.Office.Core.XlChartType.xlDoughnutExploded
                    bChart = True
                    bHolder = True
                Case "WordCloud"
                    bHolder = True
                Case "Up Vote"
                    ' chartType is set but bChart is not, so an Up Vote poll gets only the holder;
                    ' its bars are drawn at results time.
                    chartType = Microsoft.Office.Core.XlChartType.xlBarClustered
                    bHolder = True


                Case "Classic PelreVo"
                    ' After the separate insertion, the counter, tile and status line are still
                    ' added below, because neither bHolder nor bChart is set.
                    legacy.InsertPoll()

            End Select

            Dim shPoll As Microsoft.Office.Interop.PowerPoint.Shape
            If bHolder Then
                'insert the placeholder
                Dim iPicLeft As Integer
                Dim iPicTop As Integer
                Dim lngPicWidth As Integer
                Dim lngPicHeight As Integer
                Try
                    If polltype = "WordCloud" Then
                        iPicLeft = pptapp.ActivePresentation.PageSetup.SlideWidth - 680
                        iPicTop = pptapp.ActivePresentation.PageSetup.SlideHeight - 425
                        lngPicWidth = 600
                        lngPicHeight = 400
                        ' The picture is embedded rather than linked, then forced back to the
                        ' intended box in case the insertion changed its size or position.
                        shPoll = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddPicture2("https://cdn1.pollhost.example/cloudholder.png", False, True, iPicLeft, iPicTop, lngPicWidth, lngPicHeight, MsoPictureCompress.msoPictureCompressDocDefault)
                        shPoll.Width = lngPicWidth
                        shPoll.Height = lngPicHeight
                        shPoll.Top = iPicTop
                        shPoll.Left = iPicLeft
                    Else
                        ' The same 300 by 300 box the chart uses, so ProcessSlide can swap one for
                        ' the other without moving anything.
                        iPicLeft = iLeft - 310
                        iPicTop = iTop - 315
                        lngPicWidth = 300
                        lngPicHeight = 300
                        shPoll = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddPicture2("https://cdn1.pollhost.example/placeholder.png", False, True, iPicLeft, iPicTop, lngPicWidth, lngPicHeight, MsoPictureCompress.msoPictureCompressDocDefault)
                    End If

                Catch ex2 As Exception
                    ' If the picture cannot be fetched, a half-transparent grey text box takes the
                    ' same box. Its label reads "[Word CLoud]" whatever the poll type.
                    shPoll = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iPicLeft, iPicTop, lngPicWidth, lngPicHeight)
                    shPoll.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
                    shPoll.TextFrame.HorizontalAnchor = MsoHorizontalAnchor.msoAnchorCenter
                    shPoll.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
                    shPoll.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignCenter
                    shPoll.Fill.Solid()
                    shPoll.Fill.Transparency = 0.5
                    shPoll.Fill.ForeColor.RGB = RGB(210, 210, 210)
                    shPoll.TextFrame.TextRange.Font.Name = "Segoe UI"
                    shPoll.TextFrame.TextRange.Text = "[Word CLoud]"
                    shPoll.TextFrame.TextRange.Font.Size = "14"
                    shPoll.TextFrame.TextRange.Font.Color.RGB = RGB(255, 255, 255)
                    shPoll.Height = lngPicHeight
                End Try

                shPoll.Name = "pp_holder"
                shPoll.Line.Visible = MsoTriState.msoFalse
                If bChart Then
                    ' Chart polls start with the holder hidden; ProcessSlide lays it over the
                    ' chart while votes come in.
                    shPoll.Visible = MsoTriState.msoFalse
                End If
            End If
            Dim shChart As Microsoft.Office.Interop.PowerPoint.Shape
            Dim cd As Microsoft.Office.Interop.PowerPoint.ChartData
            If bChart Then
                ' Style -1 takes the default style for the chart type; the box matches the
                ' holder's.
                shChart = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddChart2(-1, chartType, iLeft - 310, iTop - 315, 300, 300, True)
                shChart.Name = "pp_chart"
                shChart.Chart.HasTitle = False
                shChart.Chart.HasLegend = False
                If bBarChart Then
                    shChart.Chart.SetElement(MsoChartElementType.msoElementPrimaryValueAxisNone)
                    shChart.Chart.ChartGroups(1).GapWidth = 25
                End If

                If bBarChart = False Then shChart.Chart.ApplyDataLabels(PowerPoint.XlDataLabelsType.xlDataLabelsShowLabelAndPercent)
                If bBarChart Then shChart.Chart.ApplyDataLabels(PowerPoint.XlDataLabelsType.xlDataLabelsShowValue)

                If chartType = Microsoft.Office.Core.XlChartType.xlDoughnut Or chartType = Microsoft.Office.Core.XlChartType.xlDoughnutExploded Then
                    ' The hole takes 50 percent of the doughnut's diameter.
                    shChart.Chart.DoughnutGroups(1).DoughnutHoleSize = 50
                End If

                cd = shChart.Chart.ChartData
                'label the chart data
                If bBarChart Then cd.Workbook.Sheets(1).Range("A1").Value = "Question"
                cd.Workbook.Sheets(1).Range("B1").Value = "Answer"
                ' Uses the shared iChoices at insertion time: 6 after startup, or the last count
                ' ProcessSlide read from a tile.
                For i As Integer = 1 To iChoices
                    'NOTE: in the underlying workbook the rows are zero based and columns 1 based
                    cd.Workbook.Sheets(1).Range("A" & (i + 1).ToString).Value = Char.ConvertFromUtf32(64 + i)
                    cd.Workbook.Sheets(1).Range("B" & (i + 1).ToString).Value = 1
                Next
                ' The loop treats the sheet as holding four category rows. Example: iChoices 2
                ' deletes row 4 twice, and the second call removes what was row 5 after the shift.
                If iChoices < 4 Then
                    For i = iChoices + 1 To 4
                        cd.Workbook.Sheets(1).Rows(iChoices + 2).Delete()
                    Next
                End If
                If bBarChart Then
                    ' Column 3 is deleted twice, so the original columns C and D both go, leaving
                    ' one series in column B.
                    cd.Workbook.Sheets(1).Columns(3).Delete()
                    cd.Workbook.Sheets(1).Columns(3).Delete()
                End If
                'quit the workbewbook cleanly
                cd.Workbook.Application.Quit()

                ' The chart is shown at design time; the holder only covers it during polling.
                shChart.Visible = MsoTriState.msoTrue
            End If

            'add a counter textbox, bottom right
            Dim shTb As Microsoft.Office.Interop.PowerPoint.Shape = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iLeft, iTop - 50, lngWidth, lngHeight)
            ' The counter is a 38 by 35 orange box, 50 points above iTop. Example: on a 960 by 540
            ' slide it sits at 895, 480.
            shTb.Fill.Solid()
            shTb.Fill.ForeColor.RGB = RGB(210, 105, 30)
            shTb.Name = "counter"
            ' Boolean.ToString gives "True" or "False"; ProcessSlide compares the parts in lower
            ' case. Example: "Pie Chart#True#False".
            shTb.AlternativeText = polltype & "#" & multichoice.ToString & "#" & capture.ToString
            shTb.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
            shTb.TextFrame.HorizontalAnchor = MsoHorizontalAnchor.msoAnchorCenter
            shTb.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
            shTb.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignCenter
            shTb.TextFrame.TextRange.Font.Name = "Segoe UI"
            shTb.TextFrame.TextRange.Text = "0"
            shTb.TextFrame.TextRange.Font.Size = "14"
            shTb.TextFrame.TextRange.Font.Color.RGB = RGB(255, 255, 255)
            shTb = Nothing

            'add a textbox, bottom right, 85% transparent
            shPoll = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iLeft, iTop - 50, lngWidth, lngHeight)
            ' Placed over the counter's exact box, so clicking the counter during the show hits
            ' this tile.
            shPoll.Name = "pelrevo"
            ' The choice count is stored as text; ProcessSlide and ResetSlide read it back through
            ' CInt.
            shPoll.AlternativeText = iChoices
            shPoll.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
            shPoll.Fill.Solid()
            shPoll.Fill.ForeColor.RGB = RGB(255, 255, 255)
            ' White at 85 percent transparency keeps the counter's number readable through the
            ' tile.
            shPoll.Fill.Transparency = 0.85
            ' Index -1 appends a page-click bounce to the main sequence; that click raises the
            ' NextClick event that arms the results fetch.
            Dim pe As Effect = pptapp.ActiveWindow.Selection.SlideRange.TimeLine.MainSequence.AddEffect(shPoll, MsoAnimEffect.msoAnimEffectBounce, , MsoAnimTriggerType.msoAnimTriggerOnPageClick, -1)
            ' A duration of 0.01 seconds makes the bounce almost instant.
            pe.Timing.Duration = 0.01


            'insert status textbox
            Dim shStatus As Microsoft.Office.Interop.PowerPoint.Shape = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, iLeft - 250 + 45, iTop - 15, 250, 15)
            shStatus.Name = "pp_status"
            shStatus.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
            shStatus.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
            shStatus.TextFrame.TextRange.Font.Name = "Segoe UI"
            shStatus.TextFrame.TextRange.Font.Size = "9"
            shStatus.TextFrame.TextRange.Font.Color.RGB = RGB(255, 0, 0)
            shStatus.TextFrame.TextRange.Text = ""
            shStatus.TextFrame.WordWrap = MsoTriState.msoFalse
            shStatus.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignRight
            Return True

        Catch ex As Exception
            RecordError(ex)
            ' Every failure above shows this message, since the usual cause is that no slide is
            ' selected.
            MsgBox("We don’t know which slide you mean. Click anywhere in the current slide body or select a slide in the left hand list and try again.", vbCritical, "Pelrevo Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a centred comment box 50 points narrower than the slide and 100 high. On a 960 by 540
    ''' slide it is 910 wide at left 25, top 220. The timer fills it during the show.
    ''' </summary>
    Public Shared Function InsertLiveComment() As Boolean
        'inserts a free form response box
        Dim pptapp As Microsoft.Office.Interop.PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application

        Dim lngCTWidth As Integer = pptapp.ActivePresentation.PageSetup.SlideWidth - 50
        Dim lngCTHeight As Integer = 100
        Dim lngCTLeft As Integer = pptapp.ActivePresentation.PageSetup.SlideWidth / 2 - lngCTWidth / 2
        Dim lngCTTop As Integer = pptapp.ActivePresentation.PageSetup.SlideHeight / 2 - lngCTHeight / 2
        Try

            'check that for a blank slide - need to see if there is already a counter on the slide
            For Each shp As Microsoft.Office.Interop.PowerPoint.Shape In pptapp.ActiveWindow.Selection.SlideRange.Shapes
                ' Only one live comment box per slide; the name is matched without regard to case.
                If UCase(shp.Name) = "PP_LIVECOMMENT" Then
                    MsgBox("You already have a live comment box on this slide.")
                    Return False
                End If
            Next


            Dim shCT As Microsoft.Office.Interop.PowerPoint.Shape
            'add a textbox, centre, font 24

            shCT = pptapp.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, lngCTLeft, lngCTTop, lngCTWidth, lngCTHeight)
            shCT.Name = "pp_livecomment"
            shCT.TextFrame.AutoSize = PpAutoSize.ppAutoSizeNone
            shCT.TextFrame.VerticalAnchor = MsoVerticalAnchor.msoAnchorMiddle
            shCT.TextFrame.TextRange.Font.Name = "Segoe UI"
            shCT.TextFrame.TextRange.Font.Size = "24"
            shCT.TextFrame.TextRange.Font.Color.RGB = RGB(100, 100, 100)
            shCT.TextFrame.TextRange.ParagraphFormat.Alignment = PpParagraphAlignment.ppAlignCenter
            ' The same placeholder text showLiveComment restores when the service has no comment.
            shCT.TextFrame.TextRange.Text = "[Live Comment]"
            Return True
        Catch ex As Exception
            RecordError(ex)
            MsgBox("You need to be on an active slide to insert a poll.", vbCritical, "Pelrevo Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the message and stack trace of the latest exception in ppLastError, overwriting the
    ''' previous one. It opens the key created in Startup with write access.
    ''' </summary>
    Public Shared Sub RecordError(ex As Exception)
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
        regkey.SetValue("ppLastError", ex.Message & " - " & ex.StackTrace)
        regkey.Close()
    End Sub

    ''' <summary>
    ''' Posts to Url a form body of "hash=" followed by the URL-encoded, encrypted params, going
    ''' through the configured proxy when one is enabled. It returns the response body, or "-1" with
    ''' lastError set when anything throws.
    ''' </summary>
    Public Shared Function GetWebRequest(ByVal Url As String, ByVal params As String) As String
        Try
            params = "hash=" & HttpUtility.UrlEncode(Encrypt(params))
            Dim oHttpWebRequest As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)

            oHttpWebRequest.Method = "POST"
            oHttpWebRequest.ContentType = "application/x-www-form-urlencoded"

            If clsService.cPxyEnabled Then
                ' The second argument makes local addresses bypass the proxy. Credentials are
                ' attached only when a proxy user name is set.
                Dim Proxy As New WebProxy("http://" & clsService.strPxyHost & ":" & clsService.strPxyPort & "/", True)

                If Trim(clsService.strPxyUser) <> "" Then
                    Dim Credentials As New System.Net.NetworkCredential(clsService.strPxyUser, clsService.strPxyPass)
                    Proxy.Credentials = Credentials
                End If

                oHttpWebRequest.Proxy = Proxy
            End If

            ' Convert string to byte
            Dim data As Byte() = Encoding.UTF8.GetBytes(params)
            ' Set the content length in the request headers
            oHttpWebRequest.ContentLength = data.Length

            ' Write data
            Using newStream As Stream = oHttpWebRequest.GetRequestStream()
                ' ContentLength must match the bytes written, so the body is encoded once and used
                ' for both.
                newStream.Write(data, 0, data.Length)
            End Using

            Dim oHttpWebResponse As WebResponse
            Dim dataStream As Stream
            Dim sRes As String
            ' GetResponse throws for error status codes as well as network failures; both reach
            ' the Catch and return "-1".
            oHttpWebResponse = oHttpWebRequest.GetResponse()
            dataStream = oHttpWebResponse.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            sRes = reader.ReadToEnd()
            reader.Close()
            dataStream.Close()
            oHttpWebResponse.Close()
            Return sRes
        Catch ex As Exception
            lastError = ex.Message
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Encrypts text with Rijndael using a 256-bit key and a 256-bit block in CBC mode with zero
    ''' padding, and returns the result as base64. The key and IV strings each give 32 bytes, as the
    ''' 256-bit sizes need. Example: 40 bytes of text pad to 64 bytes, which give 88 base64
    ''' characters.
    ''' </summary>
    Public Shared Function Encrypt(prm_text_to_encrypt As String)
        Dim sEncryptionKey As String
        sEncryptionKey = "YOUR-32-CHARACTER-ENCRYPTION-KEY"

        Dim sInitVector As String
        sInitVector = "YOUR-32-CHARACTER-INIT-VECTOR-IV"

        Dim Enc As New RijndaelManaged()
        Dim txt As String = prm_text_to_encrypt


        ' Zero padding fills the last block with zero bytes and adds no length marker, so trailing
        ' zeros cannot be told from the text when it is decrypted.
        Enc.Padding = PaddingMode.Zeros
        Enc.Mode = CipherMode.CBC

        'you can edit your key size as per your requirement
        Enc.KeySize = 256

        ' minimal block size is 128 bits
        Enc.BlockSize = 256

        Dim key As Byte() = ASCIIEncoding.ASCII.GetBytes(sEncryptionKey)
        Dim vector As Byte() = ASCIIEncoding.ASCII.GetBytes(sInitVector)
        Dim encryptor As ICryptoTransform = Enc.CreateEncryptor(key, vector)
        Dim encryptedStream As New MemoryStream()
        Dim csEncrypt As New CryptoStream(encryptedStream, encryptor, CryptoStreamMode.Write)
        ' ASCII encoding turns each character outside the ASCII range into "?" before encryption.
        Dim plainBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(txt)
        csEncrypt.Write(plainBytes, 0, plainBytes.Length)
        ' FlushFinalBlock writes the padded last block; without it the final 32 bytes would be
        ' missing from the stream.
        csEncrypt.FlushFinalBlock()
        Dim encryptedBytes As Byte() = encryptedStream.ToArray()
        Return Convert.ToBase64String(encryptedBytes)
    End Function

    ''' <summary>
    ''' Maps message ids 0 to 14 to user-facing text; any other id gives "Error.". With no return
    ''' type declared, the result is an Object.
    ''' </summary>
    Public Shared Function getText(ByVal Id As Integer)
        Select Case Id
            Case 0
                Return "Incorrect username or password."
            Case 1
                Return "Unable to connect - please check your Internet connection or proxy settings."
            Case 2
                Return "Private Mode results are viewable in My Account"
            Case 3
                Return "You haven't started polling. If you wish to use PelreVo in this session please go back and click the 'Start Polling' button on the PelreVo menu."
            Case 4
                Return "Your settings have been saved."
            Case 5
                Return "You need an open presentation and a slide selected to insert a QR code."
            Case 6
                Return "Polling has already started."
            Case 7
                Return "Polling has already stopped."
            Case 8
                Return "Polling has now stopped."
            Case 9
                Return "You need a presentation open to insert a poll."
            Case 10
                Return "You need to be on an active slide to insert a poll."
            Case 11
                Return "No slide selected - please click on a slide and try again."
            Case 12
                Return "Only one poll per slide allowed. Please remove the current poll histogram from this slide and try again."
            Case 13
                Return "Polling has started. You can now start your presentation."
            Case 14
                Return "Server connection lost - please check settings."
            Case Else
                Return "Error."
        End Select
    End Function

#Region "VSTO Designer generated code"

    ''' <summary>
    ''' Task pane collection created in InitializeControls and disposed in OnShutdown.
    ''' </summary>
    Friend WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection

    ''' <summary>
    ''' Declared WithEvents so the Handles Application clauses above wire the slide show and shape
    ''' events.
    ''' </summary>
    Friend WithEvents Application As Microsoft.Office.Interop.PowerPoint.Application

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Factory, ByVal serviceProvider As Global.System.IServiceProvider)
        ' Passes the factory to the base class and keeps it in Globals, where InitializeControls
        ' later uses it.
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        Globals.Factory = factory
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        ' The host application is fetched before FinishInitialization raises Startup, so the event
        ' handlers are wired by then.
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.PowerPoint.Application)(GetType(Microsoft.Office.Interop.PowerPoint.Application), "Application")
        ' Exposes this instance through Globals for code that is not given a reference.
        Globals.ThisAddIn = Me
        Global.System.Windows.Forms.Application.EnableVisualStyles()
        Me.InitializeCachedData()
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Protected Overrides Sub FinishInitialization()
        ' Raises Startup, which runs ThisAddIn_Startup.
        Me.OnStartup()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Protected Overrides Sub InitializeDataBindings()
        ' BindToData runs between BeginInit and EndInit so the task panes are initialised
        ' together.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub InitializeCachedData()
        ' Cached data is filled only when a data host exists and its cache is ready.
        If (Not (Me.DataHost) Is Nothing) AndAlso Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub InitializeData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub BindToData()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Private Sub StartCaching(ByVal MemberName As String)
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Private Function IsCached(ByVal MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub BeginInitialization()
        Me.BeginInit()
        Me.CustomTaskPanes.BeginInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub EndInitialization()
        Me.CustomTaskPanes.EndInit()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub InitializeControls()
        ' Creates the task pane collection through the factory stored in the constructor.
        Me.CustomTaskPanes = Globals.Factory.CreateCustomTaskPaneCollection(Nothing, Nothing, "CustomTaskPanes", "CustomTaskPanes", Me)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Private Sub InitializeComponents()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>
    Protected Overrides Sub OnShutdown()
        ' Task panes are disposed before the base shutdown runs.
        Me.CustomTaskPanes.Dispose()
        MyBase.OnShutdown()
    End Sub

#End Region

End Class
