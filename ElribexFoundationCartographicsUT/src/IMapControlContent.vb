' Contract for what a map control shows: the map set and where its tiles live, a placeholder tile,
' and the polygon layers and view position (zoom, latitude, longitude). The control can write
' these back.
Imports System.Drawing
Imports Elribex.Foundation.Drawing

Public Interface IMapControlContent

	ReadOnly Property IdleTile As Bitmap
	ReadOnly Property TileFolderName As String
	ReadOnly Property MapSetFolderPath As String
	ReadOnly Property MapSet As MapSet

	ReadOnly Property ColouredMap As Boolean
#Region "Backing Properties"

	Property PolygonsLayers As List(Of IPolygonLayer)

	Property MapZoom As Double
	Property MapLat As Double
	Property MapLng As Double

#End Region

End Interface
