Imports System.Drawing
Imports Elribex.Foundation.Drawing
Imports Xunit

''' <summary>
''' Each test turns a level into a colour with GetColor and reads it back. Colours are compared by
''' ToArgb where a named colour or a FromArgb colour may be on either side, because Color equality
''' also compares the name.
''' </summary>
Public Class ColorScalesTests

    <Fact>
    Public Sub NoiseRoseStandardClassIsFoundAndReadBack()
        ' Level 3.0 lies in the class from 2 to 4 dB, whose colour is (224, 0, 0). Reading that
        ' colour back gives the class's lower bound, 2.0, not the level.
        Dim c As Color = ColorScales.GetColor(3.0, ColorScale.NoiseRoseStandard)
        Assert.Equal(Color.FromArgb(224, 0, 0).ToArgb(), c.ToArgb())
        Assert.Equal("2 bis 4 dB", ColorScales.GetValueRangeString(c, ColorScale.NoiseRoseStandard))
        Assert.Equal(2.0, ColorScales.GetValue(c, ColorScale.NoiseRoseStandard))
    End Sub

    ''' <summary>
    ''' Neighbouring levels (35 and 36, 80 and 81) must give different colours, so 35 and 80 each
    ''' fall in the class that ends at them.
    ''' </summary>
    <Theory>
    <InlineData(35, 160, 186, 191)>
    <InlineData(36, 171, 193, 204)>
    <InlineData(80, 117, 8, 92)>
    <InlineData(81, 67, 10, 74)>
    Public Sub Din45682ClassesIncludeTheirUpperBound(level As Integer, r As Integer, g As Integer, b As Integer)
        Assert.Equal(Color.FromArgb(r, g, b), ColorScales.getColorDIN45682_AppendixB(level))
    End Sub

    ''' <summary>
    ''' Each level must land in the class its range string names. The strings use a decimal comma,
    ''' and 40 lies above every bounded class, so it reads back as "&gt; 18 dB".
    ''' </summary>
    <Theory>
    <InlineData(0.0, "-0,5 bis 0,5 dB")>
    <InlineData(-1.0, "-2 bis -0,5 dB")>
    <InlineData(1.5, "0,5 bis 2 dB")>
    <InlineData(40.0, "> 18 dB")>
    Public Sub NoiseRoseStandardSharedBoundsGoToTheLowerClass(level As Double, expected As String)
        Dim c As Color = ColorScales.GetColor(level, ColorScale.NoiseRoseStandard)
        Assert.Equal(expected, ColorScales.GetValueRangeString(c, ColorScale.NoiseRoseStandard))
    End Sub

    <Theory>
    <InlineData(0.2, "-0,5 bis 0,5 dB")>
    <InlineData(-0.9, "-2 bis -0,5 dB")>
    Public Sub NoiseRoseStandardClassHoldsTheLevel(level As Double, expected As String)
        Dim c As Color = ColorScales.GetColor(level, ColorScale.NoiseRoseStandard)
        Assert.Equal(expected, ColorScales.GetValueRangeString(c, ColorScale.NoiseRoseStandard))
    End Sub

    <Fact>
    Public Sub NoiseRoseStandardOuterClassesReadBackTheirBound()
        ' Levels beyond ±18 dB take the outermost colours, which read back as ±18. GetValueString
        ' formats -18 the way the current culture formats an integer.
        Dim Low As Color = ColorScales.GetColor(-30.0, ColorScale.NoiseRoseStandard)
        Dim High As Color = ColorScales.GetColor(30.0, ColorScale.NoiseRoseStandard)
        Assert.Equal(-18.0, ColorScales.GetValue(Low, ColorScale.NoiseRoseStandard))
        Assert.Equal(18.0, ColorScales.GetValue(High, ColorScale.NoiseRoseStandard))
        Assert.Equal((-18).ToString(), ColorScales.GetValueString(Low, ColorScale.NoiseRoseStandard))
    End Sub

    <Fact>
    Public Sub DetailScaleRoundTripsAndClipsAtTen()
        ' On the detail scale, level 4 round-trips exactly, and 30 gives the same colour as 10.
        Dim c As Color = ColorScales.GetColor(4.0, ColorScale.NoiseRoseDetail)
        Assert.Equal(Color.FromArgb(255, 155, 155).ToArgb(), c.ToArgb())
        Assert.Equal(4.0, ColorScales.GetValue(c, ColorScale.NoiseRoseDetail))
        Assert.Equal(ColorScales.GetColor(10.0, ColorScale.NoiseRoseDetail), ColorScales.GetColor(30.0, ColorScale.NoiseRoseDetail))
    End Sub

    <Fact>
    Public Sub UnknownColoursAndUnhandledScales()
        ' A colour in no class reads back as "unbestimmt dB". NaN on Simple16 gives AntiqueWhite,
        ' and GreenRedYellow8Colors yields Color.Empty.
        Assert.Equal("unbestimmt dB", ColorScales.GetValueRangeString(Color.Blue, ColorScale.NoiseRoseStandard))
        Assert.Equal(Color.AntiqueWhite, ColorScales.GetColor(Double.NaN, ColorScale.Simple16))
        Assert.Equal(Color.Empty, ColorScales.GetColor(1.0, ColorScale.GreenRedYellow8Colors))
    End Sub

    <Fact>
    Public Sub CmetAndWinLarmScalesGiveOpaqueColours()
        ' On Cmet, -5 takes the colour of 0 while 150 does not, and WLTr colours are fully opaque.
        Assert.Equal(ColorScales.GetColor(0, ColorScale.Cmet), ColorScales.GetColor(-5, ColorScale.Cmet))
        Assert.NotEqual(ColorScales.GetColor(0, ColorScale.Cmet), ColorScales.GetColor(150, ColorScale.Cmet))
        Assert.Equal(255, ColorScales.GetColor(100, ColorScale.WLTr).A)
    End Sub

    <Fact>
    Public Sub WinLarmOvershootIsRed()
        Assert.Equal(Color.Red.ToArgb(), ColorScales.GetColor(5, ColorScale.WLOvershoot).ToArgb())
    End Sub
End Class
