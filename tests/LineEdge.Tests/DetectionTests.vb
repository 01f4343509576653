''' <summary>
''' Checks edge detection along the scan line on the grabbed Sample.png, reading the result list
''' through Rows and the marks through the overlay's Figures. Each row holds the edge number, X, Y
''' and a signed strength: a step from 60 up to 200 gives +140, and the step back down gives -140.
''' Each test changes one parameter box, threshold, around, minus length or line width, and shows
''' which edges appear or vanish. The marks come in pairs for each edge, a cross followed by its
''' number, and the selection test relies on that order.
''' </summary>
Public Class DetectionTests

    ''' <summary>
    ''' A window that has grabbed stubs/Sample.png (grey 60 with bars of 200 at x 160-239 and 320-399
    ''' and of 140 at 480-519) with the scan line across the bars at y = 240.
    ''' </summary>
    Private Shared Function Grabbed() As MainWindow
        Dim window As New MainWindow()
        window.Click("ButtonGrabOne")
        ' The line is set after the grab and runs from x 100 to 600 at mid height, so it crosses
        ' all three bars and their six steps.
        window.Line.SX = 100
        window.Line.SY = 240
        window.Line.EX = 600
        window.Line.EY = 240
        Return window
    End Function

    <Fact>
    Public Sub Detection_ListsAndMarksTheEdgesAlongTheLine()
        Using window As MainWindow = Grabbed()
            window.Click("ButtonDetection")
            Assert.Empty(window.Messages)
            ' Edge 0 is at x 159, the last grey pixel before the bar that starts at 160, with
            ' strength 200 - 60 = 140.
            Assert.Equal({"0", "159.00", "240.00", "140.00"}, window.Rows()(0))
            Assert.Equal({"159.00", "239.00", "319.00", "399.00", "479.00", "519.00"}, window.Rows().Select(Function(r) r(1)))
            ' The 140 bar gives 140 - 60 = 80 each way, weaker than the steps of the 200 bars.
            Assert.Equal({"140.00", "-140.00", "140.00", "-140.00", "80.00", "-80.00"}, window.Rows().Select(Function(r) r(3)))
            Dim marks As List(Of FVIL.GDI.CFviGdiFigure) = window.Member(Of FVIL.GDI.CFviOverlay)("m_overlay").Figures
            ' Six edges with two marks each; marks 10 and 11 are the last edge's cross at (519,
            ' 240) and its label, numbered from 0.
            Assert.Equal(12, marks.Count)
            Dim cross As FVIL.GDI.CFviGdiPoint = Assert.IsType(Of FVIL.GDI.CFviGdiPoint)(marks(10))
            Assert.Equal({519.0, 240.0}, {cross.X, cross.Y})
            Assert.Equal(FVIL.GDI.FigureStyle.figureCross, cross.Style)
            Assert.Equal(Color.Red, cross.Pen.Color)
            Assert.Equal("5", Assert.IsType(Of FVIL.GDI.CFviGdiString)(marks(11)).Text)
        End Using
    End Sub

    <Fact>
    Public Sub HigherThreshold_DropsTheWeakEdges()
        Using window As MainWindow = Grabbed()
            ' Threshold 100 lies between 80 and 140, so only the two edges of the 140 bar drop
            ' out.
            window.SetValue("NumericUpDownThreshold", 100)
            window.Click("ButtonDetection")
            Assert.Equal({"159.00", "239.00", "319.00", "399.00"}, window.Rows().Select(Function(r) r(1)))
        End Using
    End Sub

    <Fact>
    Public Sub AroundZero_KeepsEqualNeighbours_WiderAroundKeepsTheFirst()
        Using window As MainWindow = Grabbed()
            ' With around 0 each step is listed at two neighbouring positions, 12 rows for 6 steps
            ' starting at 159 and 160; the default keeps only the first position of each.
            window.SetValue("NumericUpDownAround", 0)
            window.Click("ButtonDetection")
            Assert.Equal(12, window.Rows().Length)
            Assert.Equal({"159.00", "160.00"}, window.Rows().Take(2).Select(Function(r) r(1)))
        End Using
    End Sub

    <Fact>
    Public Sub MinusLength_AveragesItsSide_AndOnlyFiltersThatStayInTheProfileCount()
        Using window As MainWindow = Grabbed()
            window.Line.SX = 157
            ' With the line starting at 157, the mean for 161 is (60 + 60 + 60 + 200) / 4 = 95,
            ' giving 105, and the row count stays at six.
            window.SetValue("NumericUpDownMinusLen", 3)
            window.Click("ButtonDetection")
            ' 159 and 160 reach before the line's start; 161 has 200 minus the mean of 60, 60, 60, 200.
            Assert.Equal({"0", "161.00", "240.00", "105.00"}, window.Rows()(0))
            Assert.Equal(6, window.Rows().Length)
        End Using
    End Sub

    <Fact>
    Public Sub LineWidth_AveragesAcrossTheLine()
        ' Black, white from x = 50 and y = 51: the scan line at y = 50 runs just above the white.
        Dim file As String = MainWindow.Picture("step.png", 100, 100, Sub(g)
                                                                          g.Clear(Color.Black)
                                                                          g.FillRectangle(Brushes.White, 50, 51, 50, 49)
                                                                      End Sub)
        Using window As New MainWindow(ini:="", useFile:=True)
            window.AnswerFile(file)
            window.Click("ButtonLoadImageFile")
            window.Line.SX = 10
            window.Line.SY = 50
            window.Line.EX = 90
            window.Line.EY = 50
            window.Click("ButtonDetection")
            ' With width 1 only row 50 is read, and it is all black, so there is no edge.
            Assert.Empty(window.Rows())
            ' Width 3 averages rows 49 to 51, so x 50 gives (0 + 0 + 255) / 3 = 85, an edge at x
            ' 49 of strength 85.
            window.SetValue("NumericUpDownLineWidth", 3)
            window.Click("ButtonDetection")
            Assert.Equal({"49.00", "50.00", "85.00"}, window.Rows().Single().Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub NoImage_ShowsTheLibraryError_AndListsNothing()
        Using window As New MainWindow(ini:="", useFile:=True)
            window.Click("ButtonDetection")
            ' Nothing was grabbed or loaded, so the library's error is the only message.
            Assert.Equal({"ErrorCode=WRONG_FORMAT_ALLOCATION"}, window.Messages)
            Assert.Empty(window.Rows())
        End Using
    End Sub

    <Fact>
    Public Sub ResultSelection_LeavesOnlyTheSelectedMarks()
        Using window As MainWindow = Grabbed()
            window.Click("ButtonDetection")
            Dim list As ListView = window.Member(Of ListView)("ListViewResult")
            Dim marks As List(Of FVIL.GDI.CFviGdiFigure) = window.Member(Of FVIL.GDI.CFviOverlay)("m_overlay").Figures
            ' The list keeps no selection until its window exists, as it does on a shown form.
            Assert.NotEqual(IntPtr.Zero, list.Handle)
            ' Row 2 is the edge at 319, whose cross and label are marks 4 and 5.
            list.Items(2).Selected = True
            ' The marks follow the selection on mouse up, so a mouse up is raised after each
            ' change.
            MainWindow.RunOn(list, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal({4, 5}, Enumerable.Range(0, marks.Count).Where(Function(i) marks(i).Enable))
            list.Items(2).Selected = False
            MainWindow.RunOn(list, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(marks.All(Function(m) m.Enable))
        End Using
    End Sub

End Class
