Imports Office = Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' A snake is an ordered Collection of Segments, with Body(1) the tail and Body(Body.Count) the
''' head. Playground cells hold a snake's number, 0 for free and -2 for a food dot.
''' </summary>
Public Class Snake

    Public Name As String
    Public Body As New Collection

    Private BodyColour As Integer
    Private HeadColour As Integer
    Private FontColour As Integer

    Private PlaygroundWidth As Integer
    Private PlaygroundHeight As Integer

    Private sl As PowerPoint.Slide
    Private shPlayground As PowerPoint.Shape

    Private dWidth As Integer
    Private Playground(,) As Integer
    Private PlaygroundShapeLibrary(,) As String

    Private Snakes As New Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' Create writes CInt(Name) into Playground and onto the head, so Name should already hold the
    ''' snake's number when this is called.
    ''' </summary>
    Public Sub Create(ByVal iLength As Integer, ByRef _shPlayground As PowerPoint.Shape, ByRef _sl As PowerPoint.Slide, ByVal _dWidth As Integer, ByRef _Playground(,) As Integer, ByRef _PlaygroundShapeLibrary(,) As String, ByRef _Snakes As Microsoft.VisualBasic.Collection)
        Dim iX As Integer
        Dim iRndX As Integer
        Dim iRndY As Integer
        Dim s As Segment
        Dim sh As PowerPoint.Shape
        Dim dBuffer As Double
        dBuffer = 0.8 ' Buffer on the colour of the head for contrast

        ' We will set the name of the snake once we know it
        ' bascially it is the index number of the snake in the Snakes collection in ThisAddIn.vb

        sl = _sl

        shPlayground = _shPlayground

        dWidth = _dWidth
        Playground = _Playground
        PlaygroundShapeLibrary = _PlaygroundShapeLibrary

        ' Grid size in cells is rounded down, e.g. a 400 point wide shape with dWidth 10 gives 40
        ' cells.
        PlaygroundHeight = CInt(Int(shPlayground.Height / dWidth)) ' How many snake pixels high is the used area of the screen
        PlaygroundWidth = CInt(Int(shPlayground.Width / dWidth)) ' How many snake pixels across

        Snakes = _Snakes
        Randomize()
        BodyColour = RGB(255 * Rnd(), 255 * Rnd(), 255 * Rnd()) ' Get a random colour
        ' Each channel is scaled, so the head is a darker shade of the body, e.g. red 100 becomes 80.
        HeadColour = RGB(dBuffer * (BodyColour And 255), dBuffer * ((BodyColour \ 256) And 255), dBuffer * (BodyColour \ 65536))
        ' A light head, whose channels average 128 or more, gets black text; a dark one white.
        If ((HeadColour And 255) + ((HeadColour \ 256) And 255) + (HeadColour \ 65536)) / 3 >= 128 Then
            FontColour = RGB(0, 0, 0)
        Else
            FontColour = RGB(255, 255, 255)
        End If
        ' The start column is 6 to PlaygroundWidth-7. Segments go up to iRndX+iLength, so a length
        ' above 6 can run past the grid.
        iRndX = (Int(Rnd() * (PlaygroundWidth - 12))) + 6 ' Get an X location for our snake
        iRndY = (Int(Rnd() * (PlaygroundHeight - 12))) + 6 ' get a Y location for our snake

        ' Segments are laid left to right, so the last one created is the head.
        For iX = 1 To iLength
            'create a segment and position it
            s = New Segment

            sh = sl.Shapes.AddShape(Office.MsoAutoShapeType.msoShapeRectangle, shPlayground.Left + (iRndX * dWidth) + (iX * dWidth), shPlayground.Top + (iRndY * dWidth), dWidth, dWidth)

            sh.TextFrame.TextRange.Font.Size = 1
            sh.Line.Weight = 7

            s.sh = sh
            s.GridX = iRndX + iX
            s.GridY = iRndY
            sh.AlternativeText = "snake"
            If iX = iLength Then
                sh.TextFrame.TextRange.Font.Size = 1
                sh.TextFrame.TextRange.Text = Name
                sh.TextFrame.TextRange.Font.Color.RGB = FontColour
                sh.Line.Weight = 7
                Playground(s.GridX, s.GridY) = CInt(Name)
                sh.Fill.ForeColor.RGB = HeadColour
                s.SegmentType = "HEAD"
            Else
                Playground(s.GridX, s.GridY) = CInt(Name)
                sh.Fill.ForeColor.RGB = BodyColour
                s.SegmentType = "BODY"
            End If
            Body.Add(s)
            sh = Nothing
            s = Nothing
        Next iX

    End Sub
    ''' <summary>
    ''' This adds a new head one step (X,Y) on. A free or own cell drops the tail, so the length
    ''' stays the same. Food or another snake's cell keeps the tail, so the snake grows by one.
    ''' </summary>
    Public Sub DoMove(ByVal X As Integer, ByVal Y As Integer)
        Dim sh As PowerPoint.Shape
        Dim s As Segment
        Dim NewS As New Segment
        Dim LastS As Segment

        LastS = CType(Body(Body.Count), Segment)
        NewS.GridX = LastS.GridX + X
        NewS.GridY = LastS.GridY + Y

        ' Wrapping only handles a step of one cell, e.g. with height 30, -1 becomes 29 and 30
        ' becomes 0.
        If NewS.GridY < 0 Then
            NewS.GridY = PlaygroundHeight - 1
        End If
        If NewS.GridY > PlaygroundHeight - 1 Then
            NewS.GridY = 0
        End If

        If NewS.GridX < 0 Then
            NewS.GridX = PlaygroundWidth - 1
        End If
        If NewS.GridX > PlaygroundWidth - 1 Then
            NewS.GridX = 0
        End If

        sh = sl.Shapes.AddShape(Office.MsoAutoShapeType.msoShapeRectangle, shPlayground.Left + (NewS.GridX * dWidth), shPlayground.Top + (NewS.GridY * dWidth), dWidth, dWidth)
        sh.Line.Weight = 7
        sh.Fill.ForeColor.RGB = HeadColour

        sh.TextFrame.TextRange.Font.Size = 1
        sh.TextFrame.TextRange.Text = Name
        sh.TextFrame.TextRange.Font.Color.RGB = FontColour

        sh.AlternativeText = "snake"
        NewS.SegmentType = "HEAD"
        NewS.sh = sh
        Body.Add(NewS)
        If Playground(NewS.GridX, NewS.GridY) = 0 Or (Playground(NewS.GridX, NewS.GridY) = CInt(Name)) Then
            ' Its a free space or my space
            sh = Nothing
            s = CType(Body(1), Segment)
            ' The tail's cell is freed before its shape and entry are removed.
            Playground(s.GridX, s.GridY) = 0 ' should already have been set but just making sure
            s.sh.Delete()
            Body.Remove(1)
        Else
            ' Its someone elses head or a body segment of something else
            ' Lets find out whose it is
            If Playground(NewS.GridX, NewS.GridY) = -2 Then
                ' a Food Dot
                sl.Shapes(PlaygroundShapeLibrary(NewS.GridX, NewS.GridY)).Delete()
            Else
                ' Someones elses body
                If Not Playground(NewS.GridX, NewS.GridY) = CInt(Name) Then
                    ' I didn't bite myself... make sure
                    KillSnakeAt(NewS.GridX, NewS.GridY, Name)
                End If
            End If
        End If
        ' The cell is claimed only after the checks above have seen its old owner.
        Playground(NewS.GridX, NewS.GridY) = CInt(Name)
        ' The previous head becomes body: it is recoloured and its name text is cleared.
        If Body.Count > 1 Then
            s = CType(Body(Body.Count - 1), Segment)
            s.sh.Fill.ForeColor.RGB = BodyColour
            s.sh.TextFrame.TextRange.Text = ""
            s.SegmentType = "BODY"
        End If
    End Sub

    ''' <summary>
    ''' This trims from the tail until Body.Count equals Length, so Length must not exceed
    ''' Body.Count.
    ''' </summary>
    Public Sub Resize(ByVal Length As Integer)
        Dim FirstSegment As Segment
        Do While (Not Body.Count = Length)
            ' While there are segments at the beginning of the list delete it
            FirstSegment = CType(Body(1), Segment)
            If Body.Count > Length + 1 Then
                ' These cells become food: DoMove matches -2 and deletes the shape by the name
                ' stored here.
                Playground(FirstSegment.GridX, FirstSegment.GridY) = -2 ' food dot
                PlaygroundShapeLibrary(FirstSegment.GridX, FirstSegment.GridY) = FirstSegment.sh.Name
                FirstSegment.sh.Fill.ForeColor.RGB = RGB(0, 255, 0)
                FirstSegment = Nothing
            Else
                ' Its really a segment so blank it out
                FirstSegment.sh.Delete()
            End If
            Body.Remove(1)
        Loop

    End Sub

    ''' <summary>
    ''' Only the first matching segment of a different snake is acted on. For example, a bite at
    ''' position 3 of 8 calls Resize(5): segments 1 and 2 become food and 3 is deleted.
    ''' </summary>
    Private Sub KillSnakeAt(ByVal GridX As Integer, ByVal GridY As Integer, ByVal Name As String)
        Dim s As Snake
        Dim Seg As Segment
        Dim x As Integer
        ' Find out whose it is
        For Each s In Snakes
            ' x is the 1-based position counted from the tail.
            x = 0
            For Each Seg In s.Body
                x += 1 ' where am I in the segment sequence
                If Seg.GridX = GridX And Seg.GridY = GridY And Not s.Name = Name Then
                    ' Yes this is it
                    If Seg.SegmentType = "BODY" Then
                        ' Resize it. If it was a head no further action is required.
                        s.Resize(s.Body.Count - x) ' resize so that this segment is the last
                    End If
                    Exit Sub
                End If
            Next Seg
        Next s
    End Sub

End Class
