Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' Draws a word cloud from the service's "word:count#...#total" reply: one text box per word,
''' named pp_cloud, sized by its count and laid out in centred rows inside the given bounds.
''' </summary>
Public Class WordCloud
    Const MIN_SIZE As Integer = 12
    Const MAX_SIZE As Integer = 48

    ''' <summary>
    ''' Returns the reply's total. Words that no longer fit below the last row are left out.
    ''' </summary>
    Public Function create(ByVal sl As PowerPoint.Slide, ByVal data As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As Double
        Dim aData() As String = Split(data, "#")
        Dim dTotal As Double = 0
        ' The last "#" field is the total, and dTotal stays 0 if it is not a number. For
        ' "sun:4#rain:2#6" the total is 6 and the words are sun and rain.
        Double.TryParse(aData(UBound(aData)), dTotal)

        Dim words As New List(Of KeyValuePair(Of String, Integer))
        For i As Integer = 0 To UBound(aData) - 1
            Dim aWord() As String = Split(aData(i), ":")
            ' A field is skipped unless it splits into exactly a word and a count, and the count
            ' is above zero. A count that is not a number makes CInt throw.
            If UBound(aWord) = 1 AndAlso CInt(aWord(1)) > 0 Then words.Add(New KeyValuePair(Of String, Integer)(aWord(0), CInt(aWord(1))))
        Next
        If words.Count = 0 Then Return dTotal
        Dim iMax As Integer = words.Max(Function(w) w.Value)

        Dim lColors() As Integer = {RGB(22, 115, 210), RGB(0, 138, 0), RGB(141, 1, 150), RGB(253, 92, 4), RGB(136, 17, 17), RGB(0, 171, 169)}
        Dim row As New List(Of PowerPoint.Shape)
        Dim x As Single = left
        Dim y As Single = top
        Dim rowHeight As Single = 0
        Dim n As Integer = 0
        For Each w In words.OrderByDescending(Function(k) k.Value)
            ' The size grows linearly with the count up to MAX_SIZE. With iMax 10, a count of 5
            ' gives 12 + 36 * 5 / 10 = 30 points.
            Dim size As Single = MIN_SIZE + CSng((MAX_SIZE - MIN_SIZE) * w.Value / iMax)
            ' The width is estimated, not measured: 0.6 of the size per character plus 10, so
            ' "rain" at 30 points is 82 wide.
            Dim wWidth As Single = Len(w.Key) * size * 0.6F + 10
            Dim wHeight As Single = size * 1.5F
            ' A row only wraps once it holds a word, so a word wider than the bounds still gets a
            ' row of its own.
            If x + wWidth > left + width And row.Count > 0 Then
                CentreRow(row, left, width, x)
                x = left
                y += rowHeight
                rowHeight = 0
            End If
            ' This loop ends at the first word whose row would pass the bottom, and the row built
            ' so far is still centred after it.
            If y + wHeight > top + height Then Exit For

            Dim sh As PowerPoint.Shape = sl.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, x, y, wWidth, wHeight)
            sh.Name = "pp_cloud"
            sh.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeNone
            sh.TextFrame.WordWrap = MsoTriState.msoFalse
            sh.TextFrame.TextRange.Font.Name = "Segoe UI"
            sh.TextFrame.TextRange.Font.Size = size
            sh.TextFrame.TextRange.Font.Color.RGB = lColors(n Mod lColors.Length)
            sh.TextFrame.TextRange.Text = w.Key
            row.Add(sh)
            x += wWidth
            If wHeight > rowHeight Then rowHeight = wHeight
            n += 1
        Next
        CentreRow(row, left, width, x)
        Return dTotal
    End Function

    Private Sub CentreRow(ByVal row As List(Of PowerPoint.Shape), ByVal left As Integer, ByVal width As Integer, ByVal rowEnd As Single)
        ' The shift is half the unused width. With bounds from 0 to 500 and a row ending at 400,
        ' each shape moves 50 right.
        Dim shift As Single = (left + width - rowEnd) / 2
        For Each sh As PowerPoint.Shape In row
            sh.Left += shift
        Next
        row.Clear()
    End Sub
End Class
