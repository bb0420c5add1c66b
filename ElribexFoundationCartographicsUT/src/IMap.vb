' Contract for one map of a set, giving its Peano precision and zoom level.
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IMap

#Region "Properties"

	Property PeanoPrecision As PrecisionOfPeano

	Property ZoomLevel As Integer

#End Region

End Interface
