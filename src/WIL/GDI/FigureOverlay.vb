Namespace WIL.GDI

    ''' <summary>
    ''' An overlay whose line segments the user edits with the mouse while Active: dragging near an end
    ''' point moves that end, dragging elsewhere on the segment moves it whole, and with Control held at the
    ''' press of the mouse button the segment turns about its centre.
    ''' </summary>
    Public Class FigureOverlay
        Inherits FVIL.GDI.CFviOverlay
        Implements IFigureHandling

        Public Const GripNone As Integer = 0
        Public Const GripStart As Integer = 1
        Public Const GripEnd As Integer = 2
        Public Const GripBody As Integer = 3

        ''' <summary>
        ''' How near, in display pixels, the pointer must be to take a grip.
        ''' </summary>
        Private Const GripDistance As Double = 5.0

        Public Property Active As Boolean

        Private m_view As FVIL.Forms.CFviImageView
        Private m_mouse As MouseInfo

        Public Sub AddMouseEventHandler(ByVal view As FVIL.Forms.CFviImageView)
            m_view = view
            AddHandler view.MouseDown, AddressOf View_MouseDown
            AddHandler view.MouseMove, AddressOf View_MouseMove
            AddHandler view.MouseUp, Sub(sender, e) m_mouse.Grip = GripNone
        End Sub

        Public Function ChangeCursor(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, _
            ByVal iGripPosition As Integer) As Object Implements IFigureHandling.ChangeCursor
            Select Case iGripPosition
                Case GripStart, GripEnd
                    Return Cursors.Cross
                Case GripBody
                    Return Cursors.SizeAll
                Case Else
                    Return Cursors.Default
            End Select
        End Function

        ''' <summary>
        ''' Moves the gripped end or the whole segment by the pointer's move from info.Last, or in Rotate
        ''' mode turns it about its centre by the pointer's change of angle about that centre.
        ''' </summary>
        Public Function ModifyFigure(ByVal current As FVIL.Data.CFviPoint, ByVal info As MouseInfo, _
            ByVal key As KeyboardInfo) As Boolean Implements IFigureHandling.ModifyFigure
            If Not Active OrElse info.Grip = GripNone Then Return False
            Dim line As FVIL.GDI.CFviGdiLineSegment = TryCast(Figures(info.Figure), FVIL.GDI.CFviGdiLineSegment)
            If line Is Nothing Then Return False

            Dim start As New FVIL.Data.CFviPoint(line.SX, line.SY)
            Dim [end] As New FVIL.Data.CFviPoint(line.EX, line.EY)
            If info.Mode = FigureHandlingMode.Rotate Then
                Dim center As FVIL.Data.CFviPoint = Math.Center(start, [end])
                Dim turn As FVIL.Data.CFviAngle = Math.Subtraction(Math.Angle(current, center), Math.Angle(info.Last, center))
                start = Rotate(start, center, turn)
                [end] = Rotate([end], center, turn)
            Else
                ' Math.Subtraction writes into its first operand; current stays, as it becomes the next Last.
                Dim move As FVIL.Data.CFviPoint = Math.Subtraction(New FVIL.Data.CFviPoint(current.X, current.Y), info.Last)
                If info.Grip <> GripEnd Then start = Math.Addition(start, move)
                If info.Grip <> GripStart Then [end] = Math.Addition([end], move)
            End If
            line.SX = start.X
            line.SY = start.Y
            line.EX = [end].X
            line.EY = [end].Y
            Return True
        End Function

        Private Sub View_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not Active OrElse e.Button <> MouseButtons.Left Then Return
            m_mouse.Last = ToImage(e.Location)
            m_mouse.Grip = FindGrip(m_mouse.Last, m_mouse.Figure)
            ' Control is read from the keyboard itself, wherever the focus is.
            m_mouse.Mode = If((Control.ModifierKeys And Keys.Control) = Keys.Control, FigureHandlingMode.Rotate, FigureHandlingMode.Normal)
        End Sub

        Private Sub View_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not Active Then Return
            Dim current As FVIL.Data.CFviPoint = ToImage(e.Location)
            If m_mouse.Grip = GripNone Then
                Dim figure As Integer
                m_view.Cursor = CType(ChangeCursor(sender, e, FindGrip(current, figure)), Cursor)
            ElseIf ModifyFigure(current, m_mouse, Nothing) Then
                m_mouse.Last = current
                m_view.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' The grip that an image point takes on the topmost figure that it reaches, and that figure.
        ''' </summary>
        Private Function FindGrip(ByVal point As FVIL.Data.CFviPoint, ByRef figure As Integer) As Integer
            ' The figure drawn last lies on top, so it is looked at first.
            For i As Integer = Figures.Count - 1 To 0 Step -1
                Dim grip As Integer = GripAt(i, point)
                If grip <> GripNone Then
                    figure = i
                    Return grip
                End If
            Next
            Return GripNone
        End Function

        ''' <summary>
        ''' The grip that an image point takes on figure i: its start, its end, or elsewhere on it.
        ''' </summary>
        Private Function GripAt(ByVal i As Integer, ByVal point As FVIL.Data.CFviPoint) As Integer
            Dim line As FVIL.GDI.CFviGdiLineSegment = TryCast(Figures(i), FVIL.GDI.CFviGdiLineSegment)
            If line Is Nothing OrElse Not line.Enable Then Return GripNone
            Dim reach As Double = GripDistance / m_view.Display.Magnification
            If Distance(point, line.SX, line.SY) <= reach Then Return GripStart
            If Distance(point, line.EX, line.EY) <= reach Then Return GripEnd
            Dim dx As Double = line.EX - line.SX
            Dim dy As Double = line.EY - line.SY
            Dim t As Double = 0
            If dx <> 0 Or dy <> 0 Then
                t = System.Math.Max(0, System.Math.Min(1, ((point.X - line.SX) * dx + (point.Y - line.SY) * dy) / (dx * dx + dy * dy)))
            End If
            If Distance(point, line.SX + t * dx, line.SY + t * dy) <= reach Then Return GripBody
            Return GripNone
        End Function

        Private Function ToImage(ByVal location As Point) As FVIL.Data.CFviPoint
            Dim mag As Double = m_view.Display.Magnification
            Return New FVIL.Data.CFviPoint((location.X + m_view.ScrollBarH.Value) / mag, (location.Y + m_view.ScrollBarV.Value) / mag)
        End Function

        Private Shared Function Distance(ByVal point As FVIL.Data.CFviPoint, ByVal x As Double, ByVal y As Double) As Double
            Return System.Math.Sqrt((point.X - x) ^ 2 + (point.Y - y) ^ 2)
        End Function

        Private Shared Function Rotate(ByVal point As FVIL.Data.CFviPoint, ByVal center As FVIL.Data.CFviPoint, _
            ByVal turn As FVIL.Data.CFviAngle) As FVIL.Data.CFviPoint
            Dim offset As FVIL.Data.CFviPoint = Math.Subtraction(point, center)
            Dim cos As Double = System.Math.Cos(turn.Radian)
            Dim sin As Double = System.Math.Sin(turn.Radian)
            Return Math.Addition(New FVIL.Data.CFviPoint(offset.X * cos - offset.Y * sin, offset.X * sin + offset.Y * cos), center)
        End Function

    End Class

End Namespace
