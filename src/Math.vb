''' <summary>
''' Gathers shared helpers for FVIL points, FVIL angles and lists of doubles. It offers point and
''' angle arithmetic by component, midpoints, the centre of a four-sided outline, the direction of a
''' point around an axis, and the index of the smallest or largest value. The addition, subtraction
''' and inversion helpers write their result into their first argument and return that same
''' argument. They do not build a new value. None of the shared methods keeps state between calls.
''' </summary>
Public Class Math

    Public b() As Object

    ''' <summary>
    ''' 加算します。
    ''' </summary>
    ''' <param name="ope1">被演算数</param>
    ''' <param name="ope2">演算数</param>
    ''' <returns>演算結果</returns>
    Public Shared Function Addition(ByVal ope1 As FVIL.Data.CFviPoint, ByVal ope2 As FVIL.Data.CFviPoint) As FVIL.Data.CFviPoint

        ' Adds ope2 into ope1 one component at a time and hands ope1 back, so the first operand
        ' itself carries the sum.
        ope1.X += ope2.X
        ope1.Y += ope2.Y

        Return ope1

    End Function

    ''' <summary>
    ''' 減算します。
    ''' </summary>
    ''' <param name="ope1">被演算数</param>
    ''' <param name="ope2">演算数</param>
    ''' <returns>演算結果</returns>
    Public Shared Function Subtraction(ByVal ope1 As FVIL.Data.CFviPoint, ByVal ope2 As FVIL.Data.CFviPoint) As FVIL.Data.CFviPoint

        ope1.X -= ope2.X
        ope1.Y -= ope2.Y

        Return ope1

    End Function

    ''' <summary>
    ''' 二点の間の座標を求めます。
    ''' </summary>
    ''' <param name="ope1">点</param>
    ''' <param name="ope2">点</param>
    ''' <returns>算出した座標</returns>
    Public Overloads Shared Function Center(ByVal ope1 As FVIL.Data.CFviPoint, ByVal ope2 As FVIL.Data.CFviPoint) As FVIL.Data.CFviPoint

        ' VB's / operator does floating-point division, so odd sums keep their half: (1,2) and
        ' (4,7) give (2.5,4.5).
        Dim point As New FVIL.Data.CFviPoint((ope1.X + ope2.X) / 2, (ope1.Y + ope2.Y) / 2)

        Return point

    End Function

    Public Overloads Shared Function Center(ByVal points As List(Of FVIL.Data.CFviPoint)) As FVIL.Data.CFviPoint

        Dim lines As New List(Of FVIL.Data.CFviLine)

        ' Each point is joined to the next one, and Mod wraps the last point back to the first.
        ' Four points p0 to p3 therefore give the edges p0-p1, p1-p2, p2-p3 and p3-p0.
        For i As Integer = 0 To points.Count - 1

            Dim j As Integer = (i + 1) Mod points.Count
            Dim seg As New FVIL.Data.CFviLineSegment(points(i), points(j))

            lines.Add(seg.ToCFviLine)

        Next

        ' Only the first four edges go to Rectangle, so the list needs at least four points. With
        ' more points, the later edges, including the closing one, are not used.
        Dim point As FVIL.Data.CFviPoint = _
            FVIL.Caliper.Function.Rectangle(lines(0), lines(1), lines(2), lines(3)).Center

        Return point

    End Function

    ''' <summary>
    ''' 角度を加算します。
    ''' </summary>
    ''' <param name="ope1">被演算数</param>
    ''' <param name="ope2">演算数</param>
    ''' <returns>演算結果</returns>
    Public Shared Function Addition(ByVal ope1 As FVIL.Data.CFviAngle, ByVal ope2 As FVIL.Data.CFviAngle) As FVIL.Data.CFviAngle

        ope1.Degree += ope2.Degree
        Return ope1

    End Function

    ''' <summary>
    ''' 角度を減算します。
    ''' </summary>
    ''' <param name="ope1">被演算数</param>
    ''' <param name="ope2">演算数</param>
    ''' <returns>演算結果</returns>
    Public Shared Function Subtraction(ByVal ope1 As FVIL.Data.CFviAngle, ByVal ope2 As FVIL.Data.CFviAngle) As FVIL.Data.CFviAngle

        ope1.Degree -= ope2.Degree
        Return ope1

    End Function

    ''' <summary>
    ''' 反転した角度を返します。
    ''' </summary>
    ''' <param name="angle">角度</param>
    Public Shared Function Invert(ByVal angle As FVIL.Data.CFviAngle) As FVIL.Data.CFviAngle

        angle.Degree = -angle.Degree

        Return angle

    End Function

    ''' <summary>
    ''' 指定された基準点を中心に、点の角度を求めます。
    ''' </summary>
    ''' <param name="point">点</param>
    ''' <param name="axis">基準点</param>
    ''' <returns>角度</returns>
    Public Overloads Shared Function Angle(ByVal point As FVIL.Data.CFviPoint, ByVal axis As FVIL.Data.CFviPoint) As FVIL.Data.CFviAngle

        Angle = Nothing

        Dim x As Double = point.X - axis.X
        Dim y As Double = point.Y - axis.Y

        ' When the point equals the axis there is no direction, and the function returns Nothing.
        If x = 0 And y = 0 Then

        Else

            Dim radian As Double = System.Math.Atan2(y, x)
            Angle.Radian = radian

            ' Atan2 yields a value between -180 and 180 degrees, so a negative result is shifted
            ' up by 360 to keep the angle between 0 and 360. For example, point (0,-1) around axis
            ' (0,0) gives -90, which is returned as 270.
            If Angle.Degree < 0 Then
                Angle = New FVIL.Data.CFviAngle(360 + Angle.Degree)
            End If

        End If

    End Function

    Public Overloads Shared Function FindMin(ByVal datas() As Double) As Integer

        Dim index As Integer = 0

        For i As Integer = 0 To datas.Length - 1

            ' The strict comparison keeps the earliest index when values tie. An empty input skips
            ' the loop and still returns 0.
            If datas(index) > datas(i) Then
                index = i
            End If

        Next

        Return index

    End Function

    Public Overloads Shared Function FindMin(ByVal datas As List(Of Double)) As Integer

        Dim index As Integer = 0

        For i As Integer = 0 To datas.Count - 1

            If datas(index) > datas(i) Then
                index = i
            End If

        Next

        Return index

    End Function

    Public Overloads Shared Function FindMax(ByVal datas() As Double) As Integer

        Dim index As Integer = 0

        For i As Integer = 0 To datas.Length - 1

            ' The strict comparison keeps the first index of the largest value. An empty input
            ' returns 0 without reading any element.
            If datas(index) < datas(i) Then
                index = i
            End If

        Next

        Return index

    End Function

    Public Overloads Shared Function FindMax(ByVal datas As List(Of Double)) As Integer

        Dim index As Integer = 0

        For i As Integer = 0 To datas.Count - 1

            If datas(index) < datas(i) Then
                index = i
            End If

        Next

        Return index

    End Function

End Class
