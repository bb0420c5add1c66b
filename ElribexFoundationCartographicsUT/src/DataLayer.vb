' Stores a layer's Peano precision and presents it as a zoom level counted from High1. Precision
' High1 reads as zoom 1, and each further precision step adds one.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG.General
Imports Elribex.Foundation.Cartographics.Peano
Partial Public Class DataLayer
	Implements IDataLayer

#Region "Properties"
		
	Public Property PeanoPrecision As PrecisionOfPeano Implements IDataLayer.PeanoPrecision

	Public Property ZoomLevel As Integer Implements IDataLayer.ZoomLevel
		Get
			Return CInt(PeanoPrecision) - CInt(High1) + 1
		End Get
		Set(value As Integer)
			PeanoPrecision = CInt(High1) + (value - 1)
		End Set
	End Property

#End Region

End Class
