''' <summary>
''' Drives a MainWindow through simulated clicks, drags, mouse moves and a held Control key, then
''' checks where the overlay line segment ends up and what detection reports for it. Each test
''' builds its own window in a Using block, so no line position or overlay setting carries over
''' between tests. Ends rounds the segment's four coordinates so that values passed through
''' display-to-image conversion compare exactly with the expected whole numbers.
''' </summary>
Public Class ScanLineTests

    ''' <summary>
    ''' Returns start X, start Y, end X, end Y rounded to six decimal places, the fixed order every
    ''' assertion in this class uses.
    ''' </summary>
    Private Shared Function Ends(ByVal line As FVIL.GDI.CFviGdiLineSegment) As Double()
        Return {line.SX, line.SY, line.EX, line.EY}.Select(Function(v) System.Math.Round(v, 6)).ToArray()
    End Function

    <Fact>
    Public Sub DraggingTheEnds_MovesTheLine_ThatDetectionScans()
        Using window As New MainWindow()
            ' The first drag starts at the start end (0,0) and takes it to (100,240). The second
            ' drag starts at the old end end (100,100) and takes it to (600,240), which leaves a
            ' horizontal line.
            window.Click("ButtonGrabOne")
            window.Drag(0, 0, 100, 240)
            window.Drag(100, 100, 600, 240)
            Assert.Equal({100.0, 240.0, 600.0, 240.0}, Ends(window.Line))
            window.Click("ButtonDetection")
            ' Detection yields six rows. Each row's third cell reads 240.00, the Y shared by both
            ' ends.
            Assert.Equal(6, window.Rows().Length)
            Assert.All(window.Rows(), Sub(row) Assert.Equal("240.00", row(2)))
        End Using
    End Sub

    ''' <summary>
    ''' The line (0,0)-(100,100) is pressed at a display point and dragged by (20, 10) display pixels.
    ''' </summary>
    <Theory>
    <InlineData(True, 1.0, 2, 1, "Cross", 20.0, 10.0, 100.0, 100.0)>
    <InlineData(True, 1.0, 99, 101, "Cross", 0.0, 0.0, 120.0, 110.0)>
    <InlineData(True, 1.0, 50, 52, "SizeAll", 20.0, 10.0, 120.0, 110.0)>
    <InlineData(True, 1.0, 80, 20, "Default", 0.0, 0.0, 100.0, 100.0)>
    <InlineData(True, 2.0, 200, 200, "Cross", 0.0, 0.0, 110.0, 105.0)>
    <InlineData(False, 1.0, 2, 1, "Default", 0.0, 0.0, 100.0, 100.0)>
    Public Sub Grip_NearAnEndMovesIt_ElsewhereOnTheLineMovesAll(ByVal active As Boolean, ByVal magnification As Double, ByVal x As Integer, ByVal y As Integer,
                                                                ByVal cursor As String, ByVal sx As Double, ByVal sy As Double, ByVal ex As Double, ByVal ey As Double)
        ' Cases in order: a press near the start end shows Cross and moves only that end. A press
        ' near the end end moves only it. A press mid-line shows SizeAll and moves the whole line
        ' by (20,10). A press off the line shows Default and moves nothing. An inactive overlay
        ' ignores the pointer.
        Using window As New MainWindow()
            window.Member(Of WIL.GDI.FigureOverlay)("m_FigureOverlay").Active = active
            ' At magnification 2, display (200,200) is image (100,100), the end end. The (20,10)
            ' display drag then moves it by only (10,5) image pixels, to (110,105).
            window.View.Display.Magnification = magnification
            ' A move with no button pressed sets the cursor before any press, so the cursor shows
            ' which grip the later drag will take.
            MainWindow.RunOn(window.View, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
            ' The expected cursor is looked up by property name on Cursors, so each InlineData
            ' string must match a property of Cursors.
            Assert.Equal(GetType(Cursors).GetProperty(cursor).GetValue(Nothing), window.View.Cursor)
            window.Drag(x, y, x + 20, y + 10)
            Assert.Equal({sx, sy, ex, ey}, Ends(window.Line))
        End Using
    End Sub

    <Fact>
    Public Sub ControlHeldAtThePress_TurnsTheLineAboutItsCentre_WhileAButtonHasTheFocus()
        Using window As New MainWindow()
            window.Form.ActiveControl = window.Member(Of Button)("ButtonDetection")
            ' Control is held while keyboard focus sits on a button rather than on the view, and
            ' the drag still turns the line.
            MainWindow.HoldControl(True)
            Try
                ' About the centre (50, 50) the pointer turns from 45 to 135 degrees.
                window.Drag(100, 100, 0, 100)
            Finally
                ' Releasing Control in Finally keeps the key from staying held if an assertion
                ' inside the Try fails.
                MainWindow.HoldControl(False)
            End Try
            ' A turn of +90 degrees about (50,50) takes (0,0) to (100,0) and (100,100) to (0,100).
            Assert.Equal({100.0, 0.0, 0.0, 100.0}, Ends(window.Line))
            ' With Control released, the drag from the end end at (0,100) moves only that end, by
            ' 10 in X.
            window.Drag(0, 100, 10, 100)
            Assert.Equal({100.0, 0.0, 10.0, 100.0}, Ends(window.Line))
        End Using
    End Sub

End Class
