Imports System.Drawing
Imports Elribex.Foundation.Basics.Fonts
Imports Xunit

Public Class FontFactoryTests

    <Fact>
    Public Sub ListsFontsBySourceAndFallsBackToArial()
        Dim ff As New FontFactory()
        ' The three lists come from the same factory and split all fonts into installed fonts and
        ' fonts from collections.
        Dim all As List(Of String) = ff.GetListOfFonts(FontFactory.FontSource.All)
        Dim installed As List(Of String) = ff.GetListOfFonts(FontFactory.FontSource.InstalledOnly)
        Dim collections As List(Of String) = ff.GetListOfFonts(FontFactory.FontSource.CollectionsOnly)
        Assert.Contains("DejaVu Sans", installed)
        ' The total must equal the two parts added together, so no name is counted in both.
        Assert.Equal(all.Count, installed.Count + collections.Count)
        ' The collections list equals the special fonts, in the same order.
        Assert.Equal(ff.GetListOfSpecialFonts(), collections)
        ' Installed names are unique even where the system lists a family twice.
        Assert.Equal(installed.Count, installed.Distinct().Count())

        Using f As Font = ff.GetFontOrDefault("DejaVu Sans", 14, FontStyle.Bold, GraphicsUnit.Point)
            Assert.Equal("DejaVu Sans", f.FontFamily.Name)
            Assert.True(f.Bold)
            Assert.Equal(14.0F, f.Size)
        End Using
        Using f As Font = ff.GetFontOrDefault("No Such Font", 10, FontStyle.Regular, GraphicsUnit.Point)
            ' The expected name is whatever family the system resolves for Arial, not the literal
            ' string.
            Assert.Equal(New FontFamily("Arial").Name, f.FontFamily.Name)
        End Using
        ' A name of Nothing throws and does not fall back to Arial.
        Assert.Throws(Of ArgumentNullException)(Function() ff.GetFontOrDefault(Nothing, 10, FontStyle.Regular, GraphicsUnit.Point))
    End Sub
End Class
