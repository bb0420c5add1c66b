Imports Elribex.Foundation.Geometry
Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Xunit

''' <summary>
''' Exercises the two-dimensional Point and Vector classes, and also the three-dimensional and
''' vertical-section types, with exact values compared to 12 decimal places.
''' </summary>
Public Class PointAndVectorTests

    <Fact>
    Public Sub PointAndVectorArithmetic()
        Dim p As New Point(1, 2)
        Dim q As New Point(4, 6)
        ' Subtracting two points gives the vector between them: (4,6) − (1,2) = (3,4), whose norm
        ' is √(9+16) = 5.
        Dim v As Vector = q - p
        Assert.Equal(5.0, v.Norm(), 12)
        ' A point plus a vector is a point, and = compares coordinates: (1,2) + (4,6) = (5,8).
        Assert.True(p + New Vector(4, 6) = New Point(5, 8))
        ' Plus works on a copy; Add changes the point itself.
        Dim r As IPoint_and_Vector = p.Plus(v)
        Assert.Equal(4.0, r.x, 12) : Assert.Equal(6.0, r.y, 12)
        Assert.Equal(1.0, p.x, 12)
        ' After Add, p itself is (4,6), so it equals q, and every later step in this test starts
        ' from that moved point.
        p.Add(v)
        Assert.True(q = p)
        ' Multiplying two vectors gives their dot product: 3·3 + 4·4 = 25.
        Assert.Equal(25.0, v * v, 12)
        Assert.Equal(1.0, v.GetNormalized().Norm(), 12)
        ' p is now (4,6), and its distance to (1,2) is the same 3-4-5 triangle as v.
        Assert.Equal(5.0, p.GetPointDistance(New Point(1, 2)), 12)
        ' Translate shifts along the vector; (1, 0) round the center turns to (0, -1) at π/2.
        p.Translate(New Vector(1, -1))
        Assert.True(p = New Point(5, 5))
        ' After the shift of (1,−1), p is at (5,5) and its offset from the centre (4,5) is (1,0);
        ' the quarter turn maps that offset to (0,−1), so p ends at (4,4).
        p.RotateAroundPoint(New Point(4, 5), Math.PI / 2)
        Assert.Equal(4.0, p.x, 12) : Assert.Equal(4.0, p.y, 12)
    End Sub

    <Fact>
    Public Sub ThreeDimensionalCrossProductAndDistance()
        Dim a As New ThreeD.Class.Vector(1, 0, 0)
        Dim b As New ThreeD.Class.Vector(0, 1, 0)
        ' The cross product of the x and y unit vectors is the z unit vector, and their dot
        ' product below is 0 because they are perpendicular.
        Dim c = ThreeD.Class.Vector.GetCrossProduct(a, b)
        Assert.Equal({0.0, 0.0, 1.0}, c.Data)
        Dim p As New ThreeD.Struct.Point(1, 2, 2)
        ' The distance from the origin is √(1+4+4) = 3.
        Assert.Equal(3.0, p.GetOriginDistance(), 12)
        Assert.Equal(0.0, a * b, 12)
    End Sub

    <Fact>
    Public Sub OtherPointsTranslateAlongTheVector()
        ' The struct point and the class point must move in the same way.
        Dim s As New ThreeD.Struct.Point(1, 2, 2)
        s.Translate(New ThreeD.Struct.Vector(1, -1, 0.5))
        Assert.Equal({2.0, 1.0, 2.5}, {s.x, s.y, s.z})
        Dim c As New ThreeD.Class.Point(1, 2, 2)
        c.Translate(New ThreeD.Class.Vector(1, -1, 0.5))
        Assert.Equal({2.0, 1.0, 2.5}, {c.x, c.y, c.z})
        ' For the vertical section, the vector's x shifts x and its y shifts h: (3,10) + (1,−4) =
        ' (4,6).
        Dim section As New TwoD.Struct.Point2D_vertical_section(3, 10)
        section.Translate(New Vector(1, -4))
        Assert.Equal({4.0, 6.0}, {section.x, section.h})
    End Sub

    <Theory>
    <InlineData(-1)>
    <InlineData(2)>
    Public Sub ValOutsideTheCoordinatesThrows(index As Integer)
        Dim p As New Point(1, 2)
        ' Val reads a coordinate by index, 0 for x and 1 for y; Assert.Throws(Of Exception) passes
        ' only when exactly the base Exception type is thrown, not a subclass.
        Assert.Throws(Of Exception)(Function() p.Val(index))
        Assert.Equal(2.0, p.Val(1))
    End Sub

    <Fact>
    Public Sub InvalidCoordinatesAreDetected()
        Assert.True(New Point(1, 2).IsValid())
        ' Dividing by zero leaves non-finite coordinates, which IsValid rejects just as it rejects
        ' an explicit NaN.
        Assert.False((New Point(1, 2) / 0).IsValid())
        Assert.False(New Vector(Double.NaN, 0).IsValid())
    End Sub

