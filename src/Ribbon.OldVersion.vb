Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Threading.Thread
Imports System.Web



Public Class Ribbon
    Private Sub Ribbon_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load
        ' Only the exact version string "12.0" triggers this warning. Any other version loads
        ' without a message.
        If ThisAddIn.strPPTversion = "12.0" Then MsgBox("You appear to be using PelreVo with an older, unsupported version of PowerPoint. We recommend using PelreVo with Office 2010 or later to ensure correct poll functioning. Specifically, moving between polling slides may require multiple key presses. For more information, read our FAQ at [http://www.pelrevo.com/faq/]", MsgBoxStyle.Critical, "PelreVo Alert: Older PowerPoint Version Detected")
    End Sub

    Private Sub QRCode_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles QRCode.Click
        Dim myPowerPoint As New PowerPoint.Application
        Try
            ' this next statement will also trigger an exception if no presentation is open
            If myPowerPoint.ActivePresentation.Slides.Count > 0 Then
                ' check if the user is logged in
                If ThisAddIn.strUser = String.Empty Or ThisAddIn.strUser = "demo" Or ThisAddIn.strSubDomain = "" Then
                    Dim login As New Login(Me, "QR Code")
                    login.ShowDialog()
                Else
                    GetQR()
                End If
            Else
                MsgBox(ThisAddIn.getText(5), MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            ' The error is matched by its exact message text. Every other exception gets the same
            ' message as an empty presentation.
            If ex.Message = "The specified file wasn't found." Then
                ' no presentation open
                MsgBox(ThisAddIn.getText(1), MsgBoxStyle.Critical, "Pelrevo Error")
            Else
                MsgBox(ThisAddIn.getText(5), MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        End Try
    End Sub
    Private Sub Website_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Website.Click
        Process.Start("https://www.pelrevo.com/faq/")
    End Sub

    Private Sub InsertAnswer_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles InsertAnswer.Click
        Dim myPowerPoint As New PowerPoint.Application
        Try
            ' this next statement will also trigger an exception if no presentation is open
            If myPowerPoint.ActivePresentation.Slides.Count > 0 Then
                Dim InsertForm As New InsertPoll
                InsertForm.ShowDialog()
            Else
                MsgBox(ThisAddIn.getText(9), MsgBoxStyle.Critical, "Pelrevo Error")
            End If
        Catch ex As Exception
            MsgBox(ThisAddIn.getText(10), MsgBoxStyle.Critical, "Pelrevo Error")
        End Try
    End Sub
    Public Sub ShowPolling()
        ' Empty and demo users never see the voting address group.
        If ThisAddIn.strUser <> "" And ThisAddIn.strUser <> "demo" Then
            ' logged in and an account polling
            lblVoteURL.Label = "https://" & ThisAddIn.strSubDomain & ".pelrevo.com"
            Group2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Requires an active window with a slide selected. Nothing here catches errors, so they go to
    ''' the caller.
    ''' </summary>
    Public Sub GetQR()
        Cursor.Current = Cursors.WaitCursor

        Dim myPowerPoint As New PowerPoint.Application
        ' The picture goes 185 points in from the slide's right edge and 50 down, and the -1 sizes
        ' keep the image's own size. On a 720-point-wide slide its left edge is 535. The ":", "?"
        ' and "=" of the voting address are written escaped so they stay inside the chl parameter
        ' instead of splitting the outer query.
        myPowerPoint.ActiveWindow.Selection.SlideRange.Shapes.AddPicture("http://chart.apis.google.com/chart?cht=qr&chs=200x200&chl=https%3A//" & ThisAddIn.strSubDomain & ".pelrevo.com%3Fqr%3D" & ThisAddIn.strQR & "&chld=H|0", Microsoft.Office.Core.MsoTriState.msoTrue, Microsoft.Office.Core.MsoTriState.msoTrue, myPowerPoint.ActivePresentation.PageSetup.SlideWidth - 185, 50, -1, -1)

        ' A 250-wide box that starts 275 points in from the right ends 25 points before the edge.
        ' On a 720 slide it spans 445 to 695, at y 30, just above the QR image at y 50. Right
        ' alignment keeps the address text flush with that margin.
        Dim PPaddress As PowerPoint.Shape = myPowerPoint.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, myPowerPoint.ActivePresentation.PageSetup.SlideWidth - 275, 30, 250, 20)
        PPaddress.Name = "PP_address"
        PPaddress.TextFrame.TextRange.Font.Name = "Segoe UI"
        PPaddress.TextFrame.TextRange.Font.Size = "12"
        PPaddress.TextFrame.TextRange.Text = "https://" & ThisAddIn.strSubDomain & ".pelrevo.com/"
        PPaddress.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignRight
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub StartPolling_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles StartPolling.Click
        ' Only one session at a time is allowed. The Settings dialog is not shown while one is
        ' open.
        If ThisAddIn.SessionOpen Then
            MsgBox(ThisAddIn.getText(6), MsgBoxStyle.Exclamation, "PelreVo")
            Return
        End If
        Dim frmSettings As New Settings(Me)
        frmSettings.ShowDialog()

    End Sub


    Private Sub StopPolling_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles StopPolling.Click
        ' With no session flagged, the state is reset locally and the server is never called.
        If ThisAddIn.SessionOpen Then
            ' stop an actual session
            Dim strData As String = "user=" & ThisAddIn.strUser
            Dim strResponse As String = ThisAddIn.GetWebRequest("http://addin.pelrevo.com/wp-content/themes/pelrevo/alternativeCall.php?action=run_ajax&fn=stop_session", strData)
            ' Only an empty response counts as success and clears the session state. The coded
            ' replies and any other text leave SessionOpen set and the voting group visible.
            Select Case strResponse
                Case "-997"
                    MsgBox(ThisAddIn.getText(8), MsgBoxStyle.Information, "PelreVo")
                Case "-998"
                    MsgBox(ThisAddIn.getText(0), MsgBoxStyle.Critical, "PelreVo")
                Case "-1"
                    MsgBox(ThisAddIn.getText(1), MsgBoxStyle.Critical, "PelreVo")
                Case ""
                    MsgBox(ThisAddIn.getText(8), MsgBoxStyle.Information, "PelreVo")
                    ThisAddIn.strSubDomain = String.Empty
                    ThisAddIn.SessionOpen = False
                    Group2.Visible = False
                Case Else
                    MsgBox("Unknown response: " & strResponse, MsgBoxStyle.Critical, "PelreVo")
            End Select
        Else
            ' fix up user state, no session was running
            ThisAddIn.strSubDomain = String.Empty
            ThisAddIn.SessionOpen = False
            Group2.Visible = False
            MsgBox(ThisAddIn.getText(7), MsgBoxStyle.Exclamation, "PelreVo")
        End If
    End Sub

    Private Sub btnSettings_Click_1(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSettings.Click
        Dim config As New Config
        config.ShowDialog()
    End Sub

    Private Sub btnMyAccount_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnMyAccount.Click
        Process.Start("https://www.pelrevo.com/my-account/my-results/")
    End Sub

    Private Sub btnSnake_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        If (ThisAddIn.strUser = String.Empty Or ThisAddIn.strUser = "demo") Then
            ' show login screen
            Dim login As New Login(Me, "Snake")
            login.Show()
        Else
            ' insert a snake game
            InsertSnake()
        End If
    End Sub

    Public Sub InsertSnake()
        Cursor.Current = Cursors.WaitCursor
        ' this subroutine inserts an 'end of poll playground' for the snake game.
        Dim myPowerPoint As New PowerPoint.Application
        ' Any failure skips the remaining steps with a message. Shapes already added stay on the
        ' slide, and the cursor is still restored below.
        Try
            ' The area is inset 25 points on each side, with top 75 and 25 points spare at the
            ' bottom. A 720 x 540 slide gives 670 x 440, ending at y 515. Assigning to Integer
            ' rounds the slide's Single sizes.
            Dim ScreenWidth As Integer = myPowerPoint.ActiveWindow.Presentation.PageSetup.SlideWidth - 50
            Dim ScreenHeight As Integer = myPowerPoint.ActiveWindow.Presentation.PageSetup.SlideHeight - 100

            ' draw box for snake
            Dim logo As PowerPoint.Shape = myPowerPoint.ActiveWindow.Selection.SlideRange.Shapes.AddPicture("https://www.pelrevo.com/wp-content/themes/pelrevo/img/logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, 25, 10, 210, 45)
            logo.Name = "snake_logo"

            Dim snakeArea As PowerPoint.Shape = myPowerPoint.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 25, 75, ScreenWidth, ScreenHeight)
            snakeArea.Name = "snake_playground"
            snakeArea.Fill.Solid()
            snakeArea.Fill.ForeColor.RGB = RGB(225, 225, 225)
            snakeArea.Line.ForeColor.RGB = RGB(0, 0, 0)
            snakeArea.Line.Weight = 2

            snakeArea.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeNone
            snakeArea.TextFrame.HorizontalAnchor = Microsoft.Office.Core.MsoHorizontalAnchor.msoAnchorCenter
            snakeArea.TextFrame.VerticalAnchor = Microsoft.Office.Core.MsoVerticalAnchor.msoAnchorMiddle
            snakeArea.TextFrame.TextRange.Font.Name = "Segoe UI"
            snakeArea.TextFrame.TextRange.Font.Size = "12"
            snakeArea.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
            snakeArea.TextFrame.TextRange.Text = "To start Snake, please press 'Start Polling' and login before running your presentation."

            Dim PPsnake As PowerPoint.Shape = myPowerPoint.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 17, 53, 250, 22)
            PPsnake.Name = "snake_text"
            PPsnake.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeNone
            PPsnake.TextFrame.HorizontalAnchor = Microsoft.Office.Core.MsoHorizontalAnchor.msoAnchorNone
            PPsnake.TextFrame.VerticalAnchor = Microsoft.Office.Core.MsoVerticalAnchor.msoAnchorTop
            PPsnake.TextFrame.TextRange.Font.Name = "Segoe UI"
            PPsnake.TextFrame.TextRange.Font.Size = "12"
            PPsnake.TextFrame.TextRange.Font.Color.RGB = RGB(0, 0, 0)
            PPsnake.TextFrame.TextRange.Text = "Free audience polling for PowerPoint"
        Catch ex As Exception
            MsgBox(ThisAddIn.getText(10), MsgBoxStyle.Critical, "Pelrevo Error")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnLiveComm_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnLiveComm.Click
        Process.Start("https://www.pelrevo.com/my-account/live-comments/")
    End Sub
End Class
