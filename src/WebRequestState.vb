' Pairs a web request with the slide number it concerns, so both travel together.
Imports System.Net

Public Class WebRequestState
    Public Request As WebRequest
    Public SlideNumber As Integer = 0
    Public Sub New(ByVal newRequest As WebRequest, ByVal newSlideNumber As Integer)
        Request = newRequest
        SlideNumber = newSlideNumber
    End Sub
End Class