End Class

Public Class PolygonTests

    ''' <summary>
    ''' Builds a counter-clockwise square of side 2 with one corner at the origin; the polygon tests
    ''' share it.
    ''' </summary>
    Private Shared Function Square() As Polygon
        Dim poly As New Polygon()
        poly.AddPoint(New Point(0, 0))
        poly.AddPoint(New Point(2, 0))
        poly.AddPoint(New Point(2, 2))
        poly.AddPoint(New Point(0, 2))
        Return poly
    End Function

    <Fact>
    Public Sub AreaAndPointInside()
        Dim poly = Square()
        ' The area is 2×2 = 4; (1,1) is the centre, while (3,1) lies right of the edge at x = 2.
        Assert.Equal(4.0, poly.GetArea(), 12)
        Assert.True(poly.IsPointInside(New Point(1, 1)))
        Assert.False(poly.IsPointInside(New Point(3, 1)))
    End Sub

    <Fact>
    Public Sub ClockwiseOrderGivesANegativeArea()
        Dim poly As New Polygon()
        ' Adding the same corners in reverse order makes the square clockwise, and GetArea keeps
        ' the sign, so it gives −4.
        For Each pt In Square().Points.AsEnumerable().Reverse()
            poly.AddPoint(pt)
        Next
        Assert.Equal(-4.0, poly.GetArea(), 12)
    End Sub

    <Fact>
    Public Sub SelfCrossingPolygonIsFound()
        Assert.False(Square().ExistCrossPointOfLines())
        ' Swapping the middle corners makes the edges (0,0)–(2,2) and (2,0)–(0,2) cross at (1,1),
        ' a bow-tie outline.
        Dim bow As New Polygon()
        bow.AddPoint(New Point(0, 0))
        bow.AddPoint(New Point(2, 2))
        bow.AddPoint(New Point(2, 0))
        bow.AddPoint(New Point(0, 2))
        Assert.True(bow.ExistCrossPointOfLines())
    End Sub

End Class

Public Class CircleTests

    <Fact>
    Public Sub LineCrossesCircleTwice()
        Dim circle As New Circle(5, 0, 0)
        ' The circle has radius 5 round the origin; on y = 3 the crossings satisfy x² = 25 − 9, so
        ' x = ±4. The x values are rounded to 9 places before they are compared.
        Dim cross = Circle.GetCrossPointCircleWithStraightline(New Line(-10, 3, 10, 3), circle)
        Assert.Equal(2, cross.Count)
        Assert.Equal({-4.0, 4.0}, cross.Select(Function(p) Math.Round(p.x, 9)).OrderBy(Function(x) x).ToArray())
        Assert.All(cross, Sub(p) Assert.Equal(3.0, p.y, 9))
    End Sub

    <Fact>
    Public Sub VerticalLineIsSwappedAndBack()
        ' The same geometry with the axes exchanged: on the vertical line x = 3 the crossings are
        ' at y = ±4.
        Dim cross = Circle.GetCrossPointCircleWithStraightline(New Line(3, -10, 3, 10), New Circle(5, 0, 0))
        Assert.Equal({-4.0, 4.0}, cross.Select(Function(p) Math.Round(p.y, 9)).OrderBy(Function(y) y).ToArray())
        Assert.All(cross, Sub(p) Assert.Equal(3.0, p.x, 9))
    End Sub

    <Theory>
    <InlineData(5.0, 1)>
    <InlineData(6.0, 0)>
    Public Sub TangentGivesOnePointAndMissGivesNone(height As Double, expected As Integer)
        ' At height 5 the line touches the top of the radius-5 circle in one point; at height 6 it
        ' passes above it.
        Dim cross = Circle.GetCrossPointCircleWithStraightline(New Line(-10, height, 10, height), New Circle(5, 0, 0))
        Assert.Equal(expected, cross.Count)
    End Sub

    <Fact>
    Public Sub PointsOfASectorLieOnTheCircle()
        Dim circle As New Circle(5, 1, 2)
        ' Every sector point from angle 0 to π/2 must pass IsPointOnCircle, while the point (1,2),
        ' given by the constructor's last two numbers, must not.
        Assert.All(Circle.GetCircleSector(circle, 0, Math.PI / 2), Sub(p) Assert.True(circle.IsPointOnCircle(p)))
        Assert.False(circle.IsPointOnCircle(New Point(1, 2)))
    End Sub

    <Fact>
    Public Sub DegenerateLineGivesNoPoint()
        ' A line whose two points coincide has no direction; the call returns an empty result
        ' rather than throwing.
        Assert.Empty(Circle.GetCrossPointCircleWithStraightline(New Line(1, 1, 1, 1), New Circle(5, 0, 0)))
    End Sub

End Class
