Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class Segment
    Public sh As PowerPoint.Shape
    Public GridX As Integer ' position on the playground grid
    Public GridY As Integer ' position on the playground grid
    ''' <summary>
    ''' Create and DoMove only ever set "HEAD" or "BODY", in capitals.
    ''' </summary>
    Public SegmentType As String ' Head / Body / Tail
    Public Sub New()

    End Sub
    Public Sub SetPosition()

    End Sub
End Class
