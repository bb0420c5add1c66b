' Contract for one piece of a map: the source map it comes from, its box in source and Peano
' coordinates, and its bounds as vector points.
Imports Elribex.Foundation.Geometry.TwoD.Class

Public Interface IMapSection

#Region "Properties"

	Property SourceMap As ISourceMap
	Property SourceMapSectionBoundingBox As BoundingBox(Of Point)
	Property PeanoMapSectionBoundingBox As BoundingBox(Of Point)
	Property BoundingBox As BoundingBox(Of VectorLayerPoint)

#End Region

End Interface
