' Stand-in for the vision library's line edge detection (namespace FVIL.Edge), written from
' LineEdge's calls. The detection is real: a grey profile along the scan line and a difference filter.
Imports FVIL.Data

Namespace FVIL.Edge

    ''' <summary>
    ''' The difference filter: the mean of plus_len + 1 samples from plus_foot ahead minus the mean of
    ''' minus_len + 1 samples from minus_foot behind.
    ''' </summary>
    Public Class CFviEdgeFilter
        Public minus_foot As Integer = 1
        Public plus_foot As Integer = 1
        Public minus_len As Integer
        Public plus_len As Integer
    End Class

    Public Class CFviEdgeData

        Public ReadOnly Property Position As CFviPoint
        Public ReadOnly Property Value As Double

        Friend Sub New(ByVal position As CFviPoint, ByVal value As Double)
            _Position = position
            _Value = value
        End Sub

    End Class

    Public Class CFviLineEdge

        Public Property ScanLine As CFviLineSegment
        Public Property Threshold As Integer
        Public Property LineWidth As Integer
        Public ReadOnly Property Filter As New CFviEdgeFilter
        Public Property Around As Integer
        Public Property [Step] As Integer
        Public ReadOnly SrcImages As CFviImage() = New CFviImage(0) {}
        Public ReadOnly Property Result As New List(Of CFviEdgeData)

        ''' <summary>
        ''' Finds the edges along ScanLine in SrcImages(0), in order from its start to its end.
        ''' </summary>
        Public Sub Execute()
            Dim image As CFviImage = SrcImages(0)
            If image Is Nothing OrElse image.HorzSize * image.VertSize = 0 Then
                Throw New CFviException(ErrorCode.WRONG_FORMAT_ALLOCATION, "FVIL.Edge.CFviLineEdge.Execute")
            End If
            Result.Clear()

            ' The profile: one sample every Step pixels, each the mean of LineWidth pixels across the line.
            Dim interval As Integer = If([Step] > 0, [Step], 1)
            Dim dx As Double = ScanLine.P2.X - ScanLine.P1.X
            Dim dy As Double = ScanLine.P2.Y - ScanLine.P1.Y
            Dim length As Double = System.Math.Sqrt(dx * dx + dy * dy)
            If length > 0 Then
                dx /= length
                dy /= length
            End If
            Dim count As Integer = CInt(System.Math.Floor(length / interval)) + 1
            Dim width As Integer = System.Math.Max(1, LineWidth)
            Dim positions(count - 1) As CFviPoint
            Dim profile(count - 1) As Double
            For k As Integer = 0 To count - 1
                positions(k) = New CFviPoint(ScanLine.P1.X + dx * k * interval, ScanLine.P1.Y + dy * k * interval)
                profile(k) = Double.NaN
                If Inside(image, positions(k).X, positions(k).Y) Then
                    Dim sum As Double = 0
                    Dim n As Integer = 0
                    For j As Integer = 0 To width - 1
                        Dim offset As Double = j - (width - 1) / 2
                        Dim x As Double = positions(k).X - dy * offset
                        Dim y As Double = positions(k).Y + dx * offset
                        If Inside(image, x, y) Then
                            sum += image.Pixel(Nearest(x), Nearest(y))
                            n += 1
                        End If
                    Next
                    profile(k) = sum / n
                End If
            Next

            ' The filter, where both of its ranges lie in the profile (NaN elsewhere).
            Dim values(count - 1) As Double
            For k As Integer = 0 To count - 1
                values(k) = Mean(profile, k + Filter.plus_foot, k + Filter.plus_foot + Filter.plus_len) -
                            Mean(profile, k - Filter.minus_foot - Filter.minus_len, k - Filter.minus_foot)
            Next

            ' An edge reaches Threshold and is the strongest within Around (the first of equals).
            For k As Integer = 0 To count - 1
                Dim strength As Double = System.Math.Abs(values(k))
                If Double.IsNaN(strength) OrElse strength < Threshold Then Continue For
                Dim isEdge As Boolean = True
                For j As Integer = System.Math.Max(0, k - Around) To System.Math.Min(count - 1, k + Around)
                    Dim other As Double = System.Math.Abs(values(j))
                    If other > strength OrElse (j < k AndAlso other = strength) Then isEdge = False
                Next
                If isEdge Then Result.Add(New CFviEdgeData(positions(k), values(k)))
            Next
        End Sub

        Private Shared Function Nearest(ByVal v As Double) As Integer
            Return CInt(System.Math.Floor(v + 0.5))
        End Function

        Private Shared Function Inside(ByVal image As CFviImage, ByVal x As Double, ByVal y As Double) As Boolean
            Return Nearest(x) >= 0 AndAlso Nearest(y) >= 0 AndAlso Nearest(x) < image.HorzSize AndAlso Nearest(y) < image.VertSize
        End Function

        ''' <summary>
        ''' The mean of profile(first .. last); NaN when that range leaves the profile.
        ''' </summary>
        Private Shared Function Mean(ByVal profile As Double(), ByVal first As Integer, ByVal last As Integer) As Double
            If first < 0 OrElse last >= profile.Length Then Return Double.NaN
            Dim sum As Double = 0
            For i As Integer = first To last
                sum += profile(i)
            Next
            Return sum / (last - first + 1)
        End Function

    End Class

End Namespace
