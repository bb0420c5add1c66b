Imports System.IO
Imports System.IO.Compression
Imports Elribex.Foundation.Supplies
Imports Xunit

''' <summary>
''' Tests GetImageAsPNG on SVG text, library resources, zip archives of bitmaps or definitions,
''' bitmaps passed as Object, and unreadable input.
''' </summary>
Public Class IconingTests
    ''' <summary>
    ''' A 10×10 SVG filled with pure red, used both as plain text and as an archive entry.
    ''' </summary>
    Private Const RedSquare As String = "<svg xmlns=""http://www.w3.org/2000/svg"" width=""10"" height=""10"" viewBox=""0 0 10 10""><rect width=""10"" height=""10"" fill=""#FF0000""/></svg>"

    ''' <summary>
    ''' Makes a blank square PNG; only its size matters to the tests.
    ''' </summary>
    Private Shared Function Png(size As Integer) As Byte()
        Using bmp As New Bitmap(size, size), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>
    ''' Arguments come in pairs of entry name and content; string content is stored as UTF-8 and
    ''' byte arrays as they are. The archive is opened with leaveOpen True and disposed before
    ''' ToArray, so its closing records are in the stream and the stream can still be read.
    ''' </summary>
    Private Shared Function Zip(ParamArray entries As Object()) As Byte()
        Using ms As New MemoryStream
            Using archive As New ZipArchive(ms, ZipArchiveMode.Create, True)
                For i = 0 To entries.Length - 1 Step 2
                    Using s = archive.CreateEntry(CStr(entries(i))).Open
                        Dim data = If(TypeOf entries(i + 1) Is String, Text.Encoding.UTF8.GetBytes(CStr(entries(i + 1))), CType(entries(i + 1), Byte()))
                        s.Write(data, 0, data.Length)
                    End Using
                Next
            End Using
            Return ms.ToArray
        End Using
    End Function

    <Fact>
    Public Sub SvgRendersAtTheAskedSize()
        ' The 10-px source is rendered at 32×32, and the centre pixel has the fill colour.
        Dim img = CType(Iconing.GetImageAsPNG(RedSquare, New IconingSettings(32)), Bitmap)
        Assert.Equal(New Size(32, 32), img.Size)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb, img.GetPixel(16, 16).ToArgb)
    End Sub

    <Fact>
    Public Sub LibraryResourcesRenderAtTheAskedSize()
        Dim img = Iconing.GetImageAsPNG(Elribex.Resources.External.SYVORAIcons.dia_mon_Form, New IconingSettings(24))
        Assert.Equal(New Size(24, 24), img.Size)
        Assert.Equal(New Size(20, 20), Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.Luftabsorption, New IconingSettings(20)).Size)
    End Sub

    <Fact>
    Public Sub ArchiveOfBitmapsGivesTheExactResolution()
        Dim archive = Zip("icon_16.png", Png(16), "icon_32.png", Png(32))
        ' A request for 32 picks the 32-px entry over the 16-px one; an archive with a single
        ' entry returns it even without settings.
        Assert.Equal(32, Iconing.GetImageAsPNG(archive, New IconingSettings(32)).Width)
        Assert.Equal(16, Iconing.GetImageAsPNG(Zip("only.png", Png(16))).Width)
    End Sub

    <Fact>
    Public Sub ArchiveOfBitmapsWithoutSettingsGivesTheFirstBitmap()
        ' Without settings, the first entry, 16 px, is taken.
        Assert.Equal(16, Iconing.GetImageAsPNG(Zip("icon_16.png", Png(16), "icon_32.png", Png(32))).Width)
    End Sub

    <Fact>
    Public Sub ObjectOverloadHandsOnBitmapsAndTheDefinitionOnlyFlag()
        Dim bitmapAsObject As Object = New Bitmap(20, 20)
        ' A 20×20 bitmap passed as Object is resized to the 16 asked for.
        Assert.Equal(New Size(16, 16), Iconing.GetImageAsPNG(bitmapAsObject, New IconingSettings(16)).Size)
        Dim archiveAsObject As Object = Zip("a.svg", RedSquare)
        Dim code = ""
        ' The definition-only flag returns Nothing and hands back the SVG text through code.
        Assert.Null(Iconing.GetImageAsPNG(archiveAsObject, Nothing, code, Nothing, True))
        Assert.Equal(RedSquare, code)
    End Sub

    <Fact>
    Public Sub DefinitionCodeComesFromTheFirstDefinitionInTheArchive()
        Dim archive = Zip("a.svg", RedSquare, "b.xml", "<CCIcon/>")
        Assert.Equal(RedSquare, Iconing.GetImageSVGCode(archive))
        ' The CCIcon code is empty when the archive's first definition is SVG, even though b.xml
        ' follows it.
        Assert.Equal("", Iconing.GetImageCCIconCode(archive))
        Assert.Equal("<CCIcon/>", Iconing.GetImageCCIconCode(Zip("b.xml", "<CCIcon/>")))
    End Sub

    <Fact>
    Public Sub UnreadableSourcesGiveNoImageOrThrow()
        ' Plain text and an archive holding only a text entry give Nothing, while the short byte
        ' array below throws exactly Exception.
        Assert.Null(Iconing.GetImageAsPNG("plain text"))
        Assert.Null(Iconing.GetImageAsPNG(Zip("readme.txt", "x")))
        Assert.Throws(Of Exception)(Function() Iconing.GetImageAsPNG(New Byte() {&H1F, &H8B, 8, 0}))
    End Sub
End Class
