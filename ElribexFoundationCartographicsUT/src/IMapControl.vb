' Contract for a map view over IMapControlContent, adding a left panel size ratio and a call to
' redraw the polygon overlay.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Geometry.TwoD.Class

Public Interface IMapControl(Of TContent As IMapControlContent, TileType) : Inherits IContentView(Of TContent)

	Property LeftPanelSizeRatio As Double
	Sub RefreshPolygonOverlay()

End Interface
