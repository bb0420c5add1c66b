Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Controls.COne.Cartographics.Editors

''' <summary>
''' README example: a program opens PointListEdit on a small point list and takes the edited list.
''' </summary>
Public Module ReadmeExample

    Public Function EditPoints() As NamedCalculationPointList
        Dim List As New NamedCalculationPointList With {.Name = "Messorte"}
        List.GeoReferenceOf000WGS84.GeoReferenceGEOWGS84 = New Location(6.08, 50.78, 0, 32,
            CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)
        List.PointList.Add(New CalculationPoint(10, 20, 4) With {.Name = "IO 1"})
        List.PointList.Add(New CalculationPoint(-35, 60, 4) With {.Name = "IO 2"})

        Using Editor As New PointListEdit(List)
            If Editor.ShowDialog() = Windows.Forms.DialogResult.OK Then Return Editor.NamedPointlist
        End Using
        Return List
    End Function

End Module
