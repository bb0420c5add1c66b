Imports System.Drawing.Imaging
Imports System.IO
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Media
Imports Xunit

''' <summary>
''' Covers the BitmapConverter picture operations, the MapTile XML round trip and the ScreenVideo
''' record and playback cycle, comparing pixels by their ARGB value.
''' </summary>
Public Class MediaTests

    ''' <summary>20 × 10 pixels: left half red, right half blue.</summary>
    Private Shared Function TwoColours() As Bitmap
        ' The 32-bit ARGB format keeps colours exact, so the GetPixel checks can compare ToArgb
        ' values.
        Dim bmp As New Bitmap(20, 10, PixelFormat.Format32bppArgb)
        For x = 0 To 19
            For y = 0 To 9
                bmp.SetPixel(x, y, If(x < 10, Color.Red, Color.Blue))
            Next
        Next
        Return bmp
    End Function

    <Fact>
    Public Sub ScaleRotateAndCrop()
        Dim bmp = TwoColours()
        ' A single factor scales both sides: 20×10 becomes 40×20.
        Dim scaled = BitmapConverter.GetScaledPicture(bmp, 2)
        Assert.Equal(New Size(40, 20), scaled.Size)
        ' With two factors the width doubles and the height halves: 40×5.
        Assert.Equal(New Size(40, 5), BitmapConverter.GetScaledPicture(bmp, 2, 0.5).Size)
        ' Scaled pixel (35,10) maps back to source (17.5,5), which lies in the blue right half.
        Assert.Equal(Color.Blue.ToArgb(), scaled.GetPixel(35, 10).ToArgb())

        ' Half a turn swaps the halves; a resized 30° turn holds the whole picture.
        Dim turned = BitmapConverter.GetRotatedPicture(bmp, 180)
        Assert.Equal(bmp.Size, turned.Size)
        ' A half turn sends source pixel (x,y) to about (19−x, 9−y), so (3,5) shows the blue side
        ' and (16,5) the red side.
        Assert.Equal(Color.Blue.ToArgb(), turned.GetPixel(3, 5).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), turned.GetPixel(16, 5).ToArgb())
        ' At 30° the bounding box of a 20×10 picture is 20·cos30 + 10·sin30 ≈ 22.3 wide and
        ' 20·sin30 + 10·cos30 ≈ 18.7 high; both are rounded up, giving 23×19.
        Assert.Equal(New Size(23, 19), BitmapConverter.GetRotatedPicture(bmp, 30, BitmapConverter.SizingOption.Resize).Size)

        ' The rectangle starts at x = 8, so crop column 1 is source column 9 (red) and crop column
        ' 2 is source column 10, the first blue column.
        Dim crop = BitmapConverter.GetPictureSectionCopy(bmp, New Rectangle(8, 0, 10, 5), True)
        Assert.Equal(New Size(10, 5), crop.Size)
        Assert.Equal(Color.Red.ToArgb(), crop.GetPixel(1, 2).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), crop.GetPixel(2, 2).ToArgb())
    End Sub

    <Fact>
    Public Sub ClippedSectionBeyondTheTopLeftKeepsItsContent()
        ' The rectangle sticks out 5 px to the left and 3 px above the picture. Only the overlap,
        ' x 0–14 and y 0–6, is kept, giving 15×7, and it stays at its source position, so column 2
        ' is red and column 12 is blue.
        Dim crop = BitmapConverter.GetPictureSectionCopy(TwoColours(), New Rectangle(-5, -3, 20, 10), True)
        Assert.Equal(New Size(15, 7), crop.Size)
        Assert.Equal(Color.Red.ToArgb(), crop.GetPixel(2, 2).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), crop.GetPixel(12, 2).ToArgb())
    End Sub

    <Fact>
    Public Sub CircleMaskSetsAlpha()
        ' The centre value of the 21×21 mask is floor(10/21 · 255) = floor(121.4) = 121.
        Dim mask = BitmapConverter.GetCircleMask(21, 21, 0)
        ' Outside the circle opaque, inside rising from 0 at the top row to the bottom.
        Assert.Equal(CByte(255), mask(0, 0))
        Assert.Equal(CByte(Math.Floor(10 / 21 * 255)), mask(10, 10))
        ' The first index is the row, so row 3 lies above row 17 and holds the smaller value.
        Assert.True(mask(3, 10) < mask(17, 10))
        Dim inverted = BitmapConverter.GetCircleMask(21, 21, 0, BitmapConverter.MaskingOption.inverted)
        ' The inverted option reverses the ramp, so the upper row gets the larger value.
        Assert.True(inverted(3, 10) > inverted(17, 10))

        Dim picture As New Bitmap(21, 21, PixelFormat.Format32bppArgb)
        Using g = Graphics.FromImage(picture)
            g.Clear(Color.Green)
        End Using
        ' Each mask byte becomes the alpha of the matching pixel, and the colour channels are left
        ' as they were.
        Dim masked = BitmapConverter.GetMaskedPicture(picture, mask)
        Assert.Equal(255, masked.GetPixel(0, 0).A)
        Assert.Equal(CInt(mask(10, 10)), masked.GetPixel(10, 10).A)
        Assert.Equal(Color.Green.G, masked.GetPixel(10, 10).G)
    End Sub

    <Fact>
    Public Sub PixelMatrixRowsArePictureRows()
        ' 5 pixels of 24 bpp take 15 bytes, padded to a stride of 16.
        Dim picture As New Bitmap(5, 2, PixelFormat.Format24bppRgb)
        picture.SetPixel(0, 1, Color.FromArgb(10, 20, 30))
        ' Each matrix row holds one picture row's bytes in blue, green, red order. So pixel (0,1),
        ' set to R10 G20 B30, appears in row 1 as 30 at column 0 and 10 at column 2.
        Dim bytes = BitmapConverter.GetPixelValuesAsByteMatrixFromPicture(picture)
        Assert.Equal(2, bytes.GetLength(0))
        Assert.Equal(CByte(30), bytes(1, 0))
        Assert.Equal(CByte(10), bytes(1, 2))
        ' The short and integer variants also give one row per picture row.
        Assert.Equal(2, BitmapConverter.GetPixelValuesAsShortMatrixFromPicture(picture).GetLength(0))
        Assert.Equal(2, BitmapConverter.GetPixelValuesAsIntegerMatrixFromPicture(picture).GetLength(0))
    End Sub

    <Fact>
    Public Sub MapTileSaveAndLoadRoundTrip()
        ' At 8 bits per indexed pixel, a 6×4 tile takes one byte per pixel: 24 bytes, filled with
        ' 0 to 23.
        Dim pixels = Enumerable.Range(0, 6 * 4).Select(Function(i) CByte(i Mod 256)).ToArray()
        ' By the asserts below, the corners come in the order left upper, left lower, right upper,
        ' right lower. They span eastings 500000–500100 and northings 5500000–5500100 in zone 32,
        ' and the width and height are passed as strings.
        Dim tile As New MapTile(New PlanePoint(32S, 500000, 5500100), New PlanePoint(32S, 500000, 5500000),
                                New PlanePoint(32S, 500100, 5500100), New PlanePoint(32S, 500100, 5500000),
                                "6", "4", PixelFormat.Format8bppIndexed, 25, pixels)
        ' The constructor's size and format are enough to build the bitmap.
        Assert.Equal(New Size(6, 4), tile.GetImageAsBitmap().Size)
        ' Size and format are also set through the properties before saving; the load below checks
        ' each of them.
        tile.Width = 6 : tile.Height = 4 : tile.PixelFormat = PixelFormat.Format8bppIndexed
        ' A unique name under the temp folder keeps runs apart, and Finally deletes the file even
        ' when an assertion fails.
        Dim file = Path.Combine(Path.GetTempPath(), "maptile_" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Assert.True(tile.Save(file))
            Dim loaded As New MapTile
            loaded.Load(file)
            Assert.Equal(25.0, loaded.ResolutionForPeano)
            Assert.Equal(6, loaded.Width)
            Assert.Equal(4, loaded.Height)
            Assert.Equal(PixelFormat.Format8bppIndexed, loaded.PixelFormat)
            Assert.Equal(pixels, loaded.Image)
            Assert.Equal(500100.0, loaded.RightLowerCorner.Easting)
            Assert.Equal(5500100.0, loaded.LeftUpperCorner.Northing)
            Assert.Equal(CShort(32), loaded.LeftLowerCorner.Zone)
            Dim picture = loaded.GetImageAsBitmap()
            Assert.Equal(New Size(6, 4), picture.Size)
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ScreenVideoRecordsAppendsPlaysAndSaves()
        Dim colours = {Color.Red, Color.Green, Color.Blue}
        ' Frames are stored in difference mode; the playback checks below show that each full
        ' colour still comes back.
        Dim video As New ScreenVideo With {.StoreMode = VideoStoreMode.difference}
        video.Record()
        For Each c In colours.Take(2)
            video.Screen = Solid(c)
            ' Each RecordNextFrame takes the current Screen bitmap and reports success.
            Assert.True(video.RecordNextFrame())
        Next
        video.StopRecording()
        ' Appending after a stop compares the new frame with the last recorded one.
        video.Record(True)
        video.Screen = Solid(colours(2))
        Assert.True(video.RecordNextFrame())
        video.StopRecording()
        ' Two frames before the stop plus one appended frame give 3.
        Assert.Equal(3, video.FrameCount)

        ' Manual playback shows each frame once per call, in order, then stops.
        Dim shown As New List(Of Integer)
        ' The frames are solid colours, so pixel (1,1) is enough to identify each one.
        AddHandler video.NewScreen, Sub(b) shown.Add(b.GetPixel(1, 1).ToArgb())
        video.Play()
        For i = 0 To 2
            Assert.True(video.DisplayNextFrame())
        Next
        Assert.Equal(colours.Select(Function(c) c.ToArgb()), shown)
        ' A fourth call after the last frame ends playback and clears Running.
        video.DisplayNextFrame()
        Assert.False(video.Running)

        Dim file = Path.Combine(Path.GetTempPath(), "video_" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Assert.True(video.Save(file))
            ' The saved XML holds one Frame element per recorded frame.
            Assert.Equal(3, Xml.Linq.XDocument.Load(file).Descendants("Frame").Count())
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    Private Shared Function Solid(c As Color) As Bitmap
        Dim bmp As New Bitmap(4, 3, PixelFormat.Format32bppArgb)
        Using g = Graphics.FromImage(bmp)
            g.Clear(c)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub RejectsBadFactorsAndFiles()
        ' A scale factor of 0 gives Nothing instead of a picture.
        Assert.Null(BitmapConverter.GetScaledPicture(TwoColours(), 0))
        ' Saving into a folder that does not exist returns False rather than throwing.
        Assert.False(New MapTile().Save(Path.Combine(Path.GetTempPath(), "no_such_dir_" & Guid.NewGuid().ToString("N"), "t.xml")))
        Dim empty As New MapTile
        Assert.ThrowsAny(Of Exception)(Sub() empty.Load(Path.Combine(Path.GetTempPath(), "missing_" & Guid.NewGuid().ToString("N") & ".xml")))
        ' A file with bad image data throws, and the file is not left open.
        Dim bad = Path.Combine(Path.GetTempPath(), "badtile_" & Guid.NewGuid().ToString("N") & ".xml")
        IO.File.WriteAllText(bad, "<Tile><Image>no base64</Image></Tile>")
        Try
            Assert.ThrowsAny(Of Exception)(Sub() empty.Load(bad))
            ' Opening with FileShare.None succeeds only if Load released its handle; a handle
            ' still open would make this throw.
            Using New FileStream(bad, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
        Finally
            IO.File.Delete(bad)
        End Try
    End Sub

End Class
