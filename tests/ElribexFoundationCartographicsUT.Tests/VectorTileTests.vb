Imports System.Drawing
Imports System.IO
Imports Elribex.Foundation.Cartographics.UTMPeanoMap
Imports Xunit

''' <summary>
''' Each test renders one KML layer into tiles in its own temporary folder and removes the folder in
''' Finally.
''' </summary>
Public Class VectorTileTests

    <Fact>
    Public Sub Tiles_RenderedFromVectorLayer()
        Dim output As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(output)
        Try
            ' Zoom 1: 2 × 2 tiles of 256 pixels over a 4 km square; one red square in its north-west quarter.
            Dim red As Integer = Color.Red.ToArgb()
            Dim style As New KMLStyle("red", New KMLLineStyle("red", red, red, 0, 1), New KMLPolygonStyle("red", red, True, True, red))
            ' The last corner repeats the first to close the ring.
            Dim corners As VectorLayerPoint() = {New VectorLayerPoint(32, utmEasting:=500500, utmNorthing:=5002500),
                                                 New VectorLayerPoint(32, utmEasting:=501500, utmNorthing:=5002500),
                                                 New VectorLayerPoint(32, utmEasting:=501500, utmNorthing:=5003500),
                                                 New VectorLayerPoint(32, utmEasting:=500500, utmNorthing:=5003500),
                                                 New VectorLayerPoint(32, utmEasting:=500500, utmNorthing:=5002500)}
            Dim square As New KMLLineGeometry(style, corners, BoundingBoxTests.UTMBox(32, 500500, 5002500, 501500, 5003500))
            Dim data As New KMLData("1", "test", {style}, {square}, {})
            Dim layer As New DataLayer() With {.ZoomLevel = 1}

            ' At zoom 1 each tile covers 2 km on 256 pixels, which is 7.8125 m per pixel. The
            ' square lies in the west and north halves, so only tile 1-0-0 gets content.
            Using factory As New KMLTileFactory(layer, BoundingBoxTests.UTMBox(32, 500000, 5000000, 504000, 5004000), 256, data, output)
                Assert.True(factory.Start(Nothing))
            End Using

            ' Tiles without content are not written.
            Assert.Equal({"1-0-0.png"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).ToArray())
            Using tile As New Bitmap(Path.Combine(output, "1-0-0.png"))
                ' 1 km east and north of the north-west corner is pixel (64, 64)..(192, 192).
                Assert.Equal(red, tile.GetPixel(128, 128).ToArgb())
                ' Pixel (10, 10) lies outside the square, and the tile background is fully
                ' transparent.
                Assert.Equal(0, tile.GetPixel(10, 10).A)
            End Using
        Finally
            Directory.Delete(output, True)
        End Try
    End Sub

    <Fact>
    Public Sub Tiles_GeometryOnTheLowerRightEdgeIsDrawnAndNoDataFails()
        Dim output As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(output)
        Try
            Dim red As Integer = Color.Red.ToArgb()
            Dim style As New KMLStyle("red", New KMLLineStyle("red", red, red, 0, 1), New KMLPolygonStyle("red", red, True, True, red))
            ' This 1 km square touches the map box's east edge (504000) and south edge (5000000).
            Dim box = BoundingBoxTests.UTMBox(32, 503000, 5000000, 504000, 5001000)
            ' In tile 1-1-1 the square spans pixels 128 to 256 on both axes (1000 m / 7.8125 =
            ' 128), so it ends exactly on the tile's right and bottom edges.
            Dim square As New KMLLineGeometry(style, {box.LowerLeft, box.LowerRight, box.UpperRight, box.UpperLeft, box.LowerLeft}, box)
            Dim layer As New DataLayer() With {.ZoomLevel = 1}
            Dim mapBox = BoundingBoxTests.UTMBox(32, 500000, 5000000, 504000, 5004000)

            Using factory As New KMLTileFactory(layer, mapBox, 256, New KMLData("1", "edge", {style}, {square}, {}), output)
                Assert.True(factory.Start(Nothing))
            End Using
            ' The edge square is drawn into the south-east tile only and does not spill into its
            ' neighbours.
            Assert.Equal({"1-1-1.png"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).ToArray())

            ' Nothing to draw is reported as failure.
            Using factory As New KMLTileFactory(layer, mapBox, 256, New KMLData("2", "empty", {style}, {}, {}), output)
                Assert.False(factory.Start(Nothing))
            End Using
        Finally
            Directory.Delete(output, True)
        End Try
    End Sub

End Class
