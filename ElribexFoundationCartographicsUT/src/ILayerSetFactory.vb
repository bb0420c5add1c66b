' Contract for a builder that turns its inputs into a DataLayerSet, reports whether those inputs
' are valid, and writes the set to OutputDirectory, optionally with tiles. Its Zone is a Short,
' while IDataLayerSet.Zone is an Integer.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.Peano

Public Interface ILayerSetFactory

	Property Name As String

	ReadOnly Property Zone As Short

	ReadOnly Property BoundingBox As BoundingBox(Of VectorLayerPoint)

	ReadOnly Property LowestPeanoPrecision As PrecisionOfPeano

	ReadOnly Property HighestPeanoPrecision As PrecisionOfPeano

	ReadOnly Property UseOriginalColor As Boolean

	Property OutputDirectory As String

	ReadOnly Property IsValid As Boolean

	Function GetDataLayerSet() As DataLayerSet

	Function GetDefaultDataLayerSet() As DataLayerSet

	''' <summary>
	''' The token is Nullable, so Nothing means no cancellation; the Boolean result reports whether
	''' writing succeeded.
	''' </summary>
	Function WriteDataLayerSet(ByVal cancellationToken As System.Nullable(Of System.Threading.CancellationToken), Optional ByVal createTiles As Boolean = False, Optional ByVal progressProvider As IProgress(Of Integer) = Nothing) As Boolean

End Interface
