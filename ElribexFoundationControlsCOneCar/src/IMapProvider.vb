''' <summary>
''' A tile provider whose layers can be chosen (the WMS providers of this part).
''' </summary>
Public Interface IMapProvider
    ReadOnly Property AvailableLayers As List(Of String)
    Property ActiveLayers As List(Of String)
    ReadOnly Property startupZoom As Integer
End Interface
