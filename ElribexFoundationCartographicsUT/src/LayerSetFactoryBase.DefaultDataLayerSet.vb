Imports Elribex.Foundation.Cartographics.Peano

Partial Public MustInherit Class LayerSetFactoryBase

    ''' <summary>
    ''' One data layer for each map of the map set, at the map's precision and zoom level, over the
    ''' map set's zone, bounding box and transform parameters. The set is named after the factory
    ''' and kept in its output directory.
    ''' </summary>
    Public Function GetDefaultDataLayerSet() As DataLayerSet Implements ILayerSetFactory.GetDefaultDataLayerSet
        Dim layers As New List(Of DataLayer)
        If mapSet.Maps IsNot Nothing Then
            For Each mp As IMap In mapSet.Maps.OrderBy(Function(m) m.ZoomLevel)
                layers.Add(New DataLayer(mp.PeanoPrecision, mp.ZoomLevel))
            Next
        End If
        Return New DataLayerSet(Name, mapSet.Zone, mapSet.BoundingBox, mapSet.LowestPeanoPrecision, mapSet.LowestZoomLevel, layers,
                                pixelsPerTileDimension, mapSet.CL?.ToList, mapSet.RP?.ToList, mapSet.LC?.ToList, mapSet.PR?.ToList,
                                OutputDirectory, UseOriginalColor)
    End Function

End Class
