Imports System.Drawing
Imports System.IO
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.Cartographics.UTMPeanoMap
Imports Elribex.Foundation.Drawing.PcMap.PcMap
Imports Xunit

''' <summary>
''' Each test runs against its own pair of empty source and output folders under a fresh temporary
''' root, because xUnit creates a new instance of the class for every test and calls Dispose after
''' it.
''' </summary>
Public Class MapSetTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID names the root, so tests never share chart, tile or set files.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly source As String = Path.Combine(root, "source")
    Private ReadOnly output As String = Path.Combine(root, "output")

    Public Sub New()
        Directory.CreateDirectory(source)
        Directory.CreateDirectory(output)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the Color tile folder and the .pmsx file that the
        ' writing test leaves in output.
        Directory.Delete(root, True)
    End Sub

    ''' <summary>A factory over the test chart (about 10 m per pixel, so precision P15_625m).</summary>
    Private Function GetFactory(name As String) As PCMapMapSetFactory
        Dim chart As New Chart(TestChart.Write(source, "TEST"))
        ' The dictionary key comes from the chart header with the same call that
        ' Chart_PeanoPrecisionFromPixelSize checks, so the chart is filed under its own level,
        ' P15_625m.
        Dim charts As New Dictionary(Of PrecisionOfPeano, Chart) From {{PCMapAssistant.GetPeanoPrecision(chart.ChartHeader, 32), chart}}
        ' The corners are given as (lon, lat) in the order lower-left, lower-right, upper-right,
        ' upper-left. That makes a square 0.008 degrees on a side, which the factory enlarges to
        ' the 4 km actual box checked below.
        Dim area As New BoundingBox(Of GeodeticPoint)(New GeodeticPoint(9.002, 50.002), New GeodeticPoint(9.01, 50.002),
                                                     New GeodeticPoint(9.01, 50.01), New GeodeticPoint(9.002, 50.01))
        Return New PCMapMapSetFactory(name, "test", charts, source, output, area)
    End Function

    <Fact>
    Public Sub Chart_PeanoPrecisionFromPixelSize()
        Dim chart As New Chart(TestChart.Write(source, "TEST"))
        ' 11 m (north-south) per pixel rounds up to the 15.625 m level.
        Assert.Equal(PrecisionOfPeano.P15_625m, PCMapAssistant.GetPeanoPrecision(chart.ChartHeader, 32))
    End Sub

    <Fact>
    Public Sub MapSet_ProducedFromChart()
        Dim factory As PCMapMapSetFactory = GetFactory("Set")
        Assert.True(factory.IsValid)
        ' Zoom level 0 is asked for, so exactly one map with ZoomLevel 0 is expected.
        Dim mapSet As MapSet = factory.GetPeanoMapSet(0)
        Assert.Equal("Set", mapSet.Name)
        Assert.Equal(PrecisionOfPeano.P15_625m, mapSet.LowestPeanoPrecision)
        Dim map As Map = Assert.Single(mapSet.MapsForProduction.Cast(Of Map))
        Assert.Equal(0, map.ZoomLevel)
        Dim section As MapSection = Assert.Single(map.Sections)
        ' The section is the part of the chart inside the map set (a 4 km square around the area).
        Assert.InRange(section.BoundingBox.LowerLeft.UTMEasting, 499999.9, 500000.1)
        ' The last argument is the number of decimal places compared.
        Assert.Equal(4000.0, BoundingBoxAssistant.GetMaxEastingDistance(factory.ActualUTMBoundingBox), 6)

        ' A new zone projects the given area again, not the enlarged actual box.
        factory.Zone = 32
        Assert.Equal(9.002, factory.GeodeticBoundingBox.LowerLeft.Lon, 6)
        ' A gap between the selected precisions (no P31_25m chart) makes the set invalid.
        Dim chart As Chart = factory.SelectedCharts(PrecisionOfPeano.P15_625m)
        ' The same chart is filed under two keys. Only the missing level in between should fail
        ' validation.
        factory.SelectedCharts = New Dictionary(Of PrecisionOfPeano, Chart) From {{PrecisionOfPeano.P15_625m, chart}, {PrecisionOfPeano.P62_5m, chart}}
        Assert.False(factory.IsValid)
    End Sub

    <Fact>
    Public Sub MapSet_WrittenWithTilesRenderedFromChart()
        Dim factory As PCMapMapSetFactory = GetFactory("Set")
        ' With maxNumberOfTasks:=1 the tiles are rendered one after another. A True result
        ' together with the files below shows that the set and its tiles were written.
        Assert.True(factory.WritePeanoMapSet(Nothing, 0, True, maxNumberOfTasks:=1))
        Assert.True(File.Exists(Path.Combine(output, "Set.pmsx")))

        ' Tile names begin with the zoom level, as in the vector tile tests, so zoom 0 gives 0-0-0
        ' in the Color folder.
        Dim tileFile As String = Path.Combine(output, "Color", "0-0-0.png")
        Assert.True(File.Exists(tileFile))
        Using tile As New Bitmap(tileFile)
            ' This collects every distinct ARGB value over the 256 by 256 tile. Pure red and pure
            ' blue must both appear among them.
            Dim colours = (From x In Enumerable.Range(0, 256) From y In Enumerable.Range(0, 256) Select tile.GetPixel(x, y).ToArgb()).Distinct().ToList()
            Assert.Contains(Color.FromArgb(255, 0, 0).ToArgb(), colours)
            Assert.Contains(Color.FromArgb(0, 0, 255).ToArgb(), colours)
        End Using
    End Sub

    <Fact>
    Public Sub Factory_WithoutChartsIsInvalid()
        ' There are no charts and no description, so nothing can be produced.
        Dim factory As New PCMapMapSetFactory("Set", Nothing, Nothing, source, output)
        Assert.False(factory.IsValid)
        Assert.Null(factory.GetPeanoMapSet(0))
        Assert.False(factory.WritePeanoMapSet(Nothing))
        ' Without any area a new zone has nothing to project again.
        factory.Zone = 33
        ' The Short value 33S is still stored even though there was nothing to reproject.
        Assert.Equal(33S, factory.Zone)
    End Sub

    <Fact>
    Public Sub Tiles_SectionWithoutItsChartTakeTheFallback()
        Dim factory As PCMapMapSetFactory = GetFactory("Set")
        Dim map As Map = Assert.Single(factory.GetPeanoMapSet(0).MapsForProduction.Cast(Of Map))
        ' The source folder holds no chart of that name.
        Dim noCharts As String = Path.Combine(root, "empty")
        Directory.CreateDirectory(noCharts)
        ' The tile factory gets the single map, the actual UTM box, 256-pixel tiles and a chart
        ' folder that is empty.
        Dim tiles As New MapTileFactory(map, New BoundingBox(Of PlanePoint)(factory.ActualUTMBoundingBox), 256, noCharts, output)
        Assert.True(tiles.Start(Nothing))
        ' GetFiles throws on a missing folder, so this also requires Start to have created the
        ' Color folder even though no tile was written.
        Assert.Empty(Directory.GetFiles(Path.Combine(output, "Color")))
    End Sub

    <Fact>
    Public Sub MapSection_ChartRowsCountFromTheChartsLowerEdge()
        Dim map As Map = Assert.Single(GetFactory("Set").GetPeanoMapSet(0).MapsForProduction.Cast(Of Map))
        ' These are the section's corners in chart pixel coordinates.
        Dim pixels = Assert.Single(map.Sections).SourceMapSectionBoundingBox
        For Each corner In {pixels.LowerLeft, pixels.LowerRight, pixels.UpperRight, pixels.UpperLeft}
            ' Each y must lie within the chart's rows, with half a pixel of slack for rounding.
            ' Rows counted from the wrong edge would fall outside this range.
            Assert.InRange(corner.y, -0.5, TestChart.Size + 0.5)
        Next
    End Sub

End Class
