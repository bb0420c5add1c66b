Imports System.Drawing
Imports System.IO
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Drawing.PcMap.PcMap
Imports Xunit

''' <summary>
''' xUnit creates a new instance for each test, so every test writes its charts into its own
''' GUID-named temp folder, which Dispose deletes with its contents.
''' </summary>
Public Class ChartTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Projects a WGS84 longitude and latitude to the UTM point that GetColorOfPixelFromUTM takes.
    ''' </summary>
    Private Shared Function ToUTM(lon As Double, lat As Double) As PlanePoint
        Return CoordinateSystems.ProjectSPH2UTM(New GeodeticPoint(lon, lat), GeoDatum.WGS84)
    End Function

    <Fact>
    Public Sub Chart_HeaderTileAndPixelColourAtUTMPoint()
        Dim chart As New Chart(TestChart.Write(folder, "TEST"))

        With chart.ChartHeader
            Assert.Equal("TEST CHART", .General.CHID)
            Assert.Equal(1, .General.TIWE)
            Assert.Equal(1, .General.TINS)
            Assert.Equal(128, .General.COLS)
            Assert.Equal(128, .General.ROWS)
            Assert.Equal("colour", .General.LV(0))
            Assert.Equal(10000.0, .Transform.LC(1))
            Assert.Equal(2, .Color.NCOL)
            Assert.Equal(CByte(255), .Color.B(1))
            ' LON2 is written as degrees, minutes and seconds: 0090046.08 is 9° 0′ 46.08″, and
            ' 46.08 / 3600 gives 9.0128.
            Assert.InRange(.Bounding.LON2, 9.0127999, 9.0128001)
            Assert.Equal(50.0, .Bounding.LAT4)
        End With

        Dim tile As Bitmap = chart.GetKachel(0, 0).KachelBitmap
        Assert.Equal(New Size(128, 128), tile.Size)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), tile.GetPixel(10, 10).ToArgb())
        Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), tile.GetPixel(100, 10).ToArgb())

        ' LC gives the column as -90000 + 10000 × lon, so 9.003 maps to column 30 (red) and 9.009
        ' to column 90 (blue). 8.99 lies west of the chart and gives Silver.
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), chart.GetColorOfPixelFromUTM(ToUTM(9.003, 50.01)).ToArgb())
        Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), chart.GetColorOfPixelFromUTM(ToUTM(9.009, 50.001)).ToArgb())
        Assert.Equal(Color.Silver, chart.GetColorOfPixelFromUTM(ToUTM(8.99, 50.001)))
    End Sub

    <Fact>
    Public Sub Chart_HeaderWithoutFinalReturnAndTilesOf64Rows()
        Dim header As String = TestChart.Write(folder, "TEST", 64)
        ' Without the final line break, the last key, B(1), must still be read. With 64 rows,
        ' latitude 50.006 maps to row -500000 + 10000 × 50.006 = 60, which is inside the tile.
        File.WriteAllText(header, File.ReadAllText(header).TrimEnd())
        Dim chart As New Chart(header)
        Assert.Equal(64, chart.ChartHeader.General.ROWS)
        Assert.Equal(CByte(255), chart.ChartHeader.Color.B(1))
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), chart.GetColorOfPixelFromUTM(ToUTM(9.003, 50.001)).ToArgb())
        Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), chart.GetColorOfPixelFromUTM(ToUTM(9.009, 50.006)).ToArgb())
    End Sub

    <Fact>
    Public Sub Chart_NegativeChartCoordinateLiesInTheTileBefore()
        Dim chart As New Chart(TestChart.Write(folder, "TEST"))
        ' Positions before the chart floor to a negative tile: -50 lies in column -1 at x = -50 +
        ' 128 = 78, and -200 lies in row -2 at y = -200 + 256 = 56.
        Assert.Equal(-1, chart.GetPcMapKachelCol(-50))
        Assert.Equal(78, chart.GetPcMapKachelX(-50))
        Assert.Equal(-2, chart.GetPcMapKachelRow(-200))
        Assert.Equal(56, chart.GetPcMapKachelY(-200))
    End Sub

    <Fact>
    Public Sub Kachel_ShortTileStreamDecodesAndSaveKeepsTheTileUpright()
        Dim header As String = TestChart.Write(folder, "TEST")
        Dim tiles As String = Path.ChangeExtension(header, ".chD")
        Dim data As Byte() = File.ReadAllBytes(tiles)
        ' The tile file is rewritten with the same first integer and a length 100 bytes shorter,
        ' so the stream ends before its last coded pixels.
        Dim length As Integer = BitConverter.ToInt32(data, 4) - 100
        Using w As New BinaryWriter(File.Create(tiles))
            w.Write(8)
            w.Write(length)
            w.Write(data, 8, length)
        End Using

        Dim kachel As ChartKachel = New Chart(header).GetKachel(0, 0)
        Dim tile As Bitmap = kachel.KachelBitmap
        Assert.NotNull(tile)
        Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), tile.GetPixel(100, 0).ToArgb())
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), tile.GetPixel(100, 127).ToArgb())

        ' Saving twice gives identical files and leaves the in-memory bitmap unchanged. The saved
        ' file holds at row 0 the red that the bitmap holds at row 127.
        kachel.Save(Path.Combine(folder, "first.bmp"))
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), tile.GetPixel(100, 127).ToArgb())
        kachel.Save(Path.Combine(folder, "second.bmp"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "first.bmp")), File.ReadAllBytes(Path.Combine(folder, "second.bmp")))
        Using saved As New Bitmap(Path.Combine(folder, "first.bmp"))
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), saved.GetPixel(100, 0).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Kachel_ColourRangeIsAppliedOnce()
        ' With NCOL 0 there is no palette. ColorLow 100 raises data value 0 to 100, and a later
        ' ColorLow leaves the drawn bitmap at grey 100.
        Dim kachel As ChartKachel = New Chart(TestChart.Write(folder, "TEST", ncol:=0)).GetKachel(0, 0)
        kachel.ColorLow = 100
        Dim tile As Bitmap = kachel.KachelBitmap
        kachel.Draw()
        Assert.Equal(CByte(100), kachel.Data(0))
        kachel.ColorLow = 50
        Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb(), tile.GetPixel(0, 0).ToArgb())
    End Sub

    <Fact>
    Public Sub Chart_PixelToGeodeticAndBack()
        Dim chart As New Chart(TestChart.Write(folder, "TEST"))
        ' CL and RP give lon = 9 + 0.0001 × x and lat = 50 + 0.0001 × y, so pixel (30, 100) is at
        ' 9.003° E, 50.01° N.
        Dim p As GeodeticPoint = chart.GetPcMapPoint(30.0, 100.0)
        Assert.InRange(p.Lon, 9.00299999, 9.00300001)
        Assert.InRange(p.Lat, 50.00999999, 50.01000001)
        Dim xy = chart.GetPcMapChartPoint(p)
        Assert.InRange(xy.X, 29.999, 30.001)
        Assert.InRange(xy.Y, 99.999, 100.001)
    End Sub

    <Fact>
    Public Sub Chart_TilesOutsideTheChartAreMissing()
        Dim chart As New Chart(TestChart.Write(folder, "TEST"))
        ' With one tile across and one down, only tile (0, 0) exists, and any other index gives
        ' Nothing.
        Assert.Null(chart.GetKachel(1, 0))
        Assert.Null(chart.GetKachel(0, -1))
        Assert.Single(chart.GetAllKachelnFromChart())
    End Sub

    <Fact>
    Public Sub Charts_LoadedFromChartSubfolder()
        ' LoadCharts finds the header in the chart subfolder, and a chart's ToString is its CHID.
        ' With True as the second argument, nothing is loaded.
        Directory.CreateDirectory(Path.Combine(folder, "chart"))
        TestChart.Write(Path.Combine(folder, "chart"), "A")
        Dim loaded As List(Of Chart) = Charts.LoadCharts(folder)
        Assert.Equal("TEST CHART", Assert.Single(loaded).ToString())
        Assert.Empty(Charts.LoadCharts(folder, True))
    End Sub

End Class
