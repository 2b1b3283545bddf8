' Ribbon event handlers for a PowerPoint add-in that insert audience-polling content and control a
' polling session. The insert buttons first read the active presentation through a PowerPoint
' Application object, so having no presentation raises an exception; it is logged with
' ThisAddIn.RecordError and reported in a message box. Session state lives in shared ThisAddIn
' fields (strUser, strSubDomain, strQR, SessionOpen). StartPolling opens the login dialog,
' ShowPolling reveals Group2 with the voting address, and StopPolling clears the subdomain and
' hides the group again. GetQR builds its addresses from strSubDomain, so the QR button sends
' users without a usable session to the InserQR dialog instead.
Imports System.Drawing
Imports System.Security.Permissions
Imports System.Web
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Core
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class Ribbon

    Private Sub Ribbon_Load(ByVal sender As System.Object, ByVal e As RibbonUIEventArgs) Handles MyBase.Load
        ' The check is an exact string match, so only version "12.0" triggers the warning.
        If ThisAddIn.strPPTversion = "12.0" Then
            MsgBox("You appear to be using PelreVo with an older, unsupported version of PowerPoint. We recommend using PelreVo with Office 2010 or later to ensure correct poll functioning. Specifically, moving between polling slides may require multiple key presses. For more information, read our FAQ at [http://www.pelrevo.example/faq/]", MsgBoxStyle.Critical, "PelreVo Alert: Older PowerPoint Version Detected")
        End If
    End Sub

    Private Sub QRCode_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles QRCode.Click
        Dim application As PowerPoint.Application = New PowerPoint.Application
        Try
            ' If there is no active presentation, ActivePresentation throws, and the Catch below
            ' handles it instead of this Else branch.
            If application.ActivePresentation.Slides.Count > 0 Then

                ' A blank user, the "demo" user or an empty subdomain means GetQR would build an
                ' address with no subdomain. These cases get the dialog, which receives this
                ' ribbon so it can call back into it. Or does not short-circuit, but all three
                ' operands are plain string comparisons, so evaluating each one is harmless.
                If ThisAddIn.strUser = String.Empty Or ThisAddIn.strUser = "demo" Or ThisAddIn.strSubDomain = "" Then
                    Dim dlg As InserQR

                    dlg = New InserQR(Me, "QR Code")
                    dlg.ShowDialog()
                Else
                    GetQR()
                End If

            Else
                MsgBox("You need an open presentation and a slide selected to insert a QR code.", MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ' A failure is treated as a connection problem only when the exception message is
            ' exactly this text. Any other error is logged and reported as a missing slide.
            If ex.Message = "The specified file wasn't found." Then
                MsgBox("Unable to connect - please check your Internet connection or proxy settings.", MsgBoxStyle.Critical, "Pelrevo Error")
            Else

                ThisAddIn.RecordError(ex)
                MsgBox("You need an open presentation and a slide selected to insert a QR code.", MsgBoxStyle.Critical, "Pelrevo Error")

            End If

        End Try
    End Sub

    Private Sub Website_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Website.Click
        System.Diagnostics.Process.Start("https://www.pelrevo.example/faq/")
    End Sub

    Private Sub InsertAnswer_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles InsertAnswer.Click

        Dim application As New PowerPoint.Application
        Try


            ' A zero slide count shows the message below. A missing presentation or selection
            ' throws instead, and the Catch shows the "which slide" message.
            If application.ActivePresentation.Slides.Count > 0 Then
                Dim dlg As InsertPoll
                dlg = New InsertPoll()
                dlg.ShowDialog()
            Else
                MsgBox("You need a presentation open to insert a poll.", MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            MsgBox("We don’t know which slide you mean. Click anywhere in the current slide body or select a slide in the left hand list and try again.", MsgBoxStyle.Critical, "Pelrevo Error")

        End Try

    End Sub

    Public Sub ShowPolling()
        ' The group stays hidden for blank or demo users. The label shows the strSubDomain value
        ' that is current at the time of the call.
        If ThisAddIn.strUser <> "" And ThisAddIn.strUser <> "demo" Then
            lblVote.Label = "Audience Voting: https://" & ThisAddIn.strSubDomain & ".pelrevo.example"

            Group2.Visible = True
        End If
    End Sub

    Public Sub GetQR()
        Try
            'insert qr code.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim application As PowerPoint.Application = New PowerPoint.Application

            ' The inner address is placed in the qr query parameter, with %3F and %3D URL-encoding
            ' "?" and "=" so they belong to that parameter. The picture is embedded (not linked)
            ' and placed 185 points from the slide's right edge, 50 points down. On a
            ' 720-point-wide slide its left edge is at 535.
            application.ActiveWindow.Selection.SlideRange.Shapes.AddPicture2("https://qr.pelrevo.example/qr.php?qr=https://" & ThisAddIn.strSubDomain & ".pelrevo.example%3Fqr%3D" & ThisAddIn.strQR, MsoTriState.msoFalse, MsoTriState.msoTrue, application.ActivePresentation.PageSetup.SlideWidth - 185, 50)
            ' The textbox is 250 wide and starts 275 from the right edge, so its right edge is 25
            ' points inside the slide. On a 720-point slide it spans 445 to 695, and right
            ' alignment keeps the address flush with that edge above the picture.
            Dim PPaddress As PowerPoint.Shape = application.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, application.ActivePresentation.PageSetup.SlideWidth - 275, 30, 250, 20)
            PPaddress.Name = "PP_address"
            PPaddress.TextFrame.TextRange.Font.Name = "Segoe UI"
            PPaddress.TextFrame.TextRange.Font.Size = "12"
            PPaddress.TextFrame.TextRange.Text = "https://" & ThisAddIn.strSubDomain & ".pelrevo.example/"
            PPaddress.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignRight
            ' The wait cursor is reset on both the success and the error path.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ThisAddIn.getText(5), MsgBoxStyle.Critical, "Pelrevo Error")
        End Try

    End Sub

    Private Sub StartPolling_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles StartPolling.Click
        ' The SessionOpen flag is the only guard against opening the login dialog twice. The
        ' dialog receives this ribbon instance.
        If ThisAddIn.SessionOpen = True Then
            MsgBox("Polling has already started.", MsgBoxStyle.Exclamation, "PelreVo")
        Else
            ' enter your screen name
            Dim dlg As login
            dlg = New login(Me)
            dlg.ShowDialog()
        End If
    End Sub

    Private Sub StopPolling_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles StopPolling.Click
        If ThisAddIn.SessionOpen = True Then
            Dim request As String = "action=run_ajax&fn=stop_session&userid=" & ThisAddIn.strUser
            ' The second argument is the timeout passed to clsService.GetWebRequest. If the
            ' request fails, the session state below is left untouched and the service's Data text
            ' is shown instead.
            If ThisAddIn.clsService.GetWebRequest(request, 10000) = True Then
                MsgBox("Polling has now stopped.", MsgBoxStyle.Information, "PelreVo")
                ' polling session was open
                ThisAddIn.strSubDomain = String.Empty
                ThisAddIn.SessionOpen = False
                Group2.Visible = False
                ' This clears the stored user in the VB application settings store, so a
                ' previously saved user is not kept.
                SaveSetting("PelreVo", "Data", "User", String.Empty)
            Else
                MsgBox(ThisAddIn.clsService.Data, MsgBoxStyle.Information, "PelreVo")
            End If

        Else
            ' With no open session, the local state is still reset so that the ribbon and the
            ' fields agree.
            ThisAddIn.strSubDomain = String.Empty
            ' polling session was closed
            ThisAddIn.SessionOpen = False
            Group2.Visible = False
            MsgBox("Polling has already stopped.", MsgBoxStyle.Exclamation, "PelreVo")

        End If
    End Sub

    Private Sub btnSettings_Click_1(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSettings.Click
        Dim dlg As Config

        dlg = New Config()
        dlg.ShowDialog()
    End Sub


    Private Sub btnMyAccount_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnMyAccount.Click
        System.Diagnostics.Process.Start("https://www.pelrevo.example/my-account/my-results/")
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnReset.Click
        Dim application As PowerPoint.Application = New PowerPoint.Application
        Dim prog As New Progress
        prog.Show()

        Try

            ' With zero slides, the loop body never runs, so the division below never sees a zero
            ' total.
            Dim ilng_TotalSlides As Integer = application.ActiveWindow.Presentation.Slides.Count
            Dim ilng_CurrentSlide As Integer = 1
            For Each Slide As PowerPoint.Slide In application.ActiveWindow.Presentation.Slides
                ThisAddIn.ResetSlide(Slide, 1)
                ' The percentage is rounded by CInt. For 3 slides the values are 33, 67 and 100.
                prog.UpdateProgress(CInt(ilng_CurrentSlide / ilng_TotalSlides * 100))
                ilng_CurrentSlide += 1
            Next
            ' The progress window is closed on both the success and error paths, so it never stays
            ' on screen.
            prog.Close()
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            MsgBox("You need to be on an active presentation in order to reset polls.", MsgBoxStyle.Critical, "Pelrevo Error")
            prog.Close()
        End Try


    End Sub

    Private Sub WordCloud_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles WordCloud.Click
        Dim application As New PowerPoint.Application
        Try


            ' This follows the same pattern as InsertAnswer_Click, including the "poll" wording,
            ' with only the dialog type changed.
            If application.ActivePresentation.Slides.Count > 0 Then
                Dim dlg As InsertWordCloud
                dlg = New InsertWordCloud()
                dlg.ShowDialog()
            Else
                MsgBox("You need a presentation open to insert a poll.", MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            MsgBox("We don’t know which slide you mean. Click anywhere in the current slide body or select a slide in the left hand list and try again.", MsgBoxStyle.Critical, "Pelrevo Error")

        End Try
    End Sub

    Private Sub UpVote_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles UpVote.Click
        Dim application As New PowerPoint.Application
        Try


            ' This follows the same pattern as InsertAnswer_Click, with the InsertUpVote dialog.
            If application.ActivePresentation.Slides.Count > 0 Then
                Dim dlg As InsertUpVote
                dlg = New InsertUpVote()
                dlg.ShowDialog()
            Else
                MsgBox("You need a presentation open to insert a poll.", MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            MsgBox("We don’t know which slide you mean. Click anywhere in the current slide body or select a slide in the left hand list and try again.", MsgBoxStyle.Critical, "Pelrevo Error")

        End Try
    End Sub

    Private Sub CommentBox_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles CommentBox.Click
        Dim application As New PowerPoint.Application
        Try


            ' This follows the same pattern as InsertAnswer_Click, with the InsertLiveComment
            ' dialog.
            If application.ActivePresentation.Slides.Count > 0 Then
                Dim dlg As InsertLiveComment
                dlg = New InsertLiveComment()
                dlg.ShowDialog()
            Else
                MsgBox("You need a presentation open to insert a poll.", MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ThisAddIn.RecordError(ex)
            MsgBox("We don’t know which slide you mean. Click anywhere in the current slide body or select a slide in the left hand list and try again.", MsgBoxStyle.Critical, "Pelrevo Error")

        End Try
    End Sub
    Public Sub ShowNewVersion()
        ' btnStatus_Click compares against this exact label text to decide what to do, so the two
        ' strings must stay identical.
        btnStatus.Label = "ADDIN UPDATE AVAILABLE: Click for details"
    End Sub

    Private Sub btnStatus_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles btnStatus.Click
        ' http://msdn.microsoft.com/en-us/library/office/ff840534.aspx
        If btnStatus.Label = "ADDIN UPDATE AVAILABLE: Click for details" Then
            Dim dlg As NewVersion
            dlg = New NewVersion()
            dlg.ShowDialog()
        Else
            ' snake game
            Dim application As New PowerPoint.Application
            ' The file is opened only if it exists in the install directory. The arguments are
            ' ReadOnly false, Untitled false and WithWindow true, so it opens as an editable,
            ' named file in its own window.
            If System.IO.File.Exists(ThisAddIn.installdir & "\snake.pptm") = True Then application.Presentations.Open(ThisAddIn.installdir & "\snake.pptm", MsoTriState.msoFalse, MsoTriState.msoFalse, MsoTriState.msoTrue)

            End If
    End Sub
End Class
