''' <summary>
''' Contract for a named polygon, given as a list of vector points, with a visibility flag and a
''' colour.
''' </summary>
Public Interface IPolygon

#Region "Properties"

	ReadOnly Property Name As String
	ReadOnly Property Points As List(Of IVectorLayerPoint)
	Property Visile As Boolean
	Property Color As Integer

#End Region

End Interface
