Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint
Imports Xunit
Imports PelreVo

''' <summary>Putting polls on slides: the ribbon's Insert buttons, their dialogs, ThisAddIn.InsertPoll.</summary>
Public Class InsertTests

    ''' <summary>
    ''' Host.Load has an empty body, but calling it forces Host's shared constructor to run first.
    ''' That constructor starts the poll service, opens a presentation and loads the add-in and
    ''' ribbon once for the whole test process, so every test here shares that state.
    ''' </summary>
    Public Sub New()
        Host.Load()
    End Sub

    ''' <summary>The chart's data sheet, its workbook opened as a presenter's edit opens it.</summary>
    Private Shared Function Sheet(ByVal chart As Shape) As Worksheet
        ' Activate opens the chart's embedded workbook before Workbook is read, the way a
        ' presenter's edit does; the data is then read from the first sheet.
        chart.Chart.ChartData.Activate()
        Return chart.Chart.ChartData.Workbook.Sheets(1)
    End Function

    Private Shared Function Selected() As Slide
        ' The slide is looked up from the window's current selection, so it follows any GotoSlide
        ' a test makes and always refers to the active presentation.
        Return Host.App.ActivePresentation.Slides(Host.App.ActiveWindow.Selection.SlideRange.SlideIndex)
    End Function

    <Fact>
    Public Sub InsertPollDialogPutsABarChartPollOnTheSelectedSlide()
        Host.NewPresentation()
        Host.App.ActiveWindow.View.GotoSlide(2)
        ' Answering runs the click while a timer hands the InsertPoll dialog to this answer, which
        ' sets the type and count and then clicks Button1; the dialog must be answered this way
        ' because the click blocks until the modal window closes.
        Host.Answering(Sub() Host.Ribbon.InsertAnswer.PerformClick(), Host.Dialog(Of InsertPoll)(
            Sub(d)
                d.cboPollType.Text = "Bar Chart"
                d.numChoices.Value = 4
            End Sub, "Button1"))

        Dim sl As Slide = Selected()
        Assert.Equal(2, sl.SlideIndex)
        Dim ws As Worksheet = Sheet(Host.Named(sl, "pp_chart"))
        Assert.Equal("Question", ws.CellValue(1, 1))
        Assert.Equal("Answer", ws.CellValue(1, 2))
        Assert.Equal({"A", "B", "C", "D"}, Enumerable.Range(2, 4).Select(Function(r) CStr(ws.CellValue(r, 1))))
        ' With 4 choices the answers fill rows 2 to 5 (A to D), so row 5 holds the last choice,
        ' and it starts at 1. Column C of the header row stays empty, so the sheet has a single
        ' data column.
        Assert.Equal(1, ws.CellValue(5, 2))
        Assert.Null(ws.CellValue(1, 3))
        Assert.Equal(MsoTriState.msoFalse, Host.Named(sl, "pp_holder").Visible)
        Dim counter As Shape = Host.Named(sl, "counter")
        Assert.Equal("0", counter.TextFrame.TextRange.Text)
        ' The counter's AlternativeText records the poll as kind#flag#flag. The two flags follow
        ' InsertPoll's second and third arguments, as the Pie Chart test shows, and the last one
        ' follows the capture box, as the word cloud test shows.
        Assert.Equal("Bar Chart#False#False", counter.AlternativeText)
        ' The "pelrevo" shape keeps the choice count in its AlternativeText, and it is the only
        ' shape in the slide's main animation sequence.
        Assert.Equal("4", Host.Named(sl, "pelrevo").AlternativeText)
        Assert.Same(Host.Named(sl, "pelrevo"), sl.TimeLine.MainSequence.Single().Shape)
        Assert.NotNull(Host.Named(sl, "pp_status"))
    End Sub

    <Fact>
    Public Sub PieChartKeepsOneRowPerChoiceAndNoQuestionLabel()
        Host.NewPresentation()
        ' iChoices is shared state read by InsertPoll, and it keeps its value between tests, so
        ' each test that inserts a chart or classic poll sets it first.
        ThisAddIn.iChoices = 2
        Assert.True(ThisAddIn.InsertPoll("Pie Chart", True, False))

        Dim sl As Slide = Selected()
        Dim ws As Worksheet = Sheet(Host.Named(sl, "pp_chart"))
        ' UsedCells lists only non-empty cells, so this shows that a pie chart has no "Question"
        ' label in A1, unlike the bar chart: just the header B1 and one row per choice, each
        ' starting at 1.
        Assert.Equal({"B1=Answer", "A2=A", "B2=1", "A3=B", "B3=1"}, ws.UsedCells().Select(Function(c) c.Key & "=" & CStr(c.Value)))
        Assert.Equal(MsoTriState.msoFalse, Host.Named(sl, "pp_holder").Visible)
        Assert.Equal("Pie Chart#True#False", Host.Named(sl, "counter").AlternativeText)
        Assert.Equal("2", Host.Named(sl, "pelrevo").AlternativeText)
    End Sub

    <Fact>
    Public Sub ClassicPollDrawsABarAndALetterPerChoice()
        Host.NewPresentation()
        ThisAddIn.iChoices = 3
        ThisAddIn.InsertPoll("Classic PelreVo", False, False)

        Dim sl As Slide = Selected()
        For Each letter In {"A", "B", "C"}
            ' Every classic bar starts at height 3. With 3 choices the letters stop at C, so
            ' answerD must not exist.
            Assert.Equal(3, Host.Named(sl, "answer" & letter).Height)
            Assert.Equal(letter, Host.Named(sl, "letter" & letter).TextFrame.TextRange.Text)
        Next
        Assert.Null(Host.Named(sl, "answerD"))
        Assert.Null(Host.Named(sl, "pp_chart"))
        Assert.NotNull(Host.Named(sl, "counter"))
    End Sub

    <Fact>
    Public Sub ASecondPollOnASlideIsRefused()
        Host.NewPresentation()
        ThisAddIn.InsertPoll("Doughnut", False, False)
        Dim count As Integer = Selected().Shapes.Count

        ' Answering is given no answers, so the refusal message box is closed. Single checks that
        ' exactly one window opened, and the unchanged shape count shows that the refused insert
        ' added nothing.
        Dim seen = Host.Answering(Sub() Assert.False(ThisAddIn.InsertPoll("Bar Chart", False, False)))

        Assert.Contains("Only one poll per slide allowed.", seen.Single())
        Assert.Equal(count, Selected().Shapes.Count)
    End Sub

    <Fact>
    Public Sub WordCloudButtonInsertsAVisibleHolderAndCounter()
        Host.NewPresentation()
        Host.Answering(Sub() Host.Ribbon.WordCloud.PerformClick(), Host.Dialog(Of InsertWordCloud)(Sub(d) d.chkCapture.Checked = True, "Button1"))

        Dim holder As Shape = Host.Named(Selected(), "pp_holder")
        Assert.Equal(MsoTriState.msoTrue, holder.Visible)
        ' Unlike chart polls, a word cloud keeps its holder visible, at 600 by 400.
        Assert.Equal({600.0F, 400.0F}, {holder.Width, holder.Height})
        Assert.Equal("WordCloud#False#True", Host.Named(Selected(), "counter").AlternativeText)
        Assert.Null(Host.Named(Selected(), "pp_chart"))
    End Sub

    <Fact>
    Public Sub UpVoteButtonInsertsAnUpVotePoll()
        Host.NewPresentation()
        Host.Answering(Sub() Host.Ribbon.UpVote.PerformClick(), Host.Dialog(Of InsertUpVote)(Nothing, "Button1"))

        Assert.Equal("Up Vote#False#False", Host.Named(Selected(), "counter").AlternativeText)
        Assert.Equal(MsoTriState.msoTrue, Host.Named(Selected(), "pp_holder").Visible)
    End Sub

    <Fact>
    Public Sub LiveCommentButtonInsertsOneBoxPerSlide()
        Host.NewPresentation()
        Host.Answering(Sub() Host.Ribbon.CommentBox.PerformClick(), Host.Dialog(Of InsertLiveComment)(Nothing, "Button1"))
        Dim box As Shape = Host.Named(Selected(), "pp_livecomment")
        Assert.Equal("[Live Comment]", box.TextFrame.TextRange.Text)
        Assert.Equal({25.0F, 220.0F, 910.0F}, {box.Left, box.Top, box.Width})

        ' A second box on the same slide is refused with one message, while slide 2 still accepts
        ' one, so the limit is one box per slide.
        Dim seen = Host.Answering(Sub() Assert.False(ThisAddIn.InsertLiveComment()))
        Assert.Contains("You already have a live comment box on this slide.", seen.Single())
        Host.App.ActiveWindow.View.GotoSlide(2)
        Assert.True(ThisAddIn.InsertLiveComment())
    End Sub

    <Fact>
    Public Sub InsertNeedsASlide()
        ' With 0 slides, NewPresentation selects nothing, so the button only shows the error box
        ' and no dialog.
        Host.NewPresentation(0)
        Dim seen = Host.Answering(Sub() Host.Ribbon.InsertAnswer.PerformClick())
        Assert.Equal({"Pelrevo Error: You need a presentation open to insert a poll."}, seen)
    End Sub

    <Fact>
    Public Sub ResetPollsPutsEverySlideBackAndClosesTheProgressWindow()
        Dim pres As Presentation = Host.NewPresentation(2)
        ThisAddIn.iChoices = 3
        ThisAddIn.InsertPoll("Pie Chart", False, False)
        Host.App.ActiveWindow.View.GotoSlide(2)
        ThisAddIn.InsertPoll("Classic PelreVo", False, False)
        ThisAddIn.InsertLiveComment()
        ' Results as a show leaves them.
        Dim chart As Shape = Host.Named(pres.Slides(1), "pp_chart")
        ' The workbook is quit after the edit, as a show leaves it, so reset must reopen the chart
        ' data itself.
        Sheet(chart).Range("B2").Value = 5
        chart.Chart.ChartData.Workbook.Application.Quit()
        chart.Chart.ChartGroups(1).FullCategoryCollection(2).IsFiltered = True
        Host.Named(pres.Slides(1), "counter").TextFrame.TextRange.Text = "7"
        legacy.ShowResults(pres.Slides(2), "A:1#B:3#C:0#4")
        Dim box As Shape = Host.Named(pres.Slides(2), "pp_livecomment")
        ' The box keeps its original colour as an RGB number in AlternativeText; the reset is
        ' expected to restore the font to that value after the font is set to 0 here.
        box.AlternativeText = CStr(RGB(100, 100, 100))
        box.TextFrame.TextRange.Text = "Hello"
        box.TextFrame.TextRange.Font.Color.RGB = 0
        ' These text boxes stand for a word cloud's and an up vote's output, which the reset is
        ' expected to delete.
        pres.Slides(2).Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, 10, 10).Name = "pp_cloud"
        pres.Slides(2).Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, 10, 10).Name = "pp_upvote"

        ' Empty shows that the reset opens no modal window for Answering to catch.
        Assert.Empty(Host.Answering(Sub() Host.Ribbon.btnReset.PerformClick()))

        Assert.Equal("0", Host.Named(pres.Slides(1), "counter").TextFrame.TextRange.Text)
        ' Every chart row goes back to its letter and a count of 1, undoing the 5 written into B2,
        ' and the hidden category is shown again.
        Assert.Equal({"A", "1", "B", "1", "C", "1"}, Enumerable.Range(2, 3).SelectMany(Function(r) {CStr(Sheet(chart).CellValue(r, 1)), CStr(Sheet(chart).CellValue(r, 2))}))
        Assert.False(chart.Chart.ChartGroups(1).FullCategoryCollection(2).IsFiltered)
        Assert.Equal({3.0F, 3.0F}, {Host.Named(pres.Slides(2), "answerA").Height, Host.Named(pres.Slides(2), "answerB").Height})
        Assert.Equal("", Host.Named(pres.Slides(2), "answerB").TextFrame.TextRange.Text)
        Assert.Equal("[Live Comment]", box.TextFrame.TextRange.Text)
        Assert.Equal(RGB(100, 100, 100), box.TextFrame.TextRange.Font.Color.RGB)
        Assert.Null(Host.Named(pres.Slides(2), "pp_cloud"))
        Assert.Null(Host.Named(pres.Slides(2), "pp_upvote"))
        Assert.Empty(System.Windows.Forms.Application.OpenForms.OfType(Of Progress))
    End Sub

    <Fact>
    Public Sub HolderResizedByHandKeepsItsMinimumSize()
        Host.NewPresentation()
        ThisAddIn.InsertPoll("WordCloud", False, False)
        Dim holder As Shape = Host.Named(Selected(), "pp_holder")
        Dim counter As Shape = Host.Named(Selected(), "counter")

        ' Resizing the word cloud's holder below its minimum width gives back 200 while keeping
        ' the height of 300; the counter has no such minimum.
        holder.UserResize(50, 300)
        counter.UserResize(20, 20)

        Assert.Equal({200.0F, 300.0F}, {holder.Width, holder.Height})
        Assert.Equal({20.0F, 20.0F}, {counter.Width, counter.Height})
    End Sub

    <Fact>
    Public Sub RecordErrorKeepsTheLastErrorInTheRegistry()
        Try
            Throw New InvalidOperationException("boom")
        Catch ex As Exception
            ' RecordError stores the text under ppLastError as the message, then " - ", then text
            ' that includes the name of the method where the exception was thrown.
            ThisAddIn.RecordError(ex)
        End Try
        Assert.StartsWith("boom - ", CStr(Host.Registry("ppLastError")))
        Assert.Contains("RecordErrorKeepsTheLastErrorInTheRegistry", CStr(Host.Registry("ppLastError")))
    End Sub
End Class
