' Declares three contracts for layer sets. IDataLayerSet is the descriptive side.
' IDataLayerSetForProduction extends it with a directory used while producing the set.
' IDataLayerSetViewSettings stands on its own: it holds display state such as order, colour,
' opacity and visibility, and shares only ID and UseOriginalColor with a set.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG
Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.Geometry.TwoD.Class

#Region "IDataLayerSet"

Public Interface IDataLayerSet
#Region "Properties"
	Property Name As String

	Property ID As Guid

	Property Zone As Integer

	Property PeanoBoundingBox As BoundingBox(Of SimplePoint)

	Property BoundingBox As BoundingBox(Of VectorLayerPoint)

	'''<summary>
	''' Gets or sets the zoom level that the map is based on.
	'''</summary>
	Property LowestZoomLevel As Integer

	''' <summary>
	''' Describes the same level as LowestZoomLevel; DataLayerSet stores only this value and
	''' computes the zoom level from it.
	''' </summary>
	Property LowestPeanoPrecision As PrecisionOfPeano

	Property Layers As IEnumerable(Of IDataLayer)

	Property PixelsPerTileDimension As Integer

	Property CL As IEnumerable(Of Double)
	Property RP As IEnumerable(Of Double)
	Property LC As IEnumerable(Of Double)
	Property PR As IEnumerable(Of Double)

	Property UseOriginalColor As Boolean

	''' <summary>
	''' Read-only, so consumers of the interface can read this value but never set it.
	''' </summary>
	ReadOnly Property PixelsPerDimensionOnHighestZoomLevel As Double

#End Region

End Interface

Public Interface IDataLayerSetForProduction : Inherits IDataLayerSet
	Property Directory As String
End Interface

''' <summary>
''' Not derived from IDataLayerSet; a view setting refers to its set only through ID and FolderName.
''' </summary>
Public Interface IDataLayerSetViewSettings

	Property ID As Guid
	Property Order As Integer
	Property Color As Integer
	Property Opacity As Double
	Property Visible As Boolean
	Property UseOriginalColor As Boolean

	Property FolderName As String

End Interface

#End Region
