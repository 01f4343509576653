' Stand-in for the vision library's drawing types (namespace FVIL.GDI), written from LineEdge's calls:
' the designer's property bags and a plain renderer of the figures that the program draws.
Imports FVIL.Data

Namespace FVIL.GDI

    Public Enum BackBufferMode
        BackBufferNone = 0
    End Enum

    Public Enum HatchStyle
        HatchBDiagonal = 0
    End Enum

    Public Enum BrushStyle
        Solid = 0
    End Enum

    Public Enum BkMode
        BkModeNone = 0
        BkModeTransparent
    End Enum

    Public Enum ScalingMode
        DisplayOnly = 0
    End Enum

    Public Enum MaskCursorMode
        DrawMask = 0
    End Enum

    Public Enum PenStyle
        Solid = 0
    End Enum

    Public Enum FigureStyle
        figurePoint = 0
        figureCross
    End Enum

    ''' <summary>
    ''' Horizontal and vertical flags: HCenter Or VCenter (10) is the centre of the 3 x 3 grid.
    ''' </summary>
    <Flags()> Public Enum TextAlign
        Left = 0
        Right = 1
        HCenter = 2
        Top = 0
        Bottom = 4
        VCenter = 8
    End Enum

    Public Class CFviGdiPen
        Inherits CFviObject
        Public Property Color As Color = Color.White
        Public Property Style As PenStyle
        Public Property Width As UInt32 = 1
    End Class

    Public Class CFviGdiBrush
        Inherits CFviObject
        Public Property Color As Color
        Public Property Style As BrushStyle
        Public Property Hatch As HatchStyle
    End Class

    ''' <summary>
    ''' A figure of an overlay; toView maps an image point to the display.
    ''' </summary>
    Public MustInherit Class CFviGdiFigure
        Inherits CFviObject

        Public Property Enable As Boolean = True
        Public Property [Select] As Boolean
        Public Property BkColor As Color
        Public Property BkMode As BkMode
        Public Property Pen As New CFviGdiPen
        Public Property Brush As New CFviGdiBrush

        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))

        Friend Function NewPen() As System.Drawing.Pen
            Return New System.Drawing.Pen(Pen.Color, Pen.Width)
        End Function

    End Class

    Public Class CFviGdiLineSegment
        Inherits CFviGdiFigure

        Public Property SX As Double
        Public Property SY As Double
        Public Property EX As Double
        Public Property EY As Double

        Public Function ToCFviLineSegment() As CFviLineSegment
            Return New CFviLineSegment(New CFviPoint(SX, SY), New CFviPoint(EX, EY))
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))
            Using linePen As System.Drawing.Pen = NewPen()
                g.DrawLine(linePen, toView(SX, SY), toView(EX, EY))
            End Using
        End Sub

    End Class

    Public Class CFviGdiPoint
        Inherits CFviGdiFigure

        Public Property X As Double
        Public Property Y As Double
        Public Property Size As Size
        Public Property Style As FigureStyle

        Public Sub New()
        End Sub

        Public Sub New(ByVal point As CFviPoint)
            X = point.X
            Y = point.Y
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))
            Dim c As PointF = toView(X, Y)
            Dim w As Single = Size.Width / 2.0F
            Dim h As Single = Size.Height / 2.0F
            Using pointPen As System.Drawing.Pen = NewPen()
                If Style = FigureStyle.figureCross Then
                    g.DrawLine(pointPen, c.X - w, c.Y, c.X + w, c.Y)
                    g.DrawLine(pointPen, c.X, c.Y - h, c.X, c.Y + h)
                Else
                    g.DrawRectangle(pointPen, c.X - w, c.Y - h, Size.Width, Size.Height)
                End If
            End Using
        End Sub

    End Class

    Public Class CFviGdiString
        Inherits CFviGdiFigure

        Public Property Text As String = ""
        Public Property Position As New CFviPoint
        Public Property Align As TextAlign
        Public Property Color As Color

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))
            Using format As New StringFormat, textBrush As New SolidBrush(Color)
                format.Alignment = Placement(Align, TextAlign.HCenter, TextAlign.Right)
                format.LineAlignment = Placement(Align, TextAlign.VCenter, TextAlign.Bottom)
                g.DrawString(Text, Control.DefaultFont, textBrush, toView(Position.X, Position.Y), format)
            End Using
        End Sub

        Private Shared Function Placement(ByVal align As TextAlign, ByVal center As TextAlign, ByVal far As TextAlign) As StringAlignment
            If (align And center) = center Then Return StringAlignment.Center
            If (align And far) = far Then Return StringAlignment.Far
            Return StringAlignment.Near
        End Function

    End Class

    Public Class CFviGdiRectangle
        Inherits CFviGdiFigure

        Public Property Left As Double
        Public Property Top As Double
        Public Property Right As Double
        Public Property Bottom As Double
        Public Property FillAlpha As Byte
        Public Property FillColor As Color
        Public Property FillEnable As Boolean
        Public Property RoundSize As Size

        ''' <summary>
        ''' This stub draws only the outline and ignores FillEnable, FillColor, FillAlpha and
        ''' RoundSize, whereas the library fills and rounds the rectangle as those properties ask.
        ''' </summary>
        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))
            Dim p1 As PointF = toView(Left, Top)
            Dim p2 As PointF = toView(Right, Bottom)
            Using rectanglePen As System.Drawing.Pen = NewPen()
                g.DrawRectangle(rectanglePen, p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
            End Using
        End Sub

    End Class

    ''' <summary>
    ''' A layer of figures over the image; only the enabled figures are drawn.
    ''' </summary>
    Public Class CFviOverlay
        Inherits CFviObject

        Public ReadOnly Property Figures As New List(Of CFviGdiFigure)

        Friend Sub Draw(ByVal g As Graphics, ByVal toView As Func(Of Double, Double, PointF))
            For Each figure As CFviGdiFigure In Figures
                If figure.Enable Then figure.Draw(g, toView)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' The members that the designer sets on the display's built-in overlays.
    ''' </summary>
    Public Class CFviDrawBase
        Inherits CFviObject
        Public Property Active As Boolean
        Public Property Enable As Boolean
        Public Property Scaling As Boolean
        Public Property ScalingMode As ScalingMode
    End Class

    ''' <summary>
    ''' With Enable, the image view draws the grey profile of the row under the mouse pointer.
    ''' </summary>
    Public Class CFviDrawAscope
        Inherits CFviDrawBase
    End Class

    Public Class CFviDrawGrid
        Inherits CFviDrawBase
    End Class

    Public Class CFviDrawProcarea
        Inherits CFviDrawBase
    End Class

    Public Class CFviDrawPatternModify
        Inherits CFviDrawBase
        Public Property ColorEssential As Color
        Public Property ColorMask As Color
        Public Property MaskBit As Pattern.MaskBit
        Public Property MaskCursorMode As MaskCursorMode
        Public Property MaskCursorSize As Size
    End Class

    Public Class CFviDrawPatternRegist
        Inherits CFviDrawBase
        Public Property CenterMark As CFviGdiPoint
        Public Property RegistRect As CFviGdiRectangle
    End Class

    ''' <summary>
    ''' What the image view shows: the magnification and the overlays, drawn in the order added.
    ''' </summary>
    Public Class CFviDisplay
        Inherits CFviObject
        Public ReadOnly Property Overlays As New List(Of CFviOverlay)
        Public Property Magnification As Double = 1
        Public Property OverlayAscope As New CFviDrawAscope
        Public Property OverlayGrid As New CFviDrawGrid
        Public Property OverlayPatternModify As New CFviDrawPatternModify
        Public Property OverlayPatternRegist As New CFviDrawPatternRegist
        Public Property OverlayProcarea As New CFviDrawProcarea
        Public Property BackBufferMode As BackBufferMode
        Public Property BackBufferSize As Size
        Public Property Background As CFviGdiBrush
        Public Property BkColor As Color
        Public Property BkMode As BkMode
        Public Property DisplayChannel As ChannelID
        Public Property DisplayRect As Rectangle
        Public Property EssentialMaskColor As Color
        Public Property EssentialMaskEnable As Boolean
        Public Property HalftoneMode As Boolean
        Public Property ImageSize As Size
        Public Property MaskAlpha As Byte
        Public Property MaskColor As Color
        Public Property MaskEnable As Boolean
        Public Property PixelMode As PixelMode
    End Class

End Namespace
