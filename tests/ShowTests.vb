Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint
Imports Xunit
Imports PelreVo

''' <summary>The slide show against the poll service: counting, results, live comments, captures.</summary>
Public Class ShowTests

    ''' <summary>
    ''' Each test starts from a loaded add-in.
    ''' </summary>
    Public Sub New()
        Host.Load()
    End Sub

    ''' <summary>Signs in, lets insert put a poll on slide 2, begins the show, moves to slide 2 and
    ''' casts the answers through the audience route.</summary>
    Private Shared Function ShowPoll(ByVal insert As Action, ByVal ParamArray answers() As String) As SlideShowWindow
        ' The new presentation must have a second slide, since the poll is inserted there.
        Dim pres As Presentation = Host.NewPresentation()
        Host.App.ActiveWindow.View.GotoSlide(2)
        insert()
        Host.SignIn()
        ' The show starts on slide 1, and Next moves to the poll slide before any votes are cast.
        ' Each vote must be answered "OK".
        Dim wn As SlideShowWindow = pres.SlideShowSettings.Run()
        wn.View.Next()
        For Each answer In answers
            Assert.Equal("OK", Host.Vote("answer", answer))
        Next
        Return wn
    End Function

    Private Shared Function Text(ByVal wn As SlideShowWindow, ByVal name As String) As String
        ' The shape is looked up on the slide currently shown in the show window.
        Return Host.Named(wn.View.Slide, name).TextFrame.TextRange.Text
    End Function

    Private Shared Sub EndShow(ByVal wn As SlideShowWindow)
        ' The show is exited before signing out.
        wn.View.Exit()
        Host.SignOut()
    End Sub

    <Fact>
    Public Sub ShowWithoutASessionPromptsOnlyWherePollsExist()
        If ThisAddIn.SessionOpen Then Host.SignOut()
        Dim plain As Presentation = Host.NewPresentation()
        ' A presentation without polls starts its show without any prompt.
        Assert.Empty(Host.Answering(Sub() plain.SlideShowSettings.Run().View.Exit()))

        Dim pres As Presentation = Host.NewPresentation()
        ThisAddIn.InsertPoll("Bar Chart", False, False)
        Dim seen = Host.Answering(Sub() pres.SlideShowSettings.Run().View.Exit())
        Assert.Equal({"PelreVo: You haven't started polling. If you wish to use PelreVo in this session please go back and click the 'Start Polling' button on the PelreVo menu."}, seen)
    End Sub

    <Fact>
    Public Sub PieChartPollCountsWhileVotingAndShowsResultsOnTheTileClick()
        ' iChoices is set before InsertPoll so the poll gets three answers. "A" and "a" are
        ' counted as the same answer.
        ThisAddIn.iChoices = 3
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("Pie Chart", False, False), "A", "a", "C")
        Dim sl As Slide = wn.View.Slide
        Dim chart As Shape = Host.Named(sl, "pp_chart")
        Dim holder As Shape = Host.Named(sl, "pp_holder")
        ' While voting is open, the chart is hidden and the holder takes its exact position and
        ' size.
        Assert.Equal(MsoTriState.msoFalse, chart.Visible)
        Assert.Equal(MsoTriState.msoTrue, holder.Visible)
        Assert.Equal({chart.Left, chart.Top, chart.Width, chart.Height}, {holder.Left, holder.Top, holder.Width, holder.Height})
        Assert.Equal("vote at ann.pollhost.example", Text(wn, "pp_status"))

        ' The add-in's timer asks for the count every two seconds.
        Dim until As Date = Now.AddSeconds(15)
        ' The counter is checked every 200 ms until it reads 3 or 15 seconds pass.
        Do While Text(wn, "counter") <> "3" And Now < until
            Threading.Thread.Sleep(200)
        Loop
        Assert.Equal("3", Text(wn, "counter"))
        ' Lets the tick that set the counter finish writing the status box.
        Threading.Thread.Sleep(300)

        ' Next on the poll slide shows the results in place, so the later checks still read slide
        ' 2.
        wn.View.Next()
        chart.Chart.ChartData.Activate()
        Dim ws As Worksheet = chart.Chart.ChartData.Workbook.Sheets(1)
        ' Rows 2 to 4 of column 2 hold the counts: A gets 2, B gets 0, C gets 1.
        Assert.Equal({2, 0, 1}, {ws.CellValue(2, 2), ws.CellValue(3, 2), ws.CellValue(4, 2)})
        ' The category with no votes, B, is filtered out of the chart.
        Assert.Equal({False, True, False}, Enumerable.Range(1, 3).Select(Function(i) chart.Chart.ChartGroups(1).FullCategoryCollection(i).IsFiltered))
        Assert.Equal(MsoTriState.msoTrue, chart.Visible)
        Assert.Equal(MsoTriState.msoFalse, holder.Visible)
        Assert.Equal("", Text(wn, "pp_status"))

        ' Past the last slide the show ends, and with it the service's session.
        wn.View.Next()
        wn.View.Next()
        Assert.Equal(0, Host.App.SlideShowWindows.Count)
        Assert.Equal("refused", Host.Vote("answer", "B"))
        Host.SignOut()
    End Sub

    <Fact>
    Public Sub ClassicPollResultsSizeTheBars()
        ThisAddIn.iChoices = 3
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("Classic PelreVo", False, False), "A", "B", "B")
        ' CheckResponses is called directly, so the count is taken without waiting for the timer.
        Host.AddIn.CheckResponses()
        wn.View.Next()

        Dim sl As Slide = wn.View.Slide
        ' B with 2 of 3 votes gets a 134-point bar, A with 1 vote gets 66, and C with none gets 0.
        Assert.Equal({66.0F, 134.0F, 0.0F}, {"A", "B", "C"}.Select(Function(l) Host.Named(sl, "answer" & l).Height))
        ' 2 of 3 rounds to 67%, and the count appears on a second line.
        Assert.Equal("67%" & vbCrLf & "(2)", Text(wn, "answerB"))
        Assert.Equal("", Text(wn, "answerC"))
        Assert.Equal("3", Text(wn, "counter"))
        ' No results at all leave the bars as they are.
        Assert.Equal(-1.0, legacy.ShowResults(sl, ""))
        EndShow(wn)
    End Sub

    <Fact>
    Public Sub UpVoteResultsAreAGroupedListInTheHolder()
        ' "More coffee" and "more coffee" are grouped together under the first spelling.
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("Up Vote", False, False), "More coffee", "Wifi", "more coffee")
        wn.View.Next()

        Dim sl As Slide = wn.View.Slide
        Dim holder As Shape = Host.Named(sl, "pp_holder")
        Dim list As Shape = Host.Named(sl, "pp_upvote")
        Dim texts = list.GroupItems.Cast(Of Shape).Select(Function(s) s.Name & "=" & s.TextFrame.TextRange.Text)
        ' Index 0 holds the larger group with 2 votes (67%), and Wifi has 1 vote (33%). The group
        ' lists Wifi's shapes first.
        Assert.Equal({"pp_up_label_1=Wifi", "pp_up_value_1=1 (33%)", "pp_up_label_0=More coffee", "pp_up_value_0=2 (67%)"}, texts)
        ' The list sits 40 points below the holder's top, with the same left edge and width.
        Assert.Equal({holder.Left, holder.Top + 40, holder.Width}, {list.Left, list.Top, list.Width})
        Assert.Equal(MsoTriState.msoFalse, holder.Visible)
        Assert.Equal("3", Text(wn, "counter"))
        EndShow(wn)
    End Sub

    <Fact>
    Public Sub WordCloudIsDrawnInsideTheHolderSizedByCount()
        ' The two answers give "hello" twice and "world" once, both in lower case, so "hello" gets
        ' the larger font.
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("WordCloud", False, False), "Hello world", "hello")
        Dim holder As Shape = Host.Named(wn.View.Slide, "pp_holder")
        wn.View.Next()

        Dim words = wn.View.Slide.Shapes.Cast(Of Shape).Where(Function(s) s.Name = "pp_cloud").ToList()
        Assert.Equal({"hello", "world"}, words.Select(Function(s) s.TextFrame.TextRange.Text))
        Assert.True(words(0).TextFrame.TextRange.Font.Size > words(1).TextFrame.TextRange.Font.Size)
        ' Every word must lie entirely within the holder's bounds.
        Assert.All(words, Sub(s) Assert.True(s.Left >= holder.Left And s.Left + s.Width <= holder.Left + holder.Width And s.Top >= holder.Top And s.Top + s.Height <= holder.Top + holder.Height))
        Assert.Equal(MsoTriState.msoFalse, holder.Visible)
        Assert.Equal("3", Text(wn, "counter"))
        EndShow(wn)
    End Sub

    <Fact>
    Public Sub LiveCommentShowsTheLatestCommentAfterTheTransitionWarning()
        Dim pres As Presentation = Host.NewPresentation()
        Host.App.ActiveWindow.View.GotoSlide(2)
        ' The live comment goes on slide 2. Slide 3 gets a non-zero entry effect, and that
        ' transition triggers the warning when the show starts.
        ThisAddIn.InsertLiveComment()
        pres.Slides(3).SlideShowTransition.EntryEffect = 1
        Host.SignIn()
        Dim wn As SlideShowWindow = Nothing
        ' wn is assigned inside the action because Answering runs it while handling the warning.
        Dim seen = Host.Answering(Sub() wn = pres.SlideShowSettings.Run())
        Assert.Equal({"PelreVo: WARNING! Your presentation uses slide transitions which may prevent PelreVo from working correctly. We recommend you remove them from any poll slides."}, seen)
        wn.View.Next()

        ' Before any comment arrives, the box shows its placeholder.
        Host.AddIn.CheckResponses()
        Assert.Equal("[Live Comment]", Text(wn, "pp_livecomment"))
        Assert.Equal("OK", Host.Vote("comment", "Great talk!"))
        Host.AddIn.CheckResponses()
        Assert.Equal("Great talk!", Text(wn, "pp_livecomment"))
        EndShow(wn)
    End Sub

    <Fact>
    Public Sub LostServiceIsShownOnTheStatusBoxAfterFiveFailedCountsAndAtTheResults()
        ThisAddIn.iChoices = 2
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("Bar Chart", False, False))
        ' With the timer off, only the explicit CheckResponses calls run. The short sleep lets a
        ' tick already in progress finish.
        CType(Host.Field("_timer"), System.Timers.Timer).Enabled = False
        Threading.Thread.Sleep(300) ' a tick already running ends first
        ' With the server stopped, four failed counts leave the status unchanged and the fifth
        ' shows the message.
        Host.Server.Stop()
        Try
            For i As Integer = 1 To 4
                Host.AddIn.CheckResponses()
            Next
            Assert.Equal("vote at ann.pollhost.example", Text(wn, "pp_status"))
            Host.AddIn.CheckResponses()
            Assert.Equal("Unable to connect - please check your Internet connection or proxy settings.", Text(wn, "pp_status"))
            wn.View.Next()
            ' Showing the results while the connection is lost gives a separate message.
            Assert.Equal("Connection Lost - please check your settings", Text(wn, "pp_status"))
        Finally
            Host.StartServer()
        End Try
        wn.View.Exit()
        ' The session is marked closed directly instead of calling SignOut.
        ThisAddIn.SessionOpen = False
    End Sub

    <Fact>
    Public Sub ACountUnderwayEndsBeforeTheResultsAreDrawn()
        ThisAddIn.iChoices = 2
        Dim wn = ShowPoll(Sub() ThisAddIn.InsertPoll("Bar Chart", False, False), "A")
        CType(Host.Field("_timer"), System.Timers.Timer).Enabled = False
        Threading.Thread.Sleep(300) ' a tick already running ends first
        ' The service answers a count only half a second after the tile was clicked.
        Dim counting As New Threading.ManualResetEventSlim, clicked As New Threading.ManualResetEventSlim
        ' The log callback runs when the server handles a request. For a count request, it signals
        ' counting and holds the reply until clicked is set or five seconds pass.
        Host.Server.Log = Sub(line)
                              If line.Contains("fn=count_responses") Then
                                  counting.Set()
                                  clicked.Wait(5000)
                              End If
                          End Sub
        Try
            ' The count runs on a background task. Its reply is released 500 ms after the results
            ' click, and tick.Wait makes sure the count has finished. The empty status then shows
            ' that the count's write did not overwrite the results.
            Dim tick = Threading.Tasks.Task.Run(AddressOf Host.AddIn.CheckResponses)
            Assert.True(counting.Wait(5000))
            Threading.Tasks.Task.Delay(500).ContinueWith(Sub(t) clicked.Set())
            wn.View.Next()
            tick.Wait()
        Finally
            Host.Server.Log = Nothing
        End Try
        Assert.Equal("", Text(wn, "pp_status"))
        EndShow(wn)
    End Sub

    <Fact>
    Public Sub CaptureUploadsAnImageOfTheGivenWindow()
        Host.SignIn()
        ' Capture is switched on here and is expected to be off again once the upload has
        ' happened.
        ThisAddIn.Capture = True
        Using window As New System.Windows.Forms.Form With {.Text = "capture", .Width = 200, .Height = 120}
            window.Show()
            System.Windows.Forms.Application.DoEvents()
            ' The private getScreenshot method is invoked through reflection with the window's
            ' handle converted to Int32.
            GetType(ThisAddIn).GetMethod("getScreenshot", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Host.AddIn, {window.Handle.ToInt32()})
        End Using

        ' The upload lands under the capture folder, then the user id, with the slide timestamp as
        ' the file name.
        Dim file As String = IO.Path.Combine(Host.Captures, "capture", "u1", Host.Field("slide_timestamp") & ".png")
        Assert.True(IO.File.Exists(file), file)
        ' The first four bytes must be the start of the PNG file signature.
        Assert.Equal({&H89, &H50, &H4E, &H47}, IO.File.ReadAllBytes(file).Take(4).Select(Function(b) CInt(b)))
        Assert.False(ThisAddIn.Capture)
        Host.SignOut()
    End Sub
End Class
