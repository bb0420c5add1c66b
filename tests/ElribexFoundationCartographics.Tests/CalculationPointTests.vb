' Tests for calculation points, their XML point lists, picture overlays, map labels, and the
' appearance of lines and polygons. Most tests share one reference from GetReference at 9° E, 50°
' N in WGS84, which puts it on the central meridian of UTM zone 32. Points are given in local
' metres east and north of that reference. The tests check that the georeferenced UTM and
' geographic positions agree, and that converting back to local metres returns the offsets. The
' XML round trip writes to a fresh file under the temp folder and deletes it in Finally.
Imports System.Drawing
Imports System.IO
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Xunit

Public Class CalculationPointTests

    ''' <summary>
    ''' Builds a new reference on each call, so a test that changes it cannot affect another test;
    ''' zone 32 is the zone that holds 9° E.
    ''' </summary>
    Private Shared Function GetReference() As GeoReferencePoint
        Dim reference As New GeoReferencePoint()
        reference.GeoReferenceGEOWGS84 = New Location(9.0, 50.0, 0.0, 32, GeoProjection.GEO, GeoDatum.WGS84)
        Return reference
    End Function

    <Fact>
    Public Sub PointWithGeoreference_LocalMetresToWGS84AndBack()
        Dim reference As GeoReferencePoint = GetReference()
        ' The local offsets are 120 m east and 50 m north; the third argument is the height.
        Dim point As New CalculationPoint(120.0, 50.0, 0.0)
        point.GeoReferenceGEOWGS84 = reference.GeoReferenceGEOWGS84

        ' The reference projects to easting 500 000 and northing about 5 538 630.7, so adding the
        ' offsets gives 500 120 and about 5 538 680.7, which the ranges below bracket.
        Dim utm As Location = point.GetGeorefrencedPointInUTMWGS84()
        Assert.Equal(32S, utm.Zone)
        Assert.InRange(utm.Point.x, 500119.999, 500120.001)
        Assert.InRange(utm.Point.y, 5538680.6, 5538680.8)

        ' At 50° N a degree of longitude spans roughly 71.5 km, so 120 m is about 0.00167°; 50 m
        ' is about 0.00045° of latitude.
        Dim geo As Location = point.GetGeorefrencedPointInGEOWGS84()
        Assert.InRange(geo.Point.x, 9.00166, 9.00168)
        Assert.InRange(geo.Point.y, 50.00044, 50.00046)

        ' Converts the geographic result back to metres from the same reference; the centimetre
        ' tolerance shows the round trip loses almost nothing.
        Dim local As PointF = CalculationPoint.GetRelDistanceInMeterFromReference(geo.Point.x, geo.Point.y, reference)
        Assert.InRange(local.X, 119.99, 120.01)
        Assert.InRange(local.Y, 49.99, 50.01)
    End Sub

    <Fact>
    Public Sub PointWithoutGeoreference_HasNoWGS84Location()
        ' With GeoReferenceGEOWGS84 unset, both georeferenced getters are expected to give Nothing
        ' rather than a location at the local coordinates.
        Dim point As New CalculationPoint(120.0, 50.0, 0.0)
        Assert.Null(point.GetGeorefrencedPointInGEOWGS84())
        Assert.Null(point.GetGeorefrencedPointInUTMWGS84())
    End Sub

    <Fact>
    Public Sub PointList_SavedToXmlAndReadBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        Try
            Dim points As New List(Of CalculationPoint)
            ' The fourth argument is read back below as LocalGroundHeight.
            Dim p1 As New CalculationPoint(1.5, -2.25, 3.0, 0.5)
            p1.Name = "Q1"
            p1.Groupname = "Sources"
            p1.PointType = CalculationPointType.Installation
            points.Add(p1)
            ' A second point with default group and type shows that entries keep their order in
            ' the file.
            Dim p2 As New CalculationPoint(10.0, 20.0, 0.0)
            p2.Name = "I1"
            points.Add(p2)

            ' Status is passed as a variable so the save and load calls can report through it.
            Dim status As Integer = 0
            CalculationPointListXML.SavePointListToXMLFile(points, New List(Of MapPicture), GetReference(), file, "List A", "Remark", 3, status)

            ' LoadPointList fills reference, listName, comment and fileType through its arguments,
            ' so they start empty here and are checked after the call.
            Dim reference As GeoReferencePoint = Nothing
            Dim listName As String = "", comment As String = ""
            Dim fileType As Integer = 0
            Dim read As List(Of CalculationPoint) = CalculationPointListXML.LoadPointList(file, reference, listName, comment, fileType, status)

            Assert.Equal("List A", listName)
            Assert.Equal("Remark", comment)
            Assert.Equal(3, fileType)
            Assert.Equal(2, read.Count)
            Assert.Equal("Q1", read(0).Name)
            Assert.Equal("Sources", read(0).Groupname)
            Assert.Equal(CalculationPointType.Installation, read(0).PointType)
            Assert.Equal(1.5, read(0).x)
            Assert.Equal(-2.25, read(0).y)
            Assert.Equal(3.0, read(0).z)
            Assert.Equal(0.5, read(0).LocalGroundHeight)
            Assert.Equal("I1", read(1).Name)
            ' The reference read back must hold the 9° E, 50° N written from GetReference.
            Assert.Equal(9.0, reference.GeoReferenceGEOWGS84.Point.x)
            Assert.Equal(50.0, reference.GeoReferenceGEOWGS84.Point.y)
        Finally
            ' Removes the file even when an assertion fails, so temp files do not pile up.
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PointList_SaveToUnwritablePathSetsTheErrorStatus()
        ' The editor shows an error only from the status, so a file that cannot be opened must set it.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "list.xml")
        ' The GUID folder in the path is never created, so the file cannot be opened.
        Dim status As Integer = 0
        CalculationPointListXML.SavePointListToXMLFile(New List(Of CalculationPoint), New List(Of MapPicture), GetReference(), file, "List A", "Remark", 3, status)
        ' -2 is the value the save reports when the file cannot be opened.
        Assert.Equal(-2, status)
    End Sub

    <Fact>
    Public Sub PictureOverlay_LoadedFromImageFile()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        Using bmp As New Bitmap(800, 600)
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Dim picture As New MapPicture(file)
        Assert.True(picture.IsLoaded)
        ' Scaled to the start width of 200 pixels, keeping the ratio.
        Assert.Equal(New Size(200, 150), picture.Size)
        ' Ratio is height over width, 600 / 800 = 0.75, which also gives the height of 200 × 0.75
        ' = 150 above.
        Assert.Equal(0.75, picture.Ratio)

        ' A path that does not exist leaves the picture unloaded instead of throwing.
        Dim missing As New MapPicture(file & ".missing")
        Assert.False(missing.IsLoaded)
    End Sub

    <Fact>
    Public Sub MapLabels_OneLabelPerPointName()
        ' The argument names the collection; the labels themselves are keyed by point name.
        Dim labels As New MapLabels("Overlay")
        Dim point1 As New MapLabelGeoPoint()
        point1.CalculationPoint.Name = "P1"
        Dim point2 As New MapLabelGeoPoint()

        ' A named point is keyed by its name, "P1". An unnamed one gets "Label " plus the current
        ' count, here 1, since one label already exists.
        Dim label1 As MapLabel = labels.AddNewLabel("", point1)
        Dim label2 As MapLabel = labels.AddNewLabel("", point2)
        ' Asking again under an existing key returns the stored label rather than a new one, even
        ' for a different point.
        Assert.Same(label1, labels.AddNewLabel("P1", point2))
        Assert.Equal(New String() {"P1", "Label 1"}, labels.Labels.Keys.ToArray())
        Assert.Same(labels, label2.ParentMapLabels)

        ' Copies the style into the rendering data. The box compass must follow the style's box
        ' adjustment, and the bounding box is still empty at this stage.
        label1.ApplyStyleToRendering()
        Assert.Equal(label1.Style.Box.Adjustment, label1.Rendering.BoxCompass)
        Assert.True(label1.Rendering.BoundingBox.IsEmpty)
    End Sub

    <Fact>
    Public Sub Appearance_KeepsTheDashStyleOfEachType()
        Dim route As New Pen(Color.Black)
        ' Each line type sets its own dash style on the given pen; Route uses dots.
        CalculationLine.ApplyAppearance(route, CalculationLineType.Route)
        Assert.Equal(Drawing2D.DashStyle.Dot, route.DashStyle)

        ' Both start as Nothing, and ApplyAppearance hands back the pen and brush it sets up
        ' through these arguments.
        Dim stroke As Pen = Nothing, fill As Brush = Nothing
        CalculationPolygon.ApplyAppearance(stroke, fill, CalculationPolygonType.RangeSafeArea)
        Assert.Equal(Drawing2D.DashStyle.DashDot, stroke.DashStyle)
        ' Dashed types still get the pattern.
        CalculationPolygon.ApplyAppearance(stroke, fill, CalculationPolygonType.GPXArea)
        ' The pattern must be set again after the same pen is restyled for another type.
        Assert.Equal(New Single() {4, 4, 4}, stroke.DashPattern)
    End Sub

    <Fact>
    Public Sub MapLabels_UnnamedPointAfterARemovalIsAdded()
        Dim labels As New MapLabels("Overlay")
        ' The first two unnamed labels get "Label 0" and "Label 1".
        labels.AddNewLabel("", New MapLabelGeoPoint())
        labels.AddNewLabel("", New MapLabelGeoPoint())
        labels.Labels.Remove("Label 0")
        ' The count gives "Label 1" again, which is taken.
        Dim point As New MapLabelGeoPoint()
        ' Because "Label 1" is taken, the key moves on to "Label 2", so the new point is added
        ' rather than mapped onto the existing label.
        Assert.Same(point, labels.AddNewLabel("", point).MapPoint)
        Assert.Equal(2, labels.Labels.Count)
        Assert.True(labels.Labels.ContainsKey("Label 2"))
    End Sub

End Class
