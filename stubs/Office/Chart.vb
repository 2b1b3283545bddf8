' Stand-in for PowerPoint's charts and their data sheets (Microsoft.Office.Interop.PowerPoint.Chart,
' ChartData, and the Excel workbook behind it), for running PelreVo without PowerPoint or Excel.
' A chart keeps its type, group settings, category filters and a sheet of cell values; nothing is drawn.
Imports System.Collections.Generic
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Enum XlDataLabelsType
        xlDataLabelsShowValue = 2
        xlDataLabelsShowLabelAndPercent = 5
    End Enum

    Public Class Chart
        Private ReadOnly _group As New ChartGroup()

        Friend Sub New(type As XlChartType)
            ChartData = New ChartData(type)
        End Sub

        Public Property HasTitle As Boolean = True
        Public Property HasLegend As Boolean = True
        Public ReadOnly Property ChartData As ChartData

        ''' <summary>Accepted; the chart's layout is not modelled.</summary>
        Public Sub SetElement(Element As MsoChartElementType)
        End Sub

        ''' <summary>Accepted; data labels are not modelled.</summary>
        Public Sub ApplyDataLabels(Optional Type As XlDataLabelsType = XlDataLabelsType.xlDataLabelsShowValue)
        End Sub

        ''' <summary>The chart has one group, whatever the index.</summary>
        Public Function ChartGroups(Index As Integer) As ChartGroup
            Return _group
        End Function

        Public Function DoughnutGroups(Index As Integer) As ChartGroup
            Return _group
        End Function
    End Class

    Public Class ChartGroup
        Private ReadOnly categories As New Dictionary(Of Integer, ChartCategory)

        Public Property GapWidth As Integer = 219
        Public Property DoughnutHoleSize As Integer = 75

        ''' <summary>Category Index (from 1), i.e. the data sheet's row Index + 1.</summary>
        Public Function FullCategoryCollection(Index As Integer) As ChartCategory
            SyncLock Application.Gate
                If Not categories.ContainsKey(Index) Then categories(Index) = New ChartCategory()
                Return categories(Index)
            End SyncLock
        End Function
    End Class

    Public Class ChartCategory
        Public Property IsFiltered As Boolean
    End Class

    Public Class ChartData
        Private ReadOnly _workbook As Workbook
        ''' <summary>A new chart's workbook is open, as AddChart2 leaves it; Quit closes it.</summary>
        Friend IsOpen As Boolean = True

        Friend Sub New(type As XlChartType)
            _workbook = New Workbook(type, Me)
        End Sub

        ''' <summary>Opens the data workbook again.</summary>
        Public Sub Activate()
            IsOpen = True
        End Sub

        ''' <summary>The data workbook (as Object, as PowerPoint gives it); Sheets(1) holds the values. As in
        ''' PowerPoint, it can be had only while it is open.</summary>
        Public ReadOnly Property Workbook As Object
            Get
                If Not IsOpen Then Throw New System.Runtime.InteropServices.COMException("The chart's data workbook is not open; call ChartData.Activate first.")
                Return _workbook
            End Get
        End Property
    End Class

    ''' <summary>The chart's data workbook: one sheet.</summary>
    Public Class Workbook
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(type As XlChartType, data As ChartData)
            _sheet = New Worksheet(type)
            Application = New WorkbookApplication(data)
        End Sub

        Public ReadOnly Property Sheets(Index As Integer) As Worksheet
            Get
                If Index <> 1 Then Throw New ArgumentOutOfRangeException(NameOf(Index), "The chart's workbook has one sheet.")
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property Application As WorkbookApplication
    End Class

    ''' <summary>The spreadsheet program behind the data workbook; Quit closes the workbook.</summary>
    Public Class WorkbookApplication
        Private ReadOnly _data As ChartData

        Friend Sub New(data As ChartData)
            _data = data
        End Sub

        Public Sub Quit()
            _data.IsOpen = False
        End Sub
    End Class

    ''' <summary>Cell values by row and column (from 1); deleting a row or column moves the rest up or left.</summary>
    Public Class Worksheet
        Private ReadOnly cells As New List(Of List(Of Object))

        ''' <summary>Starts as PowerPoint's sample data for the chart type.</summary>
        Friend Sub New(type As XlChartType)
            Select Case type
                Case XlChartType.xlPie, XlChartType.xl3DPie, XlChartType.xl3DPieExploded, XlChartType.xlDoughnut, XlChartType.xlDoughnutExploded
                    cells.Add(New List(Of Object) From {"", "Sales"})
                    cells.Add(New List(Of Object) From {"1st Qtr", 8.2})
                    cells.Add(New List(Of Object) From {"2nd Qtr", 3.2})
                    cells.Add(New List(Of Object) From {"3rd Qtr", 1.4})
                    cells.Add(New List(Of Object) From {"4th Qtr", 1.2})
                Case Else
                    cells.Add(New List(Of Object) From {"", "Series 1", "Series 2", "Series 3"})
                    cells.Add(New List(Of Object) From {"Category 1", 4.3, 2.4, 2.0})
                    cells.Add(New List(Of Object) From {"Category 2", 2.5, 4.4, 2.0})
                    cells.Add(New List(Of Object) From {"Category 3", 3.5, 1.8, 3.0})
                    cells.Add(New List(Of Object) From {"Category 4", 4.5, 2.8, 5.0})
            End Select
        End Sub

        ''' <summary>One cell, by an address of one column letter and a row number, such as "B2".</summary>
        Public ReadOnly Property Range(Cell As String) As Range
            Get
                Dim a As String = Cell.Trim().ToUpperInvariant(), row As Integer
                If a = "" OrElse a(0) < "A"c OrElse a(0) > "Z"c OrElse Not Integer.TryParse(a.Substring(1), row) OrElse row < 1 Then
                    Throw New ArgumentException("The stand-in takes addresses such as ""B2"", not """ & Cell & """.")
                End If
                Return New Range(Me, row, AscW(a(0)) - AscW("A"c) + 1)
            End Get
        End Property

        Public ReadOnly Property Rows(Index As Integer) As Range
            Get
                Return New Range(Me, Index, 0)
            End Get
        End Property

        Public ReadOnly Property Columns(Index As Integer) As Range
            Get
                Return New Range(Me, 0, Index)
            End Get
        End Property

        ''' <summary>Stand-in only: a cell's value (Nothing when empty).</summary>
        Public Function CellValue(row As Integer, col As Integer) As Object
            SyncLock Application.Gate
                If row > cells.Count Then Return Nothing
                Dim r As List(Of Object) = cells(row - 1)
                Return If(col > r.Count, Nothing, r(col - 1))
            End SyncLock
        End Function

        Friend Sub SetValue(row As Integer, col As Integer, value As Object)
            SyncLock Application.Gate
                While cells.Count < row : cells.Add(New List(Of Object)) : End While
                Dim r As List(Of Object) = cells(row - 1)
                While r.Count < col : r.Add(Nothing) : End While
                r(col - 1) = value
            End SyncLock
        End Sub

        Friend Sub DeleteRow(row As Integer)
            SyncLock Application.Gate
                If row <= cells.Count Then cells.RemoveAt(row - 1)
            End SyncLock
        End Sub

        Friend Sub DeleteColumn(col As Integer)
            SyncLock Application.Gate
                For Each r In cells
                    If col <= r.Count Then r.RemoveAt(col - 1)
                Next
            End SyncLock
        End Sub

        ''' <summary>Stand-in only: the non-empty cells, row by row, as ("B2", value).</summary>
        Public Function UsedCells() As List(Of KeyValuePair(Of String, Object))
            Dim found As New List(Of KeyValuePair(Of String, Object))
            SyncLock Application.Gate
                For r As Integer = 1 To cells.Count
                    For c As Integer = 1 To cells(r - 1).Count
                        Dim v As Object = cells(r - 1)(c - 1)
                        If v IsNot Nothing AndAlso Not "".Equals(v) Then found.Add(New KeyValuePair(Of String, Object)(ChrW(AscW("A"c) + c - 1) & r, v))
                    Next
                Next
            End SyncLock
            Return found
        End Function

    End Class

    ''' <summary>A cell, a whole row (column 0) or a whole column (row 0) of a Worksheet.</summary>
    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row, _col As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer)
            _sheet = sheet : _row = row : _col = col
        End Sub

        Public Property Value As Object
            Get
                If _row = 0 OrElse _col = 0 Then Throw New NotSupportedException("The stand-in reads single cells only.")
                Return _sheet.CellValue(_row, _col)
            End Get
            Set(value As Object)
                If _row = 0 OrElse _col = 0 Then Throw New NotSupportedException("The stand-in writes single cells only.")
                _sheet.SetValue(_row, _col, value)
            End Set
        End Property

        ''' <summary>Deletes the row (rows below move up) or the column (columns to the right move left).</summary>
        Public Sub Delete()
            If _col = 0 Then
                _sheet.DeleteRow(_row)
            ElseIf _row = 0 Then
                _sheet.DeleteColumn(_col)
            Else
                Throw New NotSupportedException("The stand-in deletes whole rows or columns only.")
            End If
        End Sub
    End Class

End Namespace
