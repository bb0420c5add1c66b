''' <summary>
''' A named polygon with a visibility flag and an integer colour. Points starts empty and callers
''' fill that list in place.
''' </summary>
Public Class Polygon
    Implements IPolygon

    Public ReadOnly Property Name As String Implements IPolygon.Name
    Public ReadOnly Property Points As New List(Of IVectorLayerPoint) Implements IPolygon.Points

    Public Property Visile As Boolean Implements IPolygon.Visile
    Public Property Color As Integer Implements IPolygon.Color


    Public Sub New(name As String)
        _Name = name
    End Sub


End Class
