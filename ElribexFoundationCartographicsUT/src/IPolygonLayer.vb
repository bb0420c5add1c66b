' Contract for a named, identified layer of polygons with visibility, colour and alpha, which can
' convert its state into PolygonLayerSettings.
Imports Elribex.Foundation.SessionSettings

Public Interface IPolygonLayer

#Region "Properties"

	ReadOnly Property ID As Guid
	ReadOnly Property Name As String
	ReadOnly Property Polygons As List(Of IPolygon)

	Property Visible As Boolean
	Property ARGB As Integer
	Property Alpha As Short

	Function AsPolygonLayerSettings() As PolygonLayerSettings

#End Region

End Interface
