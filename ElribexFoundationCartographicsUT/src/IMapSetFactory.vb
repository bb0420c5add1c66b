' Contract for a builder that takes a name, UTM zone and bounds in both geodetic and UTM form. It
' builds a MapSet from a chosen lowest zoom level and writes it to OutputDirectory, optionally
' with tiles.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IMapSetFactory
	Property Name As String
	Property Zone As Short
	Property GeodeticBoundingBox As IBoundingBox(Of GeodeticPoint)
	Property UTMBoundingBox As IBoundingBox(Of PlanePoint)

	Property OutputDirectory As String
	ReadOnly Property IsValid As Boolean


	Function GetPeanoMapSet(ByVal lowestZoom As Integer) As MapSet

	''' <summary>
	''' lowestZoom defaults to Nothing, which for Integer is 0; maxNumberOfTasks defaults to 4.
	''' </summary>
	Function WritePeanoMapSet(ByVal cancellationToken As System.Nullable(Of System.Threading.CancellationToken), Optional ByVal lowestZoom As Integer = Nothing, Optional ByVal createTiles As Boolean = False, Optional ByVal progressProvider As IProgress(Of Integer) = Nothing, Optional maxNumberOfTasks As Integer = 4) As Boolean

End Interface
