Imports GMap.NET.WindowsForms

''' <summary>
''' The tile maps offered in the provider combo boxes. The value is the combo index and is stored
''' as such in My.Settings.GMapProvider, so the order must stay.
''' </summary>
Public Enum MapProvider
    OpenStreetMap
    BingMap
    BingSatellite
    GoogleMap
    WMS_NW_DTK
    WMS_WORLD_TOPO
End Enum

''' <summary>
''' Sets the tile provider of a map control from a MapProvider value.
''' (Not GMap.NET's own GMapProvider class, which lives in GMap.NET.MapProviders.)
''' </summary>
Public NotInheritable Class GMapProvider

    Private Sub New()
    End Sub

    Public Shared Sub SetGMapProvider(ByVal Map As GMapControl, ByVal Provider As MapProvider)
        Select Case Provider
            Case MapProvider.BingMap
                Map.MapProvider = GMap.NET.MapProviders.BingMapProvider.Instance
            Case MapProvider.BingSatellite
                Map.MapProvider = GMap.NET.MapProviders.BingSatelliteMapProvider.Instance
            Case MapProvider.GoogleMap
                Map.MapProvider = GMap.NET.MapProviders.GoogleMapProvider.Instance
            Case MapProvider.WMS_NW_DTK
                Map.MapProvider = WMS_NW_DTK.Instance
            Case MapProvider.WMS_WORLD_TOPO
                Map.MapProvider = WMS_WORLD_TOPO.Instance
            Case Else
                Map.MapProvider = GMap.NET.MapProviders.OpenStreetMapProvider.Instance
        End Select
    End Sub

End Class
