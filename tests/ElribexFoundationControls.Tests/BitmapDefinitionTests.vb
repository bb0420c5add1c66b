Imports System.Drawing
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.Bitmaps
Imports Xunit

Public Class BitmapDefinitionTests

    <Fact>
    Public Sub CharacterDefinitionRendersAndSurvivesItsXml()
        ' This is a 48 by 48 definition.
        Dim d As New BitmapDefinition With {.Width = 48, .Height = 48}
        ' The check after the round trip reads key 1, so the first child added must get that key.
        Dim id As Integer = d.AddNewCharacter()
        d.Children(id).CharacterCode = AscW("M")
        d.Children(id).FillColor = ColorMeaning.Accent_2

        Dim back As BitmapDefinition = BitmapDefinition.FromXML(d.GetXML())
        Assert.NotNull(back)
        Assert.Equal(48, back.Width)
        Assert.Equal(AscW("M"), back.Children(1).CharacterCode)
        ' A character child must not come back as a predefined form.
        Assert.False(back.Children(1).IsPredefinedForm)

        ' The expected colour comes from the original definition's theme, so the definition read
        ' back has to use the same theme.
        Dim accent As Color = d.ColorTheme.GetThemeColor(ColorMeaning.Accent_2)
        Using bmp As Bitmap = BitmapDefinition.DefinitionToBMP(back)
            Assert.Equal(New Size(48, 48), bmp.Size)
            ' Only more than 30 pixels are required, which leaves room for antialiased edges.
            Assert.True(CountPixels(bmp, accent) > 30)
            ' The opaque background is the theme's bright colour.
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub CharacterBitmapFromSettings()
        Dim s As New BitmapGenerationSettings(PredefinedColorThemeNames.Elribex) With {.Width = 32, .Height = 32, .CharacterCode = AscW("#")}
        Using bmp As Bitmap = BitmapFromCharacter.CharacterBMP(s)
            Assert.True(CountPixels(bmp, s.ColorTheme.GetThemeColor(s.CharacterColor)) > 10)
            ' A bitmap made from the settings alone has a transparent corner, unlike the opaque
            ' background of DefinitionToBMP.
            Assert.Equal(0, bmp.GetPixel(0, 0).A)
        End Using
    End Sub

    <Fact>
    Public Sub MinimalAndBadXmlAndSizeRangeHidesChildren()
        ' The smallest definition a resource can hold gives a blank icon of the asked size.
        Using ico As Icon = BitmapDefinition.DefinitionToICO("<CCIcon/>", New Size(16, 16))
            Assert.Equal(16, ico.Width)
        End Using
        ' An unknown form name makes the whole parse return Nothing instead of skipping that
        ' child.
        Assert.Null(BitmapDefinition.FromXML("<CCIcon><Child><Form>x</Form></Child></CCIcon>"))
        Assert.Null(BitmapDefinition.FromXML("not xml"))

        Dim d As New BitmapDefinition With {.BackgroundTransparent = True}
        Dim id As Integer = d.AddNewForm()
        ' Set to 40, the child is out of range at a 32-pixel size, so the full drawing stays
        ' empty.
        d.Children(id).VisibleFromSize = 40
        Using bmp As Bitmap = d.ToBMP(32, 32)
            Assert.Equal(0, CountOpaque(bmp))
        End Using
        ' A single child asked for by index is drawn whatever its size range.
        Using bmp As Bitmap = d.ToBMP(id, 32, 32)
            Assert.True(CountOpaque(bmp) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub XmlWithoutChildrenStillHasTheFirstChild()
        ' Key 0 exists even when the XML has no Child elements.
        Assert.True(BitmapDefinition.FromXML("<CCIcon><Name>a</Name></CCIcon>").Children.ContainsKey(0))
    End Sub

    <Fact>
    Public Sub SvgOutlineUsesCubicCurveCommands()
        Dim d As New BitmapDefinition
        d.AddNewCharacter()
        Dim svg As New System.Xml.XmlDocument
        ' The first path element's d attribute carries the outline.
        svg.LoadXml(d.GetSVGTrial())
        Dim path As String = svg.GetElementsByTagName("path")(0).Attributes("d").Value
        Assert.StartsWith("M", path)
        Assert.Contains("C", path)
        Assert.DoesNotContain("Q", path)
        Assert.DoesNotContain("T", path)
        ' Every C run holds whole cubic segments: three points each.
        For Each run As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(path, "C([^MLCz]*)")
            Assert.Equal(0, run.Groups(1).Value.Split(" "c).Length Mod 3)
        Next
    End Sub

    <Fact>
    Public Sub ShortXmlKeepsOnlyChangedValues()
        Dim d As New BitmapDefinition
        Dim id As Integer = d.AddNewForm()
        ' Form, rotation and colour transformation differ from their defaults, while the size is
        ' never set.
        d.Children(id).Form = FormEnumeration.Elribex_C
        d.Children(id).FormRotation = 45
        d.ColorTransformation = ColorTheme.ColorThemeTransfomation.inverted
        Dim xml As String = d.GetXML()
        ' The size was not changed, so it is left out of the XML.
        Assert.DoesNotContain("<Size>", xml)
        Dim back As BitmapDefinition = BitmapDefinition.FromXML(xml)
        Assert.Equal(FormEnumeration.Elribex_C, back.Children(1).Form)
        Assert.Equal(45.0F, back.Children(1).FormRotation)
        Assert.Equal(ColorTheme.ColorThemeTransfomation.inverted, back.ColorTransformation)
    End Sub
End Class
