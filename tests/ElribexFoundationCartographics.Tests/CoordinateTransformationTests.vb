' Tests for coordinate transformations: datum shifts, UTM, MGRS text, Gauss-Krüger strips, and
' conversion between mathematical and cardinal angles. Most checks are round trips that convert
' one way and back and must agree within a millimetre or a centimetre. Others compare against
' fixed values for 9° E, 50° N, where zone 32's central meridian makes the easting exactly 500
' 000. Distances between geographic points come from ShiftInMetres, a flat approximation that is
' good enough for the few hundred metres a datum shift moves a point.
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Xunit

Public Class CoordinateTransformationTests

    ''' <summary>Shift between two geographic points in metres (small distances).</summary>
    Private Shared Function ShiftInMetres(a As GeodeticPoint, b As GeodeticPoint) As Double
        Dim dNorth As Double = (a.Lat - b.Lat) * 111200.0
        Dim dEast As Double = (a.Lon - b.Lon) * 111200.0 * Math.Cos(a.Lat / 180.0 * Math.PI)
        Return Math.Sqrt(dNorth * dNorth + dEast * dEast)
    End Function

    <Fact>
    Public Sub DatumShift_WGS84ToED50AndBack()
        Dim wgs As New GeodeticPoint(9.0, 50.0, 0.0)
        Dim ed50 As GeodeticPoint = CoordinateSystems.ProjectSPHTransDatum(wgs, GeoDatum.WGS84, GeoDatum.ED50)
        ' The Helmert shift (-87, -98, -121) moves a point in Germany by roughly a hundred metres.
        Assert.InRange(ShiftInMetres(ed50, wgs), 50.0, 250.0)
        ' Shifting back must undo the shift to within a centimetre, so the two directions act as
        ' inverses.
        Dim back As GeodeticPoint = CoordinateSystems.ProjectSPHTransDatum(ed50, GeoDatum.ED50, GeoDatum.WGS84)
        Assert.InRange(ShiftInMetres(back, wgs), 0.0, 0.01)
    End Sub

    <Fact>
    Public Sub DatumShift_ED50ToETRS89GoesThroughWGS84()
        ' Neither datum is WGS84, so the shift goes through WGS84, and ETRS89 lands on the WGS84 result.
        Dim ed50 As New GeodeticPoint(9.0012, 50.0009, 0.0)
        Dim etrs As GeodeticPoint = CoordinateSystems.ProjectSPHTransDatum(ed50, GeoDatum.ED50, GeoDatum.ETRS89)
        Dim wgs As GeodeticPoint = CoordinateSystems.ProjectSPHTransDatum(ed50, GeoDatum.ED50, GeoDatum.WGS84)
        Assert.InRange(ShiftInMetres(etrs, wgs), 0.0, 0.01)
        ' The ETRS89 result still lies 50 to 250 m from the ED50 input, so a shift did take place.
        Assert.InRange(ShiftInMetres(etrs, ed50), 50.0, 250.0)
    End Sub

    <Fact>
    Public Sub UTM_GeographicToZoneAndBandAndBack()
        Dim utm As PlanePoint = CoordinateSystems.ProjectSPH2UTM(New GeodeticPoint(9.0, 50.0), GeoDatum.WGS84)
        ' 9° E lies in zone 32 (6° to 12° E) and on its central meridian, so the easting equals
        ' the false easting of 500 000.
        Assert.Equal(32S, utm.Zone)
        Assert.InRange(utm.Easting, 499999.999, 500000.001)
        Assert.InRange(utm.Northing, 5538630.6, 5538630.8)
        ' Latitude 50° N falls in band U, which covers 48° to 56° N.
        Assert.Equal("U", Cartographics.GetUTMBand(New GeodeticPoint(9.0, 50.0)))

        ' Starts from plane coordinates, so the inverse projection is tested first and the forward
        ' projection must restore them.
        Dim geo As GeodeticPoint = CoordinateSystems.ProjectUTM2SPH(New PlanePoint(32S, 512345.0, 5612345.0), GeoDatum.WGS84)
        Dim again As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geo, GeoDatum.WGS84)
        Assert.InRange(again.Easting - 512345.0, -0.001, 0.001)
        Assert.InRange(again.Northing - 5612345.0, -0.001, 0.001)
    End Sub

    <Fact>
    Public Sub UTM_ForcedZoneProjectsIntoThatZone()
        ' The third argument forces zone 31, whose central meridian is 3° E. 9° E lies 6° east of
        ' it, about 6 × 71.5 km ≈ 429 km, so the easting lands near 929 000.
        Dim utm As PlanePoint = CoordinateSystems.ProjectSPH2UTM(New GeodeticPoint(9.0, 50.0), GeoDatum.WGS84, 31)
        Assert.Equal(31S, utm.Zone)
        Assert.InRange(utm.Easting, 900000.0, 960000.0)
    End Sub

    <Theory>
    <InlineData(9.5, 32)>
    <InlineData(-3.0, 30)>
    <InlineData(359.0, 30)>
    Public Sub UTMZone_FromLongitude(longitude As Double, zone As Integer)
        ' The expected zones fit 6° zones counted from 180° W: 9.5 gives floor(189.5 / 6) + 1 =
        ' 32, and −3 gives floor(177 / 6) + 1 = 30. 359 is expected to act as −1 and so also give
        ' 30.
        Assert.Equal(zone, Cartographics.GetUTMZone(longitude))
    End Sub

    <Fact>
    Public Sub MGRS_FormatParseAndValidity()
        ' Easting and northing are reduced to their place within a 100 km square. 500 000 gives
        ' 00000, and 5 538 630.7 gives 38 630.7, rounded to 38631 at 1 m precision.
        Dim utmref As String = CoordinateSystems.ProjectUTM2UTMREF(500000.0, 5538630.7, 32)
        Assert.Equal("32UNA 00000 38631", utmref)
        ' 99 960 m at 100 m steps stays at the far end of its square.
        Assert.Equal("32UNA 999 386", CoordinateSystems.GetUTMREF("32UNA", 99960.0, 38630.7, 3))

        Dim e, n As Double, zone As Short
        ' 0 signals success; the parse fills easting, northing and zone through its arguments.
        Assert.Equal(0, CoordinateSystems.ProjectUTMREF2UTM("32UNA0000038631", e, n, zone))
        Assert.Equal(32S, zone)
        Assert.Equal(500000.0, e)
        ' The 0.3 m dropped when the text was formatted at metre precision does not come back.
        Assert.Equal(5538631.0, n)
        Assert.True(CoordinateSystems.IsValidUTMREF("32UNA0000038631"))
    End Sub

    <Theory>
    <InlineData("32UIA0000038631")>
    <InlineData("32UNA000003863")>
    <InlineData("99UNA0000038631")>
    Public Sub MGRS_InvalidTextIsRejected(utmref As String)
        ' The cases cover a square letter I, which MGRS does not use; digit groups of unequal
        ' length (five and four); and zone 99, beyond the 60 UTM zones.
        Assert.False(CoordinateSystems.IsValidUTMREF(utmref))
    End Sub

    <Fact>
    Public Sub GaussKrueger_ThreeDegreeStripAndBack()
        Dim rechts, hoch As Double
        ' Longitude comes before latitude, and the results come back through the two variables.
        CoordinateSystems.ProjectSPH2GKK(9.0, 50.0, rechts, hoch, GeoDatum.WGS84)
        ' Strip 3 (central meridian 9°), scale 1: the UTM northing divided by 0.9996.
        Assert.InRange(rechts, 3499999.999, 3500000.001)
        ' 5 538 630.7 / 0.9996 ≈ 5 540 846.9, which is inside the range. The easting is the strip
        ' number 3 times one million, plus 500 000.
        Assert.InRange(hoch, 5540846.5, 5540847.5)

        Dim lambda, phi As Double
        ' Starts 12 345 m east of strip 3's meridian and checks that projecting there and back
        ' lands within a centimetre.
        CoordinateSystems.ProjectGKK2SPH(3512345.0, 5541234.0, lambda, phi, GeoDatum.WGS84)
        Dim r2, h2 As Double
        CoordinateSystems.ProjectSPH2GKK(lambda, phi, r2, h2, GeoDatum.WGS84)
        Assert.InRange(r2 - 3512345.0, -0.01, 0.01)
        Assert.InRange(h2 - 5541234.0, -0.01, 0.01)
    End Sub

    <Fact>
    Public Sub GaussKrueger_ETRS89IsNotHandled()
        Dim rechts, hoch As Double
        ' ETRS89 is expected to raise NotImplementedException rather than fall back to another
        ' datum.
        Assert.Throws(Of NotImplementedException)(Sub() CoordinateSystems.ProjectSPH2GKK(9.0, 50.0, rechts, hoch, GeoDatum.ETRS89))
    End Sub

    <Theory>
    <InlineData(0.0, 90.0)>
    <InlineData(90.0, 0.0)>
    <InlineData(180.0, 270.0)>
    <InlineData(-90.0, 180.0)>
    Public Sub CardinalDirection_OfMathAngle(mathAngle As Double, cardinal As Double)
        ' Cardinal direction counts clockwise from north, while the math angle counts
        ' counter-clockwise from east, so cardinal = (90 − math) mod 360. For example, 180 gives
        ' −90, which is read as 270.
        Assert.InRange(Cartographics.GetCardinalDirectionInDegree(mathAngle) - cardinal, -0.000001, 0.000001)
        ' The reverse conversion yields angles from 0 to 360, so the input is normalised the same
        ' way (Mod binds tighter than the subtraction); −90 becomes 270 before the comparison.
        Assert.InRange(Cartographics.GetMathDirectionReEastIsZeroInDegreeFromCardinalDirection(cardinal) - (mathAngle + 360.0) Mod 360.0, -0.000001, 0.000001)
    End Sub

    <Fact>
    Public Sub PlanePoint_GeodeticPointFollowsTheDatum()
        Dim point As New PlanePoint(32S, 500000.0, 5540000.0)
        ' The same plane coordinates give a different geographic point for each datum; the ED50
        ' point must match ProjectUTM2SPH with ED50 within a centimetre.
        Dim wgs As GeodeticPoint = point.GetGeodeticPoint(GeoDatum.WGS84)
        Dim ed50 As GeodeticPoint = point.GetGeodeticPoint(GeoDatum.ED50)
        Dim expected As GeodeticPoint = CoordinateSystems.ProjectUTM2SPH(New PlanePoint(32S, 500000.0, 5540000.0), GeoDatum.ED50)
        Assert.InRange(ShiftInMetres(ed50, expected), 0.0, 0.01)
        Assert.InRange(ShiftInMetres(ed50, wgs), 50.0, 250.0)
    End Sub

End Class
