' Builds and updates an on-slide bar chart for a multiple-choice poll in PowerPoint. InsertPoll
' draws one thin colored bar per choice, named "answer" plus its letter, above a matching colored
' letter tile named "letter" plus that letter. ShowResults later finds the bars by that name
' prefix, compared case-insensitively. It grows each bar upward from its fixed bottom edge by its
' share of the votes and labels it. ResetSlide flattens the bars back to 3 points and clears their
' labels.
Imports System.Collections.Generic
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core
Public Class legacy 'This module is no longer in use after I rolled my own AutoFit code, but is retained to document history
	
	''' <summary>
	''' Only used to move the start of the bar row left from the slide's right edge.
	''' </summary>
	Public Const MAX_WIDTH As Integer = 450
	''' <summary>
	''' Bar height in points for a 100% share.
	''' </summary>
	Public Const MAX_HEIGHT As Integer = 200
	Public Const MIN_BUFFER As Integer = 3
	
	Public Shared Sub InsertPoll()
		' Every call below goes through ActivePresentation or ActiveWindow, so a presentation must
		' be open with a slide selected.
		Dim objPP As PowerPoint.Application = New Microsoft.Office.Interop.PowerPoint.Application
		Dim iLeft, iLeftStart As Integer
        Dim iTop As Integer
		Dim x As Integer
		Dim iWidth As Integer
		Dim iIncrement As Integer
		Dim lColors(11) As Long
		Dim aLetters(11) As String

		' With a 960-point slide and 4 choices, the start is 960 - 450 - 10 = 500, less 4 * 40 =
		' 340. The boxes sit at 340, 380, 420 and 460, each 38 wide with a 2-point gap.
		iLeftStart = objPP.ActivePresentation.PageSetup.SlideWidth - MAX_WIDTH - 10
		iLeft = iLeftStart
		iTop = objPP.ActivePresentation.PageSetup.SlideHeight - 10
		iWidth = 38
		iIncrement = iWidth + 2
		iLeftStart = iLeftStart - (ThisAddIn.iChoices * iIncrement)
		iLeft = iLeftStart

		' Colors and letters hold 12 entries each, so ThisAddIn.iChoices above 12 indexes past the
		' arrays.
		lColors(0) = RGB(22, 115, 210) 'blue
        lColors(1) = RGB(0, 138, 0) 'green
        lColors(2) = RGB(141, 1, 150) 'purple
        lColors(3) = RGB(253, 92, 4) 'orange
        lColors(4) = RGB(232, 110, 178) 'pink
        lColors(5) = RGB(136, 17, 17) 'maroon
        lColors(6) = RGB(96, 60, 186) 'lavender
        lColors(7) = RGB(185, 29, 71) 'red
        lColors(8) = RGB(218, 83, 44) 'TANGERINE
        lColors(9) = RGB(0, 171, 169) 'teal
        lColors(10) = RGB(135, 169, 107) 'sage
        lColors(11) = RGB(255, 209, 42) 'mustard

        aLetters(0) = "A"
		aLetters(1) = "B"
		aLetters(2) = "C"
		aLetters(3) = "D"
		aLetters(4) = "E"
		aLetters(5) = "F"
		aLetters(6) = "G"
		aLetters(7) = "H"
		aLetters(8) = "I"
		aLetters(9) = "J"
		aLetters(10) = "K"
		aLetters(11) = "L"

		With objPP.ActiveWindow.Selection.SlideRange.Shapes
			For x = 0 To ThisAddIn.iChoices - 1
				' On a 540-point-high slide iTop is 530, so the bar spans 480 to 483 and the
				' letter tile below it spans 485 to 515.
				With objPP.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, iLeftStart + (x * iIncrement), iTop + 5 - 55, iWidth, 3)
					.Name = "answer" & aLetters(x)
					.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeNone
					.TextFrame.TextRange.Paragraphs(-1).ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
					.TextFrame.HorizontalAnchor = Office.MsoHorizontalAnchor.msoAnchorCenter
					.TextFrame.VerticalAnchor = Office.MsoVerticalAnchor.msoAnchorTop
					.TextFrame.WordWrap = Office.MsoTriState.msoFalse
					.TextFrame.MarginTop = 0.05
					.Fill.Solid()
					.Fill.ForeColor.RGB = lColors(x)
					.Fill.Transparency = 0.5
					.TextFrame.TextRange.ParagraphFormat.Alignment = PowerPoint.PpParagraphAlignment.ppAlignCenter
					.TextFrame.TextRange.Font.Name = "Segoe UI"
					.TextFrame.TextRange.Font.Size = "9"
					.TextFrame.TextRange.Font.Color.RGB = RGB(255, 255, 255)
					.TextFrame.TextRange.Text = ""
				End With
				With objPP.ActiveWindow.Selection.SlideRange.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, iLeftStart + (x * iIncrement), iTop + 5 - 50, iWidth, 30)
					.Name = "letter" & aLetters(x)
					.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeNone
					.TextFrame.HorizontalAnchor = Office.MsoHorizontalAnchor.msoAnchorNone
					.TextFrame.VerticalAnchor = Office.MsoVerticalAnchor.msoAnchorBottom
					.Fill.Solid()
					.Fill.ForeColor.RGB = lColors(x)
					.TextFrame.TextRange.Font.Name = "Segoe UI"
					.TextFrame.TextRange.Font.Size = "12"
					.TextFrame.TextRange.Font.Color.RGB = RGB(255, 255, 255)
					.TextFrame.TextRange.Text = aLetters(x)
				End With
			Next x
		End With
	End Sub
	
    Public Shared Function ResetSlide(ByVal sl As PowerPoint.Slide)
        Dim shp As Object
        Dim iCount As Integer
        Dim iBottom As Integer

		iCount = 0
		For Each shp In sl.Shapes
            ' Flattens each bar to 3 points while keeping its bottom edge where it was, then
            ' blanks its label.
            If UCase(Left(shp.Name, 6)) = "ANSWER" Then
                iBottom = shp.Top + shp.Height
                shp.Height = 3
                shp.Top = iBottom - shp.Height
                shp.TextFrame.TextRange.Text = ""
                ' A bar wider than 50 points sets the count to 5 before the increment, so it
                ' reaches 6 at that shape.
                If shp.Width > 50 Then
                    iCount = 5
                End If
                iCount = iCount + 1
            End If
		Next shp
		' With no As clause the count is returned as Object.
		ResetSlide = iCount
    End Function
	
	Public Shared Function ShowResults(ByVal sl As PowerPoint.Slide, ByVal result As String) As Double
		Dim aResults As Object
		Dim aQuestion As Object
		Dim shp As PowerPoint.Shape
		Dim sName As String
		Dim dPercent As Double
		Dim i As Integer
		Dim dTotal As Double
		Dim iVotes As Integer
		Dim dPrevTop As Double
		Dim dResults As Dictionary(Of String, String)
		dResults = New Dictionary(Of String, String)
		' Expected input looks like "A:3#B:1#4". Each part but the last is a letter and its vote
		' count, and the last part is the total.
		aResults = Split(result, "#")
		' Split gives one empty part for an empty result, so the result itself is tested.
		If result = "" Then
			ShowResults = -1
			Exit Function
		End If
		' The loop stops before the last part, which is the total. A letter repeated in the input
		' makes Dictionary.Add throw.
		For i = 0 To UBound(aResults) - 1
			aQuestion = Split(aResults(i), ":")
            dResults.Add(UCase(aQuestion(0)), aQuestion(1))
        Next i
        dTotal = aResults(UBound(aResults))
		For Each shp In sl.Shapes
			sName = Trim(shp.Name)
            If UCase(Left(sName, 6)) = "ANSWER" Then
                ' Mid from position 7 strips the "ANSWER" prefix, so "answerB" looks up "B". A
                ' zero total sends every bar to the flat branch.
                If dResults.ContainsKey(Mid(UCase(sName), 7)) And dTotal > 0 Then
                    ' For "A:3#B:1#4", bar A gets 3/4 = 0.75 and a height of 0.75 * 200 = 150. Its
                    ' top is moved up by the same amount, keeping its bottom fixed.
                    dPercent = Math.Round(dResults(Mid(UCase(sName), 7)) / dTotal, 2)
					iVotes = dResults(Mid(UCase(sName), 7))
					dPrevTop = shp.Top + shp.Height
					shp.Height = dPercent * MAX_HEIGHT
					shp.Top = dPrevTop - shp.Height
                Else
                    dPercent = 0
					dPrevTop = shp.Top + shp.Height
					shp.Height = 3
					shp.Top = dPrevTop - shp.Height
                End If
                ' A zero share shows no text, so the vote count left over from an earlier bar is
                ' never displayed.
                If dPercent = 0 Then
                    shp.TextFrame.TextRange.Text = ""
                ElseIf dPercent <= 0.1 Then
                    shp.TextFrame.TextRange.Text = Format(dPercent, "##%") & " (" & iVotes & ")"
                Else
                    shp.TextFrame.TextRange.Text = Format(dPercent, "##%") & vbCrLf & "(" & iVotes & ")"
                End If

            End If
        Next shp
        ' Returns the total, or -1 above for an empty result.
        ShowResults = dTotal
	End Function
	
End Class
