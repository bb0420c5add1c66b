Imports Elribex.Foundation.Cartographics.Peano

Partial Public Class PCMapMapSetFactory

    ''' <summary>
    ''' Builds the map set over the actual bounding box: one map per precision from the lowest
    ''' (coarsest, zoom lowestZoom) to the highest, each one zoom level deeper. A precision without a
    ''' chart of its own is served by the next finer selected chart. Returns Nothing when no chart is
    ''' selected or the actual box is not set.
    ''' </summary>
    Public Function GetPeanoMapSet(lowestZoom As Integer) As MapSet Implements IMapSetFactory.GetPeanoMapSet
        If Not _selectedCharts?.Any() OrElse Not BoundingBoxAssistant.IsValidUTMBoundingBox(ActualUTMBoundingBox) Then Return Nothing

        Dim maps As New List(Of Map)
        Dim zoomLevel As Integer = lowestZoom
        For pp As Integer = LowestPeanoPrecision To HighestPeanoPrecision Step -1
            Dim precision As PrecisionOfPeano = CType(pp, PrecisionOfPeano)
            Dim chartKey As PrecisionOfPeano = _selectedCharts.Keys.Where(Function(k) k <= precision).Max()
            Dim sections As List(Of MapSection) = PCMapAssistant.GetMapSections(_selectedCharts(chartKey), ActualUTMBoundingBox, precision)
            maps.Add(New Map(sections, precision, zoomLevel))
            zoomLevel += 1
        Next

        Dim result As New MapSet(Name, Description, Zone, _actualGeodeticBoundingBox, Nothing, LowestPeanoPrecision, lowestZoom, maps,
                                 pixelsPerTileDimension, mapSetFolder:=OutputDirectory)
        result.ProductionDate = Now
        Return result
    End Function

End Class
