' Stand-in for the vision library's image view (namespace FVIL.Forms), written from LineEdge's calls:
' a plain renderer. Display pixel = image pixel x Magnification - scroll bar Value.
Imports System.Drawing.Drawing2D
Imports FVIL.Data
Imports FVIL.GDI

Namespace FVIL.Forms

    Public Enum FocusMode
        NEAREST_CENTER = 0
    End Enum

    Public Class CFviImageView
        Inherits UserControl

        Private m_enableScrollBar As Boolean = True
        Private m_mouseRow As Integer = -1

        Public ReadOnly Property ScrollBarH As New HScrollBar
        Public ReadOnly Property ScrollBarV As New VScrollBar
        Public Property Display As New CFviDisplay
        Public Property Image As CFviImage
        Public Property EnableMouseGrip As Boolean
        Public Property FocusMode As FocusMode

        Public Sub New()
            DoubleBuffered = True
            ScrollBarH.Dock = DockStyle.Bottom
            ScrollBarV.Dock = DockStyle.Right
            Controls.Add(ScrollBarH)
            Controls.Add(ScrollBarV)
            AddHandler ScrollBarH.ValueChanged, Sub(sender, e) Invalidate()
            AddHandler ScrollBarV.ValueChanged, Sub(sender, e) Invalidate()
        End Sub

        Public Property EnableScrollBar As Boolean
            Get
                Return m_enableScrollBar
            End Get
            Set(ByVal value As Boolean)
                m_enableScrollBar = value
                ScrollBarH.Visible = value
                ScrollBarV.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Sets the magnification at which the whole image fits the view.
        ''' </summary>
        Public Sub FitImageSize()
            If Not HasPixels() Then Return
            Dim area As Size = ViewSize()
            Display.Magnification = System.Math.Min(area.Width / Image.HorzSize, area.Height / Image.VertSize)
        End Sub

        ''' <summary>
        ''' Brings the scroll bars' ranges to the scaled image, then repaints.
        ''' </summary>
        Public Overrides Sub Refresh()
            Dim area As Size = ViewSize()
            Dim mag As Double = Display.Magnification
            SetRange(ScrollBarH, If(HasPixels(), CInt(System.Math.Ceiling(Image.HorzSize * mag)), 0), area.Width)
            SetRange(ScrollBarV, If(HasPixels(), CInt(System.Math.Ceiling(Image.VertSize * mag)), 0), area.Height)
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Display.OverlayAscope.Enable Then
                m_mouseRow = CInt(System.Math.Floor((e.Y + ScrollBarV.Value) / Display.Magnification))
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim mag As Double = Display.Magnification
            Dim sx As Integer = ScrollBarH.Value
            Dim sy As Integer = ScrollBarV.Value
            Dim toView As Func(Of Double, Double, PointF) = Function(x, y) New PointF(CSng(x * mag - sx), CSng(y * mag - sy))
            If HasPixels() Then
                Using picture As Bitmap = Image.ToBitmap()
                    g.InterpolationMode = InterpolationMode.NearestNeighbor
                    g.PixelOffsetMode = PixelOffsetMode.Half
                    g.DrawImage(picture, New RectangleF(-sx, -sy, CSng(Image.HorzSize * mag), CSng(Image.VertSize * mag)))
                End Using
            End If
            For Each overlay As CFviOverlay In Display.Overlays
                overlay.Draw(g, toView)
            Next
            ' The A-scope: the grey values of the row under the pointer, 0 at the bottom, 255 at the top.
            If Display.OverlayAscope.Enable AndAlso HasPixels() AndAlso m_mouseRow >= 0 AndAlso m_mouseRow < Image.VertSize AndAlso Image.HorzSize > 1 Then
                Dim height As Single = ViewSize().Height - 1
                Dim graph(Image.HorzSize - 1) As PointF
                For x As Integer = 0 To Image.HorzSize - 1
                    graph(x) = New PointF(toView(x + 0.5, 0).X, height - Image.Pixel(x, m_mouseRow) * height / 255)
                Next
                g.DrawLines(Pens.Lime, graph)
            End If
        End Sub

        Private Function HasPixels() As Boolean
            Return Image IsNot Nothing AndAlso Image.HorzSize * Image.VertSize > 0
        End Function

        Private Function ViewSize() As Size
            If Not EnableScrollBar Then Return ClientSize
            Return New Size(ClientSize.Width - ScrollBarV.Width, ClientSize.Height - ScrollBarH.Height)
        End Function

        Private Shared Sub SetRange(ByVal bar As ScrollBar, ByVal scaled As Integer, ByVal shown As Integer)
            bar.LargeChange = System.Math.Max(1, shown)
            bar.Maximum = System.Math.Max(0, scaled - 1)
            bar.Enabled = scaled > shown
        End Sub

    End Class

End Namespace
