' Checks the point, angle and index helpers of LineEdge.Math with small hand-worked values: point
' addition and subtraction write into their first argument, angles stay within 0 to 360, and min
' and max searches keep the first index on ties.
Imports FVIL.Data

Public Class MathTests

    <Fact>
    Public Sub Points_AddAndSubtractIntoTheFirst_CenterIsTheMidpoint()
        Dim a As New CFviPoint(2, 4)
        Assert.Same(a, LineEdge.Math.Addition(a, New CFviPoint(1, 1)))
        ' Addition wrote into a: (2,4)+(1,1) gives (3,5).
        Assert.Equal({3.0, 5.0}, {a.X, a.Y})
        LineEdge.Math.Subtraction(a, New CFviPoint(5, 1))
        ' (3,5)-(5,1) gives (-2,4), again held in a.
        Assert.Equal({-2.0, 4.0}, {a.X, a.Y})
        Dim mid As CFviPoint = LineEdge.Math.Center(New CFviPoint(2, 4), New CFviPoint(6, 8))
        Assert.Equal({4.0, 6.0}, {mid.X, mid.Y})
    End Sub

    <Fact>
    Public Sub CenterOfFourPoints_IsTheCentreOfTheRectangleOfTheirLines()
        Dim corners As New List(Of CFviPoint) From {New CFviPoint(0, 0), New CFviPoint(4, 2), New CFviPoint(3, 4), New CFviPoint(-1, 2)}
        Dim center As CFviPoint = LineEdge.Math.Center(corners)
        ' The corners form a rectangle, so its centre is the midpoint of the diagonal (0,0) to
        ' (3,4), which is (1.5, 2).
        Assert.Equal(1.5, center.X, 9)
        Assert.Equal(2.0, center.Y, 9)
        ' Three points on one line: two neighbouring lines are parallel and have no corner.
        Dim flat As New List(Of CFviPoint) From {New CFviPoint(0, 0), New CFviPoint(1, 0), New CFviPoint(2, 0), New CFviPoint(2, 1)}
        Assert.Throws(Of FVIL.CFviException)(Function() LineEdge.Math.Center(flat))
    End Sub

    <Fact>
    Public Sub Angles_AddSubtractInvert()
        Dim a As New CFviAngle(30)
        Dim b As New CFviAngle(45)
        Assert.Equal(75.0, LineEdge.Math.Addition(a, b).Degree, 9)
        Assert.Equal(-15.0, LineEdge.Math.Subtraction(a, b).Degree, 9)
        Assert.Equal(-30.0, LineEdge.Math.Invert(a).Degree, 9)
        ' Invert returned a new angle, and a kept its 30 degrees.
        Assert.Equal(30.0, a.Degree, 9)
    End Sub

    <Theory>
    <InlineData(1.0, 1.0, 45.0)>
    <InlineData(-1.0, 0.0, 180.0)>
    <InlineData(0.0, -1.0, 270.0)>
    <InlineData(0.0, 0.0, 0.0)>
    Public Sub AngleAboutAnAxis_RunsFrom0To360(ByVal dx As Double, ByVal dy As Double, ByVal degree As Double)
        ' The first point is offset by (dx, dy) from (3, 2), so straight down gives 270 rather
        ' than -90.
        Assert.Equal(degree, LineEdge.Math.Angle(New CFviPoint(3 + dx, 2 + dy), New CFviPoint(3, 2)).Degree, 9)
    End Sub

    <Fact>
    Public Sub FindMinAndMax_GiveTheFirstIndexOnTies()
        Dim values As Double() = {3, 1, 7, 1, 7}
        Assert.Equal(1, LineEdge.Math.FindMin(values))
        Assert.Equal(2, LineEdge.Math.FindMax(values))
        Assert.Equal(1, LineEdge.Math.FindMin(values.ToList()))
        Assert.Equal(2, LineEdge.Math.FindMax(values.ToList()))
        ' An empty array gives 0 rather than an error.
        Assert.Equal(0, LineEdge.Math.FindMax(New Double() {}))
    End Sub

End Class
