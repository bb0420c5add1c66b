' Tests that read OSM XML, plain or zipped, into the themed layers of an OSMMap clipped to bounds,
' draw those themes to a bitmap, and compare ways by their nodes. xUnit builds a new instance for
' each test, so the constructor gives each test its own folder under the temp path, and Dispose
' deletes it along with everything written there. WriteOsm produces the shared map file, and
' AssertNineThemes checks the themes that both the plain and the zipped reading must yield. The
' remaining tests change the map, skip relations, or check helper functions.
Imports System.Drawing
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports Elribex.Foundation.Cartographics.GeoOSMMapping
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Xunit

Public Class OSMMapTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    ''' <summary>
    ''' The values match the bounds element that WriteOsm writes: 9.00° to 9.01° E and 50.00° to
    ''' 50.01° N.
    ''' </summary>
    Private ReadOnly bounds As New OSMBounds(9.0, 50.0, 9.01, 50.01)

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' One object for each of the nine themes inside 9.00–9.01° E, 50.00–50.01° N (squares of
    ''' 0.002° for the areas, two-node ways for the lines), one forest running out of the bounds and
    ''' one street lying wholly outside.
    ''' </summary>
    Private Function WriteOsm() As String
        ' Node ids count up from 1 and way ids from 1001, in the order the ways are added. So the
        ' first forest is way 1001, the residential street 1008 and the wood square 1010; the
        ' tests look these ids up.
        Dim xml As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<osm version=""0.6"">" & vbLf)
        xml.AppendLine("<bounds minlat=""50.0"" minlon=""9.0"" maxlat=""50.01"" maxlon=""9.01""/>")
        Dim nodeId As Integer = 0, wayId As Integer = 0
        Dim addWay = Sub(key As String, value As String, lons As Double(), lats As Double(), closed As Boolean)
                         Dim ids As New List(Of Integer)
                         For i As Integer = 0 To lons.Length - 1
                             nodeId += 1
                             ids.Add(nodeId)
                             ' Invariant culture keeps a decimal point in the coordinates whatever
                             ' the machine's locale.
                             xml.AppendLine(String.Format(Globalization.CultureInfo.InvariantCulture, "<node id=""{0}"" lat=""{1}"" lon=""{2}"" version=""1""/>", nodeId, lats(i), lons(i)))
                         Next
                         ' A closed way repeats its first node as its last reference, which is how
                         ' OSM marks an area.
                         If closed Then ids.Add(ids(0))
                         wayId += 1
                         xml.AppendLine("<way id=""" & (1000 + wayId) & """>")
                         For Each id As Integer In ids
                             xml.AppendLine("<nd ref=""" & id & """/>")
                         Next
                         xml.AppendLine("<tag k=""" & key & """ v=""" & value & """/>")
                         xml.AppendLine("</way>")
                     End Sub
        Dim addSquare = Sub(key As String, value As String, lon As Double, lat As Double)
                            ' Corners run south-west, south-east, north-east, north-west. Each
                            ' square is 0.002° on a side, and the squares are set 0.003° apart,
                            ' leaving gaps of 0.001°.
                            addWay(key, value, {lon, lon + 0.002, lon + 0.002, lon}, {lat, lat, lat + 0.002, lat + 0.002}, True)
                        End Sub
        addSquare("landuse", "forest", 9.0005, 50.0005)
        addSquare("natural", "water", 9.0035, 50.0005)
        addSquare("landuse", "residential", 9.0065, 50.0005)
        addSquare("landuse", "commercial", 9.0005, 50.0035)
        addSquare("landuse", "industrial", 9.0035, 50.0035)
        addSquare("landuse", "military", 9.0065, 50.0035)
        ' Each line runs west to east at one latitude (50.007, 50.008 and 50.009), north of both
        ' rows of squares.
        addWay("waterway", "stream", {9.0005, 9.009}, {50.007, 50.007}, False)
        addWay("highway", "residential", {9.0005, 9.009}, {50.008, 50.008}, False)
        addWay("highway", "motorway", {9.0005, 9.009}, {50.009, 50.009}, False)
        ' This square spans 9.0095° to 9.0115° E, so it crosses the eastern bound at 9.01.
        addSquare("natural", "wood", 9.0095, 50.0005)
        ' Lies at 9.05° E, 50.05° N, wholly outside the bounds.
        addWay("highway", "residential", {9.05, 9.06}, {50.05, 50.05}, False)
        xml.AppendLine("</osm>")
        Dim file As String = Path.Combine(folder, "map.osm")
        IO.File.WriteAllText(file, xml.ToString())
        Return file
    End Function

    Private Shared Sub AssertNineThemes(map As OSMMap)
        Assert.True(map.MapHasData)
        ' The wood square runs out of the bounds: it is kept as an incomplete way, so it is no outline.
        Assert.Equal(2, map.Forests.WayDrawList().Count)
        Assert.Single(map.Forests.OutlineDrawList())
        For Each theme As AnyTheme In {map.Lakes, map.ResidentialAreas, map.CommercialAreas, map.IndustrialAreas, map.MilitaryAreas}
            Assert.Single(theme.OutlineDrawList())
        Next
        For Each theme As AnyTheme In {map.Streams, map.Streets, map.ThroughRoads}
            Assert.Single(theme.WayDrawList())
        Next
        ' The street outside the bounds is gone.
        Assert.Equal(10, map.MapWays.Count)
    End Sub

    <Fact>
    Public Sub OsmFile_ReadIntoThemesClippedToBounds()
        ' The constructor does the reading, and the bounds decide what is kept.
        Dim map As New OSMMap(WriteOsm(), bounds)
        AssertNineThemes(map)
        ' 1010 is the wood square that crosses the bound.
        Assert.True(map.MapWays(1010).Incomplete)
        ' A list box shows a theme through Object.ToString: its text.
        Assert.Equal("Wasserfläche", CObj(map.Lakes).ToString())
    End Sub

    <Fact>
    Public Sub ZippedOsmFile_ReadIntoThemes()
        Dim plain As String = WriteOsm()
        Dim zipped As String = Path.Combine(folder, "map.zip")
        ' The archive stores the file under the entry name map.osm.
        Using archive As ZipArchive = ZipFile.Open(zipped, ZipArchiveMode.Create)
            archive.CreateEntryFromFile(plain, "map.osm")
        End Using
        ' Deleting the plain file makes sure the map can only come from the archive.
        File.Delete(plain)
        Assert.True(FilesIO.IsFileCompressed(zipped))
        AssertNineThemes(New OSMMap(zipped, bounds))
        ' ReadMapInfo gets the bounds element from inside the archive without building a map.
        Assert.Equal(9.01, OSMTools.ReadMapInfo(zipped).maxlon)
    End Sub

    <Fact>
    Public Sub Themes_DrawnToBitmap()
        Dim map As New OSMMap(WriteOsm(), bounds)
        ' 100 pixels for 0.01° makes one pixel 0.0001°, so each 0.002° square covers 20 × 20
        ' pixels.
        Dim bmp As Bitmap = New GeoOSMMapper(map).DrawThemes(New Size(100, 100), bounds)
        Assert.Equal(New Size(100, 100), bmp.Size)
        ' The lake square (20 × 20 pixels) is filled aqua and the stream drawn aqua (3 pixels wide),
        ' the forest square forest green; the gap between the squares stays empty. Colours are
        ' counted, not placed, because libgdiplus does not flip a bitmap that has been drawn on.
        Dim colours = (From x In Enumerable.Range(0, 100) From y In Enumerable.Range(0, 100) Select bmp.GetPixel(x, y).ToArgb()).ToList()
        ' The lake gives 400 pixels. The stream, 85 pixels long from 9.0005° to 9.009° and 3
        ' pixels wide, gives about 255, so the total is near 655.
        Assert.InRange(colours.Where(Function(c) c = Color.Aqua.ToArgb()).Count(), 500, 800)
        ' The forest square alone gives 20 × 20 = 400 pixels, which is inside the range.
        Assert.InRange(colours.Where(Function(c) c = Color.ForestGreen.ToArgb()).Count(), 300, 1000)
        ' Column 30 lies between the first and second columns of squares (pixels 5–25 and 35–55),
        ' and row 50 sits mid-image, so a vertical flip would not move it. Alpha 0 means nothing
        ' was painted there.
        Assert.Equal(0, bmp.GetPixel(30, 50).A)
    End Sub

    <Fact>
    Public Sub Themes_ReReadAfterTheMapChanged()
        Dim map As New OSMMap(WriteOsm(), bounds)
        ' Before the change, the theme holds the residential street, way 1008.
        Assert.Single(map.Streets.WayDrawList())
        map.MapWays.Remove(1008)
        ' Passing True has the list rebuilt from the changed MapWays, so the removed street no
        ' longer shows.
        Assert.Empty(map.Streets.WayDrawList(True))
        ' Forest looks a way up by its id; way 1001 is the first forest square.
        Assert.Equal(OSMMapTheme.Forest, map.Forests.Forest(1001).ObjectMeaning)
    End Sub

    <Fact>
    Public Sub OsmFile_RelationsSkippedKeepTheirTagsOff()
        Dim file As String = Path.Combine(folder, "skip.osm")
        ' Way 10 carries its own highway tag, while relation 20 names it as an outer member and
        ' carries a forest tag.
        IO.File.WriteAllText(file, "<?xml version=""1.0""?>" & vbLf & "<osm version=""0.6"">" & vbLf &
                             "<node id=""1"" lat=""50.001"" lon=""9.001""/><node id=""2"" lat=""50.002"" lon=""9.002""/>" & vbLf &
                             "<way id=""10""><nd ref=""1""/><nd ref=""2""/><tag k=""highway"" v=""residential""/></way>" & vbLf &
                             "<relation id=""20""><member type=""way"" ref=""10"" role=""outer""/><tag k=""landuse"" v=""forest""/></relation>" & vbLf &
                             "</osm>")
        ' With relations skipped, the relation's forest tag must reach neither way 10 nor the
        ' forest theme.
        Dim map As New OSMMap(file, SkipRelations:=True)
        Assert.Equal("residential", Assert.Single(map.MapWays(10).tags).Value)
        Assert.Empty(map.Forests.List)
        ' The first line of the reader info names the file that was read.
        Assert.Contains("skip.osm", map.GetReaderInfo(0))
    End Sub

    <Fact>
    Public Sub Ways_PartialOverlapIsNoContainment()
        ' The node lists hold ids only; the comparison needs no coordinates.
        Dim bigger As New OSMWay() With {.nodes = New List(Of Long) From {1, 2, 3, 4, 5}}
        Dim smaller As New OSMWay() With {.nodes = New List(Of Long) From {3, 4, 9}}
        ' Nodes 3 and 4 are shared, but node 9 is not in the bigger way, so neither way contains
        ' the other and the result is 0.
        Assert.Equal(0, OSMTools.Is_Way2PartOfWay1_OR_Way1PartOfWay2(bigger, smaller))
        smaller.nodes = New List(Of Long) From {3, 4, 5}
        ' 3, 4, 5 is a run of the bigger way's nodes, which gives 1.
        Assert.Equal(1, OSMTools.Is_Way2PartOfWay1_OR_Way1PartOfWay2(bigger, smaller))
    End Sub

    <Fact>
    Public Sub LayerSetFactory_WithoutThemeObjectsIsInvalid()
        ' With an empty MapSet and Nothing passed for the theme objects, IsValid must be False.
        Dim factory As New UTMPeanoMap.OSMLayerSetFactory(New Global.Elribex.Foundation.Cartographics.UTMPeanoMap.MapSet(), "Set", Nothing, folder)
        Assert.False(factory.IsValid)
    End Sub

End Class
