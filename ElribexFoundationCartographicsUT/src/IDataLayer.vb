' Contract for one data layer, giving its Peano precision and a zoom level that DataLayer derives
' from that precision.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG
Imports Elribex.Foundation.Cartographics.Peano

#Region "Interface"

Public Interface IDataLayer
#Region "Properties"

	Property PeanoPrecision As PrecisionOfPeano

	Property ZoomLevel As Integer

#End Region

End Interface

#End Region
