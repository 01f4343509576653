' Stand-in for the vision library's data types (namespace FVIL.Data), written from LineEdge's calls.
Imports System.Drawing.Imaging

Namespace FVIL.Data

    ''' <summary>
    ''' An 8-bit grey image; HorzSize and VertSize are 0 while nothing is allocated.
    ''' </summary>
    Public Class CFviImage

        ''' <summary>
        ''' The pixels are stored as one byte each in a single channel, so only 8-bit grey images
        ''' exist in this stub, whereas the library's image can also hold other pixel types and
        ''' several channels.
        ''' </summary>
        Private m_pixels As Byte() = New Byte() {}

        Public ReadOnly Property HorzSize As Integer
        Public ReadOnly Property VertSize As Integer

        Friend Sub Allocate(ByVal width As Integer, ByVal height As Integer)
            _HorzSize = width
            _VertSize = height
            m_pixels = New Byte(width * height - 1) {}
        End Sub

        Friend Property Pixel(ByVal x As Integer, ByVal y As Integer) As Byte
            Get
                Return m_pixels(y * HorzSize + x)
            End Get
            Set(ByVal value As Byte)
                m_pixels(y * HorzSize + x) = value
            End Set
        End Property

        Friend ReadOnly Property Pixels As Byte()
            Get
                Return m_pixels
            End Get
        End Property

        ''' <summary>
        ''' Takes the luminance of a picture, allocating the picture's size.
        ''' </summary>
        Friend Sub FromBitmap(ByVal picture As Bitmap)
            Allocate(picture.Width, picture.Height)
            Dim argb(m_pixels.Length - 1) As Integer
            Locked(picture, Sub(data) Runtime.InteropServices.Marshal.Copy(data.Scan0, argb, 0, argb.Length))
            For i As Integer = 0 To m_pixels.Length - 1
                Dim c As Integer = argb(i)
                m_pixels(i) = CByte(System.Math.Round(0.299 * ((c >> 16) And 255) + 0.587 * ((c >> 8) And 255) + 0.114 * (c And 255)))
            Next
        End Sub

        Friend Function ToBitmap() As Bitmap
            Dim picture As New Bitmap(HorzSize, VertSize, PixelFormat.Format32bppArgb)
            Dim argb(m_pixels.Length - 1) As Integer
            For i As Integer = 0 To m_pixels.Length - 1
                Dim v As Integer = m_pixels(i)
                argb(i) = &HFF000000 Or (v << 16) Or (v << 8) Or v
            Next
            Locked(picture, Sub(data) Runtime.InteropServices.Marshal.Copy(argb, 0, data.Scan0, argb.Length))
            Return picture
        End Function

        ''' <summary>
        ''' Runs copy on the picture's pixels, locked as 32-bit ARGB.
        ''' </summary>
        Private Shared Sub Locked(ByVal picture As Bitmap, ByVal copy As Action(Of BitmapData))
            Dim data As BitmapData = picture.LockBits(New Rectangle(0, 0, picture.Width, picture.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Try
                copy(data)
            Finally
                picture.UnlockBits(data)
            End Try
        End Sub

    End Class

    Public Class CFviPoint

        Public Property X As Double
        Public Property Y As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub

    End Class

    Public Structure CFviAngle

        Public Property Radian As Double

        Public Property Degree As Double
            Get
                Return Radian * 180.0 / System.Math.PI
            End Get
            Set(ByVal value As Double)
                Radian = value * System.Math.PI / 180.0
            End Set
        End Property

        Public Sub New(ByVal degree As Double)
            Me.Degree = degree
        End Sub

    End Structure

    Public Class CFviLineSegment

        Public ReadOnly Property P1 As CFviPoint
        Public ReadOnly Property P2 As CFviPoint

        Public Sub New(ByVal p1 As CFviPoint, ByVal p2 As CFviPoint)
            _P1 = New CFviPoint(p1.X, p1.Y)
            _P2 = New CFviPoint(p2.X, p2.Y)
        End Sub

        Public Function ToCFviLine() As CFviLine
            Return New CFviLine(P1, P2)
        End Function

    End Class

    ''' <summary>
    ''' The infinite line A x + B y = C through two points.
    ''' </summary>
    Public Class CFviLine

        Friend ReadOnly A, B, C As Double

        Friend Sub New(ByVal p1 As CFviPoint, ByVal p2 As CFviPoint)
            A = p2.Y - p1.Y
            B = p1.X - p2.X
            C = A * p1.X + B * p1.Y
        End Sub

    End Class

End Namespace

Namespace FVIL.Data.Pattern

    Public Enum MaskBit
        bit1 = 1
    End Enum

End Namespace
