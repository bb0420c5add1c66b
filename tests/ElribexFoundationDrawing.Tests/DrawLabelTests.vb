Imports System.Drawing
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Drawing.DrawLabel
Imports Xunit

Public Class DrawLabelTests

    ''' <summary>
    ''' Counts the pixels that are not fully transparent and match c's red, green and blue at any
    ''' alpha, so partly transparent edge pixels of the glyph count too.
    ''' </summary>
    Private Shared Function CountPixels(bmp As Bitmap, c As Color) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                Dim p As Color = bmp.GetPixel(x, y)
                If p.A > 0 AndAlso p.R = c.R AndAlso p.G = c.G AndAlso p.B = c.B Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub SymbolCharacterIsDrawnCentredOntoABitmap()
        ' The arguments are character code, font name, style, size and colour. Size 40 gives a 40
        ' × 40 bitmap, and more than 20 red pixels show that the glyph was drawn.
        Using bmp As Bitmap = DrawLabelSymbol.GetImage(AscW("W"), "Arial", FontStyle.Regular, 40, Color.Red)
            Assert.Equal(New Size(40, 40), bmp.Size)
            Assert.True(CountPixels(bmp, Color.Red) > 20)
            ' The glyph sits in the middle: the corners stay empty.
            Assert.Equal(0, bmp.GetPixel(0, 0).A)
            Assert.Equal(0, bmp.GetPixel(39, 39).A)
        End Using
    End Sub

    <Fact>
    Public Sub UnknownFontFallsBackAndSpaceDrawsNothing()
        ' A font name that exists nowhere must still draw the glyph in some font. A space must
        ' leave no pixel in the colour.
        Using bmp As Bitmap = DrawLabelSymbol.GetImage(AscW("X"), "NoSuchFontAnywhere", FontStyle.Bold, 24, Color.Blue)
            Assert.True(CountPixels(bmp, Color.Blue) > 0)
        End Using
        Using bmp As Bitmap = DrawLabelSymbol.GetImage(AscW(" "), "Arial", FontStyle.Regular, 24, Color.Blue)
            Assert.Equal(0, CountPixels(bmp, Color.Blue))
        End Using
    End Sub

    <Fact>
    Public Sub CharacterCodeOutsideChrWRangeThrows()
        ' 70000 lies above the character codes ChrW accepts, so the call ends in an
        ' ArgumentException.
        Assert.Throws(Of ArgumentException)(Function() DrawLabelSymbol.GetImage(70000, "Arial", FontStyle.Regular, 24, Color.Blue))
    End Sub

    <Fact>
    Public Sub NewLabelStartsWithItsNameAndTheDefaultStyle()
        ' A new label holds the given text and its style points back to it. The style starts as a
        ' NorthEast Schild box with a font-character symbol.
        Dim l As New Elribex.Foundation.Drawing.DrawLabel.DrawLabel("P1")
        Assert.Equal("P1", l.Text)
        Assert.Same(l, l.Style.ParentLabel)
        Assert.Equal(Compass.NorthEast, l.Style.Box.Adjustment)
        Assert.Equal(BoxShape.Schild, l.Style.Box.Shape)
        Assert.Equal(VectorShape.FontCharacter, l.Style.Symbol.VectorShape)
    End Sub
End Class
