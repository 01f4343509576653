' Stand-in for the vision library's caliper functions (namespace FVIL.Caliper), written from
' LineEdge's calls.
Imports FVIL.Data

Namespace FVIL.Caliper

    Public Class [Function]

        ''' <summary>
        ''' The rectangle whose corners are l1∩l2, l2∩l3, l3∩l4 and l4∩l1.
        ''' </summary>
        Public Shared Function Rectangle(ByVal l1 As CFviLine, ByVal l2 As CFviLine, ByVal l3 As CFviLine, ByVal l4 As CFviLine) As CFviRectangle
            Dim corners As CFviPoint() = {Cross(l1, l2), Cross(l2, l3), Cross(l3, l4), Cross(l4, l1)}
            Dim center As New CFviPoint(0, 0)
            For Each corner As CFviPoint In corners
                center.X += corner.X / 4
                center.Y += corner.Y / 4
            Next
            Return New CFviRectangle(center)
        End Function

        Private Shared Function Cross(ByVal l1 As CFviLine, ByVal l2 As CFviLine) As CFviPoint
            Dim det As Double = l1.A * l2.B - l2.A * l1.B
            If System.Math.Abs(det) < 0.000000001 Then
                Throw New CFviException(ErrorCode.INVALID_PARAMETER, "FVIL.Caliper.Function.Rectangle")
            End If
            Return New CFviPoint((l1.C * l2.B - l2.C * l1.B) / det, (l1.A * l2.C - l2.A * l1.C) / det)
        End Function

    End Class

    ''' <summary>
    ''' This stub keeps only the centre, the mean of the four corner crossings, whereas the
    ''' library's rectangle result describes the rectangle's full shape and not just one point.
    ''' </summary>
    Public Class CFviRectangle

        Public ReadOnly Property Center As CFviPoint

        Friend Sub New(ByVal center As CFviPoint)
            _Center = center
        End Sub

    End Class

End Namespace
