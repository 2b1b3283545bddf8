' Stand-in for PowerPoint's slides and shapes (Microsoft.Office.Interop.PowerPoint), for running
' PelreVo without PowerPoint: slides, shapes with their text, font, fill, line, bounds, visibility
' and alternative text, groups, pictures, and the slide's click effects. Nothing is drawn.
Imports System.Collections.Generic
Imports System.Linq
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Enum PpSlideLayout
        ppLayoutBlank = 12
    End Enum

    Public Enum PpAutoSize
        ppAutoSizeNone = 0
        ppAutoSizeShapeToFitText = 1
    End Enum

    Public Enum PpParagraphAlignment
        ppAlignLeft = 1
        ppAlignCenter = 2
        ppAlignRight = 3
    End Enum

    Public Class Slides
        Inherits Snapshot(Of Slide)
        Private ReadOnly _pres As Presentation

        Friend Sub New(p As Presentation)
            _pres = p
        End Sub

        ''' <summary>Inserts a new empty slide at Index (from 1); the slides after it move up one.</summary>
        Public Function Add(Index As Integer, Layout As PpSlideLayout) As Slide
            Dim s As New Slide(_pres)
            SyncLock Application.Gate : Items.Insert(Index - 1, s) : End SyncLock
            Return s
        End Function

        Default Public ReadOnly Property Item(Index As Integer) As Slide
            Get
                Return At(Index)
            End Get
        End Property

        ''' <summary>Position from 1; 0 when the slide is not in this presentation.</summary>
        Friend Function IndexOf(s As Slide) As Integer
            SyncLock Application.Gate : Return Items.IndexOf(s) + 1 : End SyncLock
        End Function
    End Class

    Public Class Slide
        Private ReadOnly _pres As Presentation
        Private lastShapeId As Integer

        Friend Sub New(p As Presentation)
            _pres = p
            Shapes = New Shapes(Me)
        End Sub

        Friend Function NewShapeId() As Integer
            Return Threading.Interlocked.Increment(lastShapeId)
        End Function

        Public ReadOnly Property Shapes As Shapes
        Public ReadOnly Property TimeLine As New TimeLine()
        Public ReadOnly Property SlideShowTransition As New SlideShowTransition()

        Public ReadOnly Property SlideIndex As Integer
            Get
                Return _pres.Slides.IndexOf(Me)
            End Get
        End Property

        ''' <summary>Numbering starts at 1, so it equals SlideIndex.</summary>
        Public ReadOnly Property SlideNumber As Integer
            Get
                Return SlideIndex
            End Get
        End Property
    End Class

    Public Class SlideShowTransition
        ''' <summary>0 is no transition; any other number is one.</summary>
        Public Property EntryEffect As Integer
    End Class

    ''' <summary>A slide's top-level shapes, back to front. For Each walks a copy, so shapes may be deleted inside it.</summary>
    Public Class Shapes
        Inherits Snapshot(Of Shape)
        Private ReadOnly _slide As Slide

        Friend Sub New(s As Slide)
            _slide = s
        End Sub

        Private Function Added(s As Shape) As Shape
            SyncLock Application.Gate
                s.Owner = Items
                Items.Add(s)
            End SyncLock
            Return s
        End Function

        ''' <summary>A text box: no fill, no line, empty text.</summary>
        Public Function AddTextbox(Orientation As MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim s As New Shape(_slide, MsoShapeType.msoTextBox, Left, Top, Width, Height)
            s.TextFrame.AutoSize = PpAutoSize.ppAutoSizeShapeToFitText
            Return Added(s)
        End Function

        ''' <summary>An autoshape (e.g. a rectangle), filled and outlined.</summary>
        Public Function AddShape(Type As MsoAutoShapeType, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Return Added(New Shape(_slide, MsoShapeType.msoAutoShape, Left, Top, Width, Height))
        End Function

        ''' <summary>
        ''' A picture that keeps its file name or address (Shape.PictureSource). Nothing is fetched,
        ''' so an omitted size (-1) gives 100 points.
        ''' </summary>
        Public Function AddPicture2(FileName As String, LinkToFile As MsoTriState, SaveWithDocument As MsoTriState, Left As Single, Top As Single, Optional Width As Single = -1, Optional Height As Single = -1, Optional Compress As MsoPictureCompress = MsoPictureCompress.msoPictureCompressDocDefault) As Shape
            Return Added(New Shape(_slide, MsoShapeType.msoPicture, Left, Top, If(Width < 0, 100, Width), If(Height < 0, 100, Height), picture:=FileName))
        End Function

        ''' <summary>A chart whose data sheet starts as PowerPoint's does for that chart type.</summary>
        Public Function AddChart2(Style As Integer, Type As XlChartType, Left As Single, Top As Single, Width As Single, Height As Single, Optional NewLayout As Boolean = True) As Shape
            Return Added(New Shape(_slide, MsoShapeType.msoChart, Left, Top, Width, Height, chart:=New Chart(Type)))
        End Function

        ''' <summary>By number (from 1) or by name (the first shape of that name).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If Not TypeOf Index Is String Then Return At(CInt(Index))
                Dim s As Shape = Me.FirstOrDefault(Function(x) x.Name = CStr(Index))
                If s Is Nothing Then Throw New ArgumentException("No shape named " & CStr(Index) & " on this slide.")
                Return s
            End Get
        End Property

        ''' <summary>The shapes named (or numbered) in Index: one value or an array of them.</summary>
        Public Function Range(Index As Object) As ShapeRange
            Dim r As New ShapeRange(_slide)
            For Each k As Object In If(TypeOf Index Is Array, CType(Index, IEnumerable), {Index})
                r.Items.Add(Item(k))
            Next
            Return r
        End Function
    End Class

    Public Class ShapeRange
        Inherits Snapshot(Of Shape)
        Private ReadOnly _slide As Slide

        Friend Sub New(s As Slide)
            _slide = s
        End Sub

        Default Public ReadOnly Property Item(Index As Integer) As Shape
            Get
                Return At(Index)
            End Get
        End Property

        ''' <summary>Moves the shapes into a new group shape, which goes on top of the slide.</summary>
        Public Function Group() As Shape
            Dim g As New Shape(_slide, MsoShapeType.msoGroup, 0, 0, 0, 0)
            g.Members = New List(Of Shape)
            SyncLock Application.Gate
                For Each s As Shape In Items
                    s.Owner?.Remove(s)
                    s.Owner = g.Members
                    g.Members.Add(s)
                Next
                g.Owner = _slide.Shapes.Items
                _slide.Shapes.Items.Add(g)
            End SyncLock
            Return g
        End Function
    End Class

    Public Class Shape
        Private ReadOnly _slide As Slide
        Private _left, _top, _width, _height As Single
        ''' <summary>The list the shape is in: its slide's shapes or its group's members.</summary>
        Friend Owner As List(Of Shape)
        ''' <summary>A group's members; Nothing for other shapes.</summary>
        Friend Members As List(Of Shape)

        Friend Sub New(slide As Slide, type As MsoShapeType, left As Single, top As Single, width As Single, height As Single, Optional chart As Chart = Nothing, Optional picture As String = Nothing)
            _slide = slide
            Me.Type = type
            _left = left : _top = top : _width = width : _height = height
            Me.Chart = chart
            PictureSource = picture
            If type <> MsoShapeType.msoAutoShape Then Fill.Visible = MsoTriState.msoFalse : Line.Visible = MsoTriState.msoFalse
            Name = Kinds(type) & " " & slide.NewShapeId()
        End Sub

        Private Shared ReadOnly Kinds As New Dictionary(Of MsoShapeType, String) From {{MsoShapeType.msoTextBox, "TextBox"}, {MsoShapeType.msoPicture, "Picture"}, {MsoShapeType.msoChart, "Chart"}, {MsoShapeType.msoGroup, "Group"}, {MsoShapeType.msoAutoShape, "Rectangle"}}

        Public Property Name As String
        Public Property AlternativeText As String = ""
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public ReadOnly Property Type As MsoShapeType
        Public ReadOnly Property TextFrame As New TextFrame()
        Public ReadOnly Property Fill As New FillFormat()
        Public ReadOnly Property Line As New LineFormat()
        ''' <summary>The chart of a chart shape; Nothing for other shapes.</summary>
        Public ReadOnly Property Chart As Chart
        ''' <summary>Stand-in only: the file name or address a picture was inserted from.</summary>
        Public ReadOnly Property PictureSource As String

        Public ReadOnly Property HasChart As MsoTriState
            Get
                Return If(Chart Is Nothing, MsoTriState.msoFalse, MsoTriState.msoTrue)
            End Get
        End Property

        ''' <summary>A group's members (throws for other shapes).</summary>
        Public ReadOnly Property GroupItems As ShapeRange
            Get
                If Members Is Nothing Then Throw New InvalidOperationException("This shape is not a group.")
                Dim r As New ShapeRange(_slide)
                r.Items.AddRange(MemberCopy())
                Return r
            End Get
        End Property

        Private Function MemberCopy() As List(Of Shape)
            SyncLock Application.Gate : Return New List(Of Shape)(Members) : End SyncLock
        End Function

        ' A group's bounds are those of its members: moving the group moves them, and sizing it
        ' scales their positions and sizes from the group's left or top edge.
        Public Property Left As Single
            Get
                Return If(Members Is Nothing, _left, Bounds().Left)
            End Get
            Set(value As Single)
                If Members Is Nothing Then _left = value Else Place(value, Top, Width, Height)
            End Set
        End Property

        Public Property Top As Single
            Get
                Return If(Members Is Nothing, _top, Bounds().Top)
            End Get
            Set(value As Single)
                If Members Is Nothing Then _top = value Else Place(Left, value, Width, Height)
            End Set
        End Property

        Public Property Width As Single
            Get
                Return If(Members Is Nothing, _width, Bounds().Width)
            End Get
            Set(value As Single)
                If Members Is Nothing Then _width = value Else Place(Left, Top, value, Height)
            End Set
        End Property

        Public Property Height As Single
            Get
                Return If(Members Is Nothing, _height, Bounds().Height)
            End Get
            Set(value As Single)
                If Members Is Nothing Then _height = value Else Place(Left, Top, Width, value)
            End Set
        End Property

        Private Function Bounds() As System.Drawing.RectangleF
            Dim m = MemberCopy()
            If m.Count = 0 Then Return System.Drawing.RectangleF.Empty
            Return System.Drawing.RectangleF.FromLTRB(m.Min(Function(s) s.Left), m.Min(Function(s) s.Top), m.Max(Function(s) s.Left + s.Width), m.Max(Function(s) s.Top + s.Height))
        End Function

        Private Sub Place(left As Single, top As Single, width As Single, height As Single)
            Dim old = Bounds()
            Dim fx As Single = If(old.Width = 0, 1, width / old.Width), fy As Single = If(old.Height = 0, 1, height / old.Height)
            For Each s In MemberCopy()
                Dim l As Single = left + (s.Left - old.Left) * fx, t As Single = top + (s.Top - old.Top) * fy
                s.Width *= fx
                s.Height *= fy
                s.Left = l
                s.Top = t
            Next
        End Sub

        ''' <summary>Removes the shape (a group with its members) and its click effects.</summary>
        Public Sub Delete()
            SyncLock Application.Gate
                Owner?.Remove(Me)
                Owner = Nothing
                _slide.TimeLine.MainSequence.RemoveFor(Me)
            End SyncLock
        End Sub

        ''' <summary>True for the shape itself and for any shape inside it (a group's members).</summary>
        Friend Function Holds(s As Shape) As Boolean
            Return s Is Me OrElse (Members IsNot Nothing AndAlso Members.Any(Function(m) m.Holds(s)))
        End Function

        ''' <summary>
        ''' Stand-in only: sizes the shape as the user's drag would, then raises
        ''' Application.AfterShapeSizeChange. Setting Width and Height from code raises nothing.
        ''' </summary>
        Public Sub UserResize(width As Single, height As Single)
            Me.Width = width
            Me.Height = height
            Application.RaiseSizeChange(Me)
        End Sub
    End Class

    Public Class TextFrame
        Public Property AutoSize As PpAutoSize = PpAutoSize.ppAutoSizeNone
        Public Property WordWrap As MsoTriState = MsoTriState.msoTrue
        Public Property HorizontalAnchor As MsoHorizontalAnchor = MsoHorizontalAnchor.msoAnchorNone
        Public Property VerticalAnchor As MsoVerticalAnchor = MsoVerticalAnchor.msoAnchorTop
        Public Property MarginTop As Single = 3.6F
        Public ReadOnly Property TextRange As New TextRange()
    End Class

    ''' <summary>The whole text of a shape. Formatting is kept for the whole text, not per run.</summary>
    Public Class TextRange
        Public Property Text As String = ""
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat()

        ''' <summary>The paragraphs from Start; here always the whole text, as formatting is not kept per paragraph.</summary>
        Public Function Paragraphs(Optional Start As Integer = -1, Optional Length As Integer = -1) As TextRange
            Return Me
        End Function
    End Class

    Public Class Font
        Public Property Name As String = "Calibri"
        Public Property Size As Single = 18
        Public ReadOnly Property Color As New ColorFormat()
    End Class

    Public Class ColorFormat
        ''' <summary>A colour as VB's RGB() makes it (red + green * 256 + blue * 65536).</summary>
        Public Property RGB As Integer
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As PpParagraphAlignment = PpParagraphAlignment.ppAlignLeft
    End Class

    Public Class FillFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public ReadOnly Property ForeColor As New ColorFormat()
        Public ReadOnly Property BackColor As New ColorFormat()
        Public Property Transparency As Single

        Public Sub Solid()
            Visible = MsoTriState.msoTrue
        End Sub
    End Class

    Public Class LineFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Weight As Single = 0.75F
    End Class

    Public Class TimeLine
        Public ReadOnly Property MainSequence As New Sequence()
    End Class

    ''' <summary>A slide's animation effects, in play order.</summary>
    Public Class Sequence
        Inherits Snapshot(Of Effect)

        ''' <summary>Adds an effect for Shape at Index (from 1), or at the end for -1.</summary>
        Public Function AddEffect(Shape As Shape, effectId As MsoAnimEffect, Optional Level As Integer = 0, Optional trigger As MsoAnimTriggerType = MsoAnimTriggerType.msoAnimTriggerOnPageClick, Optional Index As Integer = -1) As Effect
            Dim e As New Effect(Shape, trigger)
            SyncLock Application.Gate
                If Index < 1 OrElse Index > Items.Count Then Items.Add(e) Else Items.Insert(Index - 1, e)
            End SyncLock
            Return e
        End Function

        ''' <summary>The effects that start on a click, in order.</summary>
        Friend Function ClickEffects() As List(Of Effect)
            SyncLock Application.Gate
                Return Items.FindAll(Function(e) e.Timing.TriggerType = MsoAnimTriggerType.msoAnimTriggerOnPageClick)
            End SyncLock
        End Function

        Friend Sub RemoveFor(s As Shape)
            SyncLock Application.Gate : Items.RemoveAll(Function(e) s.Holds(e.Shape)) : End SyncLock
        End Sub
    End Class

    Public Class Effect
        Friend Sub New(s As Shape, trigger As MsoAnimTriggerType)
            Shape = s
            Timing.TriggerType = trigger
        End Sub

        Public ReadOnly Property Shape As Shape
        Public ReadOnly Property Timing As New Timing()
    End Class

    Public Class Timing
        Public Property Duration As Single = 0.5F
        Public Property TriggerType As MsoAnimTriggerType
    End Class

End Namespace
