' Tests for bounding boxes in geodetic and UTM coordinates, and for VectorLayerPoint. The helper
' UTMBox builds a UTM box from west, south, east and north values, and the intersection tests use
' it on boxes a few kilometres across in zone 32. The checks cover projection in both directions,
' invalid boxes, intersections, overlap ratios, and both ways of building a point.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.UTMPeanoMap
Imports Xunit

Public Class BoundingBoxTests

    ''' <summary>
    ''' Corners go lower-left, lower-right, upper-right, upper-left, the same order as the geodetic
    ''' boxes below.
    ''' </summary>
    Friend Shared Function UTMBox(zone As Short, west As Double, south As Double, east As Double, north As Double) As BoundingBox(Of VectorLayerPoint)
        Return New BoundingBox(Of VectorLayerPoint)(New VectorLayerPoint(zone, utmEasting:=west, utmNorthing:=south),
                                                    New VectorLayerPoint(zone, utmEasting:=east, utmNorthing:=south),
                                                    New VectorLayerPoint(zone, utmEasting:=east, utmNorthing:=north),
                                                    New VectorLayerPoint(zone, utmEasting:=west, utmNorthing:=north))
    End Function

    <Fact>
    Public Sub BoundingBox_GeodeticToUTMAndBack()
        Dim geodetic As New BoundingBox(Of GeodeticPoint)(New GeodeticPoint(9.0, 50.0), New GeodeticPoint(9.1, 50.0),
                                                         New GeodeticPoint(9.1, 50.1), New GeodeticPoint(9.0, 50.1))
        ' Projects the corners into zone 32; the western edge at 9° E is the central meridian, so
        ' the lower-left easting is 500 000.
        Dim utm As BoundingBox(Of PlanePoint) = BoundingBoxAssistant.GetUTMBoundingBox(geodetic, 32)
        Assert.Equal(32S, utm.UpperRight.Zone)
        Assert.InRange(utm.LowerLeft.Easting, 499999.99, 500000.01)
        ' At 50° N, 0.1° of longitude is about 7.15 km and 0.1° of latitude about 11.1 km, which
        ' the two ranges bracket.
        Assert.InRange(BoundingBoxAssistant.GetMaxEastingDistance(utm), 7100.0, 7200.0)
        Assert.InRange(BoundingBoxAssistant.GetMaxNorthingDistance(utm), 11100.0, 11200.0)

        ' Projecting back must return the corners to within 1e-7°, about a centimetre.
        Dim back As BoundingBox(Of GeodeticPoint) = BoundingBoxAssistant.GetGeodeticBoundingBox(utm)
        Assert.InRange(back.UpperRight.Lon, 9.0999999, 9.1000001)
        Assert.InRange(back.UpperRight.Lat, 50.0999999, 50.1000001)
    End Sub

    <Fact>
    Public Sub BoundingBox_InvalidBoxesGiveNoProjection()
        ' The lower corners are swapped, so the west edge lies east of the east edge.
        Dim crossed As New BoundingBox(Of GeodeticPoint)(New GeodeticPoint(9.1, 50.0), New GeodeticPoint(9.0, 50.0),
                                                        New GeodeticPoint(9.0, 50.1), New GeodeticPoint(9.1, 50.1))
        Assert.False(BoundingBoxAssistant.IsValidGeodeticBoundingBox(crossed))
        Assert.Null(BoundingBoxAssistant.GetUTMBoundingBox(crossed, 32))
        ' A box built with no corners gives −1 instead of a distance.
        Assert.Equal(-1.0, BoundingBoxAssistant.GetMaxEastingDistance(New BoundingBox(Of PlanePoint)()))
    End Sub

    <Fact>
    Public Sub BoundingBox_IntersectionAndOverlapRatio()
        Dim a = UTMBox(32, 500000, 5000000, 502000, 5001000)
        Dim b = UTMBox(32, 501000, 4999000, 503000, 5001500)
        ' The common box takes the larger west and south and the smaller east and north: 501 000
        ' to 502 000 by 5 000 000 to 5 001 000.
        Dim common As BoundingBox(Of VectorLayerPoint) = BoundingBoxAssistant.GetIntersection(a, b)
        Assert.Equal(501000.0, common.LowerLeft.UTMEasting)
        Assert.Equal(5000000.0, common.LowerLeft.UTMNorthing)
        Assert.Equal(502000.0, common.UpperRight.UTMEasting)
        Assert.Equal(5001000.0, common.UpperRight.UTMNorthing)
        ' The 1000 × 1000 m overlap is half of a's 2000 × 1000 m, so the ratio matches the overlap
        ' over the area of a, the first and smaller box. Against b's 2000 × 2500 m it would be
        ' 0.2.
        Assert.Equal(0.5, BoundingBoxAssistant.GetOverlapRatio(a, b))

        Dim apart = UTMBox(32, 600000, 5000000, 601000, 5001000)
        ' Boxes that do not touch give Nothing rather than an empty box, and a ratio of 0.
        Assert.Null(BoundingBoxAssistant.GetIntersection(a, apart))
        Assert.Equal(0.0, BoundingBoxAssistant.GetOverlapRatio(a, apart))
    End Sub

    <Fact>
    Public Sub VectorLayerPoint_GeodeticInputIsProjectedIntoTheZone()
        ' Without the named UTM arguments, the second and third values act as latitude and
        ' longitude and are projected into zone 32. This gives the same 500 000 easting found for
        ' 9° E, 50° N in the other tests.
        Dim p As New VectorLayerPoint(32, 50.0, 9.0, Nothing, Nothing)
        Assert.InRange(p.UTMEasting, 499999.99, 500000.01)
        Assert.InRange(p.UTMNorthing, 5538630.6, 5538630.8)
        ' A missing longitude throws ArgumentNullException instead of producing a point.
        Assert.Throws(Of ArgumentNullException)(Function() New VectorLayerPoint(32, 50.0, Nothing, Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub VectorLayerPoint_UTMInputKeepsNameAndID()
        Dim id As Guid = Guid.NewGuid()
        ' The named utmEasting and utmNorthing arguments are taken as UTM values directly, with no
        ' projection.
        Dim p As New VectorLayerPoint(32, utmEasting:=500000, utmNorthing:=5538630.7, name:="P", id:=id)
        Assert.Equal("P", p.Name)
        Assert.Equal(id, p.ID)
        ' Without an id argument, the point still gets a fresh, non-empty Guid.
        Assert.NotEqual(Guid.Empty, New VectorLayerPoint(32, utmEasting:=500000, utmNorthing:=5538630.7).ID)
    End Sub

End Class
