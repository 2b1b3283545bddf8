' The example host: does PowerPoint's part with the stand-ins in stubs/. It opens a presentation of
' three blank slides, loads PelreVo as the VSTO runtime does, creates its ribbon, and then takes
' typed commands (see help). Dialogs and messages the add-in opens are real, modal windows.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Module Program

    Dim app As Application
    Dim ribbons As New List(Of RibbonBase)

    <STAThread>
    Sub Main()
        ' PowerPoint with one presentation of three blank slides (960 x 540), slide 1 selected.
        app = New Application
        Dim pres As Presentation = app.Presentations.Add()
        For i As Integer = 1 To 3
            pres.Slides.Add(i, PpSlideLayout.ppLayoutBlank)
        Next
        app.ActiveWindow.View.GotoSlide(1)

        ' Load the add-in: Initialize, InitializeDataBindings, FinishInitialization (Startup).
        Dim addIn As IEntryPoint = New PelreVo.ThisAddIn(New Microsoft.Office.Tools.StandInFactory, New Microsoft.Office.Tools.StandInServiceProvider)
        addIn.Initialize()
        addIn.InitializeDataBindings()
        addIn.FinishInitialization()

        ' Create the add-in's ribbons and show them (Load).
        For Each t As Type In GetType(PelreVo.ThisAddIn).Assembly.GetTypes()
            If t.IsSubclassOf(GetType(RibbonBase)) AndAlso Not t.IsAbstract Then
                Dim r As RibbonBase = CType(Activator.CreateInstance(t), RibbonBase)
                r.PerformLoad()
                ribbons.Add(r)
            End If
        Next

        Console.WriteLine("PelreVo loaded. Type help for the commands.")
        Do
            Console.Write("> ")
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Exit Do
            ' Commands from a file or a pipe are echoed, so that the output reads as a session.
            If Console.IsInputRedirected Then Console.WriteLine(line)
            Dim words() As String = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Continue Do
            If words(0).ToLower = "quit" Then Exit Do
            Try
                RunCommand(words)
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.Message)
            End Try
            ' Handle the pending window messages (paint, hide), as PowerPoint's message loop would.
            System.Windows.Forms.Application.DoEvents()
        Loop

        addIn.OnShutdown()
    End Sub

    Private Sub RunCommand(ByVal words() As String)
        Select Case words(0).ToLower
            Case "help"
                Console.WriteLine("list                ribbon tabs, groups and controls")
                Console.WriteLine("click NAME          click the ribbon button NAME")
                Console.WriteLine("slide N             select slide N")
                Console.WriteLine("shapes              every slide and its shapes")
                Console.WriteLine("resize NAME W H     resize shape NAME on the selected slide, as a drag")
                Console.WriteLine("show | next | end   begin the slide show, next click, end the show")
                Console.WriteLine("quit                unload the add-in and exit")
            Case "list"
                For Each r As RibbonBase In ribbons
                    For Each rt As RibbonTab In r.Tabs
                        PrintControl(rt, "")
                        For Each grp As RibbonGroup In rt.Groups
                            PrintControl(grp, "  ")
                            For Each c As RibbonControl In grp.Items
                                PrintControl(c, "    ")
                            Next
                        Next
                    Next
                Next
            Case "click"
                Dim button As RibbonButton = TryCast(FindControl(words(1)), RibbonButton)
                If button Is Nothing Then Throw New ArgumentException("No ribbon button named " & words(1) & ".")
                button.PerformClick()
            Case "slide"
                app.ActiveWindow.View.GotoSlide(CInt(words(1)))
            Case "shapes"
                For Each sl As Slide In app.ActivePresentation.Slides
                    Console.WriteLine("Slide " & sl.SlideIndex)
                    For Each shp As Shape In sl.Shapes
                        PrintShape(shp, "  ")
                    Next
                Next
            Case "resize"
                app.ActiveWindow.Selection.SlideRange.Shapes(words(1)).UserResize(CSng(words(2)), CSng(words(3)))
            Case "show"
                app.ActivePresentation.SlideShowSettings.Run()
            Case "next"
                app.ActivePresentation.SlideShowWindow.View.Next()
            Case "end"
                app.ActivePresentation.SlideShowWindow.View.Exit()
            Case Else
                Console.WriteLine("Unknown command; type help.")
        End Select
        If words(0).ToLower = "show" Or words(0).ToLower = "next" Or words(0).ToLower = "end" Then ShowPosition()
    End Sub

    ' The show's slide, or that the show has ended.
    Private Sub ShowPosition()
        If app.SlideShowWindows.Count = 0 Then
            Console.WriteLine("The slide show has ended.")
        Else
            Dim v As SlideShowView = app.ActivePresentation.SlideShowWindow.View
            Console.WriteLine("Showing slide " & v.Slide.SlideIndex & ", click " & v.GetClickIndex())
        End If
    End Sub

    Private Function FindControl(ByVal name As String) As RibbonControl
        For Each r As RibbonBase In ribbons
            For Each rt As RibbonTab In r.Tabs
                For Each grp As RibbonGroup In rt.Groups
                    For Each c As RibbonControl In grp.Items
                        If c.Name = name Then Return c
                    Next
                Next
            Next
        Next
        Return Nothing
    End Function

    Private Sub PrintControl(ByVal c As RibbonControl, ByVal indent As String)
        Console.WriteLine(indent & c.Name & " """ & c.Label & """" & If(c.Visible, " visible", " hidden"))
    End Sub

    Private Sub PrintShape(ByVal shp As Shape, ByVal indent As String)
        Console.WriteLine(indent & shp.Name & ": """ & shp.TextFrame.TextRange.Text & """ at " & shp.Left & "," & shp.Top &
                          " size " & shp.Width & "x" & shp.Height & If(shp.Visible = MsoTriState.msoFalse, " hidden", " visible") &
                          ", alt """ & shp.AlternativeText & """")
        If shp.PictureSource IsNot Nothing Then Console.WriteLine(indent & "  picture " & shp.PictureSource)
        If shp.HasChart = MsoTriState.msoTrue Then
            Dim cells As New List(Of String)
            shp.Chart.ChartData.Activate()
            For Each cell In shp.Chart.ChartData.Workbook.Sheets(1).UsedCells()
                cells.Add(cell.Key & "=" & CStr(cell.Value))
            Next
            Console.WriteLine(indent & "  chart " & String.Join(" ", cells))
        End If
        If shp.Type = MsoShapeType.msoGroup Then
            For Each member As Shape In shp.GroupItems
                PrintShape(member, indent & "  ")
            Next
        End If
    End Sub

End Module
