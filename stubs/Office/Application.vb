' Stand-in for PowerPoint's object model (Microsoft.Office.Interop.PowerPoint), for running PelreVo
' without PowerPoint: the application, its presentations and windows. All in memory; nothing is
' drawn, read or written.
Imports System.Collections.Generic
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public Delegate Sub SlideShowWindowEventHandler(Wn As SlideShowWindow)
    Public Delegate Sub SlideShowEndEventHandler(Pres As Presentation)
    Public Delegate Sub SlideShowNextClickEventHandler(Wn As SlideShowWindow, nEffect As Effect)
    Public Delegate Sub ShapeEventHandler(Shp As Shape)

    ''' <summary>
    ''' PowerPoint runs once per machine, so every New Application is a view of the one running
    ''' instance: its members read and write the Shared state below, and event handlers are kept
    ''' in a Shared table, so a handler attached through one instance hears events caused through
    ''' any other.
    ''' </summary>
    Public Class Application
        ''' <summary>Guards every list of the stand-in (the add-in's timer edits from another thread).</summary>
        Friend Shared ReadOnly Gate As New Object
        Friend Shared ReadOnly AllPresentations As New Presentations()
        Friend Shared ReadOnly ShowWindows As New SlideShowWindows()
        Friend Shared CurrentWindow As DocumentWindow
        Private Shared ReadOnly LoadedAddIns As New AddIns()
        Private Shared _version As String = "16.0"
        Private Shared ReadOnly handlers As New Dictionary(Of String, [Delegate])

        ''' <summary>"16.0" unless the host sets another version (e.g. "12.0").</summary>
        Public Property Version As String
            Get
                Return _version
            End Get
            Set(value As String)
                _version = value
            End Set
        End Property

        Public ReadOnly Property Presentations As Presentations = AllPresentations
        Public ReadOnly Property SlideShowWindows As SlideShowWindows = ShowWindows
        ''' <summary>Empty unless the host adds some (AddIns.Add).</summary>
        Public ReadOnly Property AddIns As AddIns = LoadedAddIns

        ''' <summary>Throws when no presentation is open, as PowerPoint does.</summary>
        Public ReadOnly Property ActiveWindow As DocumentWindow
            Get
                Dim w As DocumentWindow = CurrentWindow
                If w Is Nothing Then Throw New InvalidOperationException("Application.ActiveWindow: no window is open.")
                Return w
            End Get
        End Property

        ''' <summary>Throws when no presentation is open, as PowerPoint does.</summary>
        Public ReadOnly Property ActivePresentation As Presentation
            Get
                Return ActiveWindow.Presentation
            End Get
        End Property

        ' The events keep their handlers in the Shared table, under the event's name.
        Private Shared Sub Hook(name As String, d As [Delegate], add As Boolean)
            SyncLock Gate
                Dim old As [Delegate] = Nothing
                handlers.TryGetValue(name, old)
                handlers(name) = If(add, [Delegate].Combine(old, d), [Delegate].Remove(old, d))
            End SyncLock
        End Sub

        Private Shared Function Handler(name As String) As [Delegate]
            SyncLock Gate
                Dim d As [Delegate] = Nothing
                handlers.TryGetValue(name, d)
                Return d
            End SyncLock
        End Function

        Public Custom Event SlideShowBegin As SlideShowWindowEventHandler
            AddHandler(value As SlideShowWindowEventHandler)
                Hook("Begin", value, True)
            End AddHandler
            RemoveHandler(value As SlideShowWindowEventHandler)
                Hook("Begin", value, False)
            End RemoveHandler
            RaiseEvent(Wn As SlideShowWindow)
                RaiseBegin(Wn)
            End RaiseEvent
        End Event

        Public Custom Event SlideShowEnd As SlideShowEndEventHandler
            AddHandler(value As SlideShowEndEventHandler)
                Hook("End", value, True)
            End AddHandler
            RemoveHandler(value As SlideShowEndEventHandler)
                Hook("End", value, False)
            End RemoveHandler
            RaiseEvent(Pres As Presentation)
                RaiseEnd(Pres)
            End RaiseEvent
        End Event

        Public Custom Event SlideShowNextBuild As SlideShowWindowEventHandler
            AddHandler(value As SlideShowWindowEventHandler)
                Hook("NextBuild", value, True)
            End AddHandler
            RemoveHandler(value As SlideShowWindowEventHandler)
                Hook("NextBuild", value, False)
            End RemoveHandler
            RaiseEvent(Wn As SlideShowWindow)
                RaiseNextBuild(Wn)
            End RaiseEvent
        End Event

        Public Custom Event SlideShowNextClick As SlideShowNextClickEventHandler
            AddHandler(value As SlideShowNextClickEventHandler)
                Hook("NextClick", value, True)
            End AddHandler
            RemoveHandler(value As SlideShowNextClickEventHandler)
                Hook("NextClick", value, False)
            End RemoveHandler
            RaiseEvent(Wn As SlideShowWindow, nEffect As Effect)
                RaiseNextClick(Wn, nEffect)
            End RaiseEvent
        End Event

        Public Custom Event SlideShowNextSlide As SlideShowWindowEventHandler
            AddHandler(value As SlideShowWindowEventHandler)
                Hook("NextSlide", value, True)
            End AddHandler
            RemoveHandler(value As SlideShowWindowEventHandler)
                Hook("NextSlide", value, False)
            End RemoveHandler
            RaiseEvent(Wn As SlideShowWindow)
                RaiseNextSlide(Wn)
            End RaiseEvent
        End Event

        Public Custom Event AfterShapeSizeChange As ShapeEventHandler
            AddHandler(value As ShapeEventHandler)
                Hook("SizeChange", value, True)
            End AddHandler
            RemoveHandler(value As ShapeEventHandler)
                Hook("SizeChange", value, False)
            End RemoveHandler
            RaiseEvent(Shp As Shape)
                RaiseSizeChange(Shp)
            End RaiseEvent
        End Event

        ' The show and the shapes raise the events through these.
        Friend Shared Sub RaiseBegin(w As SlideShowWindow)
            CType(Handler("Begin"), SlideShowWindowEventHandler)?.Invoke(w)
        End Sub
        Friend Shared Sub RaiseEnd(p As Presentation)
            CType(Handler("End"), SlideShowEndEventHandler)?.Invoke(p)
        End Sub
        Friend Shared Sub RaiseNextBuild(w As SlideShowWindow)
            CType(Handler("NextBuild"), SlideShowWindowEventHandler)?.Invoke(w)
        End Sub
        Friend Shared Sub RaiseNextClick(w As SlideShowWindow, e As Effect)
            CType(Handler("NextClick"), SlideShowNextClickEventHandler)?.Invoke(w, e)
        End Sub
        Friend Shared Sub RaiseNextSlide(w As SlideShowWindow)
            CType(Handler("NextSlide"), SlideShowWindowEventHandler)?.Invoke(w)
        End Sub
        Friend Shared Sub RaiseSizeChange(s As Shape)
            CType(Handler("SizeChange"), ShapeEventHandler)?.Invoke(s)
        End Sub
    End Class

    ''' <summary>A read-only list that enumerates a copy, so items may be removed inside For Each.</summary>
    Public Class Snapshot(Of T)
        Implements IEnumerable(Of T)
        Friend ReadOnly Items As New List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            SyncLock Application.Gate : Return New List(Of T)(Items).GetEnumerator() : End SyncLock
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Number from 1.</summary>
        Protected Function At(index As Integer) As T
            SyncLock Application.Gate : Return Items(index - 1) : End SyncLock
        End Function
    End Class

    Public Class AddIn
        Public Property Name As String
    End Class

    Public Class AddIns
        Inherits Snapshot(Of AddIn)
    End Class

    Public Class Presentations
        Inherits Snapshot(Of Presentation)
        Private untitled As Integer

        ''' <summary>A new empty presentation "Presentation1", "Presentation2"...; its window becomes the active one.</summary>
        Public Function Add(Optional WithWindow As MsoTriState = MsoTriState.msoTrue) As Presentation
            untitled += 1
            Return Opened(New Presentation("Presentation" & untitled), WithWindow)
        End Function

        ''' <summary>Adds an empty presentation named after the file (without its folder); reads nothing.</summary>
        Public Function Open(FileName As String, Optional [ReadOnly] As MsoTriState = MsoTriState.msoFalse, Optional Untitled As MsoTriState = MsoTriState.msoFalse, Optional WithWindow As MsoTriState = MsoTriState.msoTrue) As Presentation
            Return Opened(New Presentation(FileName.Substring(FileName.LastIndexOfAny({"/"c, "\"c}) + 1)), WithWindow)
        End Function

        Private Function Opened(p As Presentation, withWindow As MsoTriState) As Presentation
            SyncLock Application.Gate
                Items.Add(p)
                If withWindow <> MsoTriState.msoFalse OrElse Application.CurrentWindow Is Nothing Then Application.CurrentWindow = p.Window
            End SyncLock
            Return p
        End Function

        Default Public ReadOnly Property Item(Index As Integer) As Presentation
            Get
                Return At(Index)
            End Get
        End Property
    End Class

    Public Class Presentation
        Friend ReadOnly Window As DocumentWindow
        Friend ShowWindow As SlideShowWindow

        Friend Sub New(name As String)
            Me.Name = name
            Slides = New Slides(Me)
            SlideShowSettings = New SlideShowSettings(Me)
            Window = New DocumentWindow(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Slides As Slides
        ''' <summary>960 x 540 points unless set.</summary>
        Public ReadOnly Property PageSetup As New PageSetup()
        Public ReadOnly Property SlideShowSettings As SlideShowSettings

        ''' <summary>The running show's window; throws when no show runs, as PowerPoint does.</summary>
        Public ReadOnly Property SlideShowWindow As SlideShowWindow
            Get
                Dim w As SlideShowWindow = ShowWindow
                If w Is Nothing Then Throw New InvalidOperationException("Presentation.SlideShowWindow: no slide show is running.")
                Return w
            End Get
        End Property
    End Class

    Public Class PageSetup
        Public Property SlideWidth As Single = 960
        Public Property SlideHeight As Single = 540
    End Class

    ''' <summary>The presentation's editing window, with its selected slide.</summary>
    Public Class DocumentWindow
        Friend SelectedSlide As Slide

        Friend Sub New(p As Presentation)
            Presentation = p
            View = New View(Me)
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Presentation As Presentation
        Public ReadOnly Property View As View
        Public ReadOnly Property Selection As Selection

        ''' <summary>The selected slide, or the first one when none is; throws when there are no slides.</summary>
        Friend Function CurrentSlide() As Slide
            SyncLock Application.Gate
                If SelectedSlide IsNot Nothing AndAlso SelectedSlide.SlideIndex > 0 Then Return SelectedSlide
                If Presentation.Slides.Count = 0 Then Throw New InvalidOperationException("Selection.SlideRange: nothing appropriate is currently selected.")
                Return Presentation.Slides(1)
            End SyncLock
        End Function
    End Class

    Public Class View
        Private ReadOnly _window As DocumentWindow

        Friend Sub New(w As DocumentWindow)
            _window = w
        End Sub

        ''' <summary>Selects slide Index (from 1).</summary>
        Public Sub GotoSlide(Index As Integer)
            _window.SelectedSlide = _window.Presentation.Slides(Index)
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly _window As DocumentWindow

        Friend Sub New(w As DocumentWindow)
            _window = w
        End Sub

        ''' <summary>The selected slide; throws when the presentation has no slides.</summary>
        Public ReadOnly Property SlideRange As SlideRange
            Get
                Return New SlideRange(_window.CurrentSlide())
            End Get
        End Property
    End Class

    ''' <summary>A range of one slide: the selected one, as it is when the range is taken.</summary>
    Public Class SlideRange
        Friend Sub New(s As Slide)
            Shapes = s.Shapes
            TimeLine = s.TimeLine
            SlideIndex = s.SlideIndex
            SlideNumber = s.SlideNumber
        End Sub

        Public ReadOnly Property Shapes As Shapes
        Public ReadOnly Property TimeLine As TimeLine
        Public ReadOnly Property SlideIndex As Integer
        Public ReadOnly Property SlideNumber As Integer
    End Class

End Namespace
