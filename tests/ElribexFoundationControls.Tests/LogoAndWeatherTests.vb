Imports System.Drawing
Imports Elribex.Foundation.Basics.Company
Imports Elribex.Foundation.Controls.Bitmaps
Imports Xunit

Public Class LogoAndWeatherTests

    <Fact>
    Public Sub ElribexLogoIsDrawnInTheCompanyBlueOnTransparent()
        ' The corner must be transparent, and more than 100 pixels must match Colors.DarkBlue in
        ' RGB.
        Using bmp As Bitmap = ElribexLogo.GetDesignedBMP_ElribexLogo(64)
            Assert.Equal(New Size(64, 64), bmp.Size)
            Assert.Equal(0, bmp.GetPixel(0, 0).A)
            Assert.True(CountPixels(bmp, Colors.DarkBlue) > 100)
        End Using
        Using ico As Icon = ElribexLogo.GetDesignedICO_ElribexLogo(32)
            Assert.Equal(32, ico.Width)
        End Using
    End Sub

    <Fact>
    Public Sub WindroseIconFromADefinition()
        Dim d As New BitmapDefinition With {.BackgroundTransparent = True}
        Dim id As Integer = d.AddNewForm()
        d.Children(id).Form = FormEnumeration.Windrose
        ' The form is drawn after an XML round trip, so Windrose has to survive serialization.
        Dim back As BitmapDefinition = BitmapDefinition.FromXML(d.GetXML())
        Using bmp As Bitmap = back.ToBMP(64, 64)
            Dim opaque As Integer = CountOpaque(bmp)
            Assert.True(opaque > 200)
            ' The rose is centred: the centre is covered, the corner is not.
            Assert.True(bmp.GetPixel(32, 32).A > 0)
            Assert.Equal(0, bmp.GetPixel(1, 1).A)
        End Using
    End Sub

    <Theory>
    <InlineData(FormEnumeration.Elribex_C_Arrow)>
    <InlineData(FormEnumeration.Elribex_Avatar_Basic)>
    <InlineData(FormEnumeration.Arrow)>
    Public Sub EveryPredefinedFormDrawsSomething(form As FormEnumeration)
        Dim d As New BitmapDefinition With {.BackgroundTransparent = True}
        Dim id As Integer = d.AddNewForm()
        d.Children(id).Form = form
        Using bmp As Bitmap = d.ToBMP(48, 48)
            Assert.True(CountOpaque(bmp) > 50)
        End Using
        ' Each form must have a description beyond the bare "Form: " prefix.
        Assert.NotEqual("Form: ", Elements.GetDescriptionOfForm(form))
    End Sub

    <Fact>
    Public Sub RotatedArrowLogoDiffersAndBothFlipsTurnHalfWay()
        Using a As Bitmap = ElribexLogo.GetDesignedBMP_CCWithArrow(48, 0), b As Bitmap = ElribexLogo.GetDesignedBMP_CCWithArrow(48, 90)
            ' Row 24 is the middle row, and a 90-degree turn changes how many of its pixels are
            ' covered.
            Assert.NotEqual(CountOpaqueRow(a, 24), CountOpaqueRow(b, 24))
        End Using
        Dim d As New BitmapDefinition With {.BackgroundTransparent = True}
        Dim id As Integer = d.AddNewForm()
        ' The plain bitmap is rendered before the flip flags are set.
        Using plain As Bitmap = d.ToBMP(40, 40)
            d.Children(id).FormFlipX = True
            d.Children(id).FormFlipY = True
            Using flipped As Bitmap = d.ToBMP(40, 40)
                For x As Integer = 0 To 39
                    ' Flipping both axes turns the form half way. On 40 pixels, (x, 20) maps to
                    ' (39 - x, 19).
                    Assert.Equal(plain.GetPixel(x, 20).A > 0, flipped.GetPixel(39 - x, 19).A > 0)
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' This counts the pixels in row y with any alpha above zero.
    ''' </summary>
    Private Shared Function CountOpaqueRow(bmp As Bitmap, y As Integer) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            If bmp.GetPixel(x, y).A > 0 Then n += 1
        Next
        Return n
    End Function
End Class
