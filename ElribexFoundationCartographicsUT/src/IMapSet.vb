' Contract for a map set: its identity and description, UTM zone, bounds in Peano space and as
' vector points, the maps it contains with their tile size, and production metadata. Both the
' lowest zoom level and the lowest precision are settable, so implementations have to keep the two
' consistent.
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IMapSet

#Region "Properties"

	Property Name As String

	Property Description As String

	Property ID As Guid

	Property Zone As Short

	Property PeanoBoundingBox As BoundingBox(Of SimplePoint)

	Property BoundingBox As BoundingBox(Of VectorLayerPoint)

	Property LowestZoomLevel As Integer

	Property LowestPeanoPrecision As PrecisionOfPeano

	Property Maps As IEnumerable(Of IMap)

	Property PixelsPerTileDimension As Integer

	Property CL As IEnumerable(Of Double)
	Property RP As IEnumerable(Of Double)
	Property LC As IEnumerable(Of Double)
	Property PR As IEnumerable(Of Double)

	''' <summary>
	''' Nullable, so a set may carry no production date at all.
	''' </summary>
	Property ProductionDate As Nullable(Of DateTime)

	Property Tags As List(Of String)

	ReadOnly Property PixelsPerDimensionOnHighestZoomLevel As Double

#End Region

End Interface
