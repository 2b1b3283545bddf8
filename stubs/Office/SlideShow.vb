' Stand-in for PowerPoint's slide show (Microsoft.Office.Interop.PowerPoint: SlideShowSettings,
' SlideShowWindow(s), SlideShowView), for running PelreVo without PowerPoint. The show is driven
' by calls (Run, View.Next, View.Exit) and raises the Application's events as PowerPoint does.
Imports System.Collections.Generic

Namespace Microsoft.Office.Interop.PowerPoint

    Public Class SlideShowSettings
        Private ReadOnly _pres As Presentation

        Friend Sub New(p As Presentation)
            _pres = p
        End Sub

        ''' <summary>
        ''' Begins a show on the first slide: raises SlideShowBegin, then SlideShowNextSlide.
        ''' A show already running for the presentation is ended first.
        ''' </summary>
        Public Function Run() As SlideShowWindow
            If _pres.Slides.Count = 0 Then Throw New InvalidOperationException("SlideShowSettings.Run: the presentation has no slides.")
            _pres.ShowWindow?.View.Exit()
            Dim w As New SlideShowWindow(_pres)
            SyncLock Application.Gate
                _pres.ShowWindow = w
                Application.ShowWindows.Items.Add(w)
            End SyncLock
            Application.RaiseBegin(w)
            If Not w.Closed Then Application.RaiseNextSlide(w)
            Return w
        End Function
    End Class

    Public Class SlideShowWindows
        Inherits Snapshot(Of SlideShowWindow)
    End Class

    Public Class SlideShowWindow
        Friend Closed As Boolean

        Friend Sub New(p As Presentation)
            Presentation = p
            View = New SlideShowView(Me, p.Slides(1))
        End Sub

        Public ReadOnly Property Presentation As Presentation
        Public ReadOnly Property View As SlideShowView

        ''' <summary>Raises SlideShowEnd, then closes the window. Does nothing the second time.</summary>
        Friend Sub Finish()
            SyncLock Application.Gate
                If Closed Then Return
                Closed = True
            End SyncLock
            Application.RaiseEnd(Presentation)
            SyncLock Application.Gate
                Application.ShowWindows.Items.Remove(Me)
                If Presentation.ShowWindow Is Me Then Presentation.ShowWindow = Nothing
            End SyncLock
        End Sub
    End Class

    ''' <summary>
    ''' The show's position: the current slide and how many of its on-click effects have played
    ''' (the click index). Effects that start with or after the previous one are not played.
    ''' </summary>
    Public Class SlideShowView
        Private ReadOnly _window As SlideShowWindow
        Private _click As Integer

        Friend Sub New(w As SlideShowWindow, first As Slide)
            _window = w
            Slide = first
        End Sub

        Public ReadOnly Property Slide As Slide

        Public Function GetClickIndex() As Integer
            Return _click
        End Function

        ''' <summary>Sets the click index (0 to the slide's number of on-click effects); raises nothing.</summary>
        Public Sub GotoClick(Index As Integer)
            SyncLock Application.Gate
                _click = Math.Max(0, Math.Min(Index, Slide.TimeLine.MainSequence.ClickEffects().Count))
            End SyncLock
        End Sub

        ''' <summary>
        ''' Plays the slide's next on-click effect (SlideShowNextClick, then SlideShowNextBuild), or
        ''' moves to the next slide (SlideShowNextSlide), or past the last slide ends the show
        ''' (SlideShowEnd). The events' handlers may call Next or GotoClick again.
        ''' </summary>
        Public Sub [Next]()
            Dim played As Effect = Nothing
            Dim moved As Boolean = False
            SyncLock Application.Gate
                If _window.Closed Then Return
                Dim clicks As List(Of Effect) = Slide.TimeLine.MainSequence.ClickEffects()
                If _click < clicks.Count Then
                    _click += 1
                    played = clicks(_click - 1)
                ElseIf Slide.SlideIndex < _window.Presentation.Slides.Count Then
                    _Slide = _window.Presentation.Slides(Slide.SlideIndex + 1)
                    _click = 0
                    moved = True
                End If
            End SyncLock
            If played IsNot Nothing Then
                Application.RaiseNextClick(_window, played)
                If Not _window.Closed Then Application.RaiseNextBuild(_window)
            ElseIf moved Then
                Application.RaiseNextSlide(_window)
            Else
                _window.Finish()
            End If
        End Sub

        ''' <summary>Ends the show: SlideShowEnd, then the window closes.</summary>
        Public Sub [Exit]()
            _window.Finish()
        End Sub
    End Class

End Namespace
