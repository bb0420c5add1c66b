''' <summary>
''' Contract for a named, identified point carrying both geodetic and UTM coordinates, comparable to
''' other points so that lists of them can be sorted.
''' </summary>
Public Interface IVectorLayerPoint

	Inherits IComparable(Of IVectorLayerPoint)

#Region "Properties"

	Property Name As String
	Property ID As Guid
	Property GEOLatitude As Double
	Property GEOLongitude As Double
	Property UTMNorthing As Double
	Property UTMEasting As Double
	Property UTMZone As Short

#End Region

End Interface
