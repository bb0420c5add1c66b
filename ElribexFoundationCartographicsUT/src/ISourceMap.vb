' Contract for a source map: its name, its bounds as PCMap points, as geodetic points and as UTM
' points, and four read-only lists of doubles named CL, RP, LC and PR.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Geometry.TwoD.Class

Public Interface ISourceMap

	Property Name As String
	Property PCMapBoundingBox As IBoundingBox(Of Point)
	Property GeodeticBoundingBox As IBoundingBox(Of GeodeticPoint)
	Property UTMBoundingBox As IBoundingBox(Of PlanePoint)
	Property CL As IReadOnlyList(Of Double)
	Property RP As IReadOnlyList(Of Double)
	Property LC As IReadOnlyList(Of Double)
	Property PR As IReadOnlyList(Of Double)

End Interface
