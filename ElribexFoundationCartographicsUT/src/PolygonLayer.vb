''' <summary>
''' Abstract base for a named polygon layer identified by a Guid. The polygon list is created once
''' with the object and returned by reference, so callers add polygons to it directly.
''' AsPolygonLayerSettings copies ID, the stored type, Name, ARGB and Visible into a new settings
''' object. Alpha and the polygons themselves are not copied into it.
''' </summary>
Public MustInherit Class PolygonLayer
    Implements IPolygonLayer

    Public ReadOnly Property ID As Guid Implements IPolygonLayer.ID
    Public ReadOnly Property Name As String Implements IPolygonLayer.Name

    Private _typeOfList As Type
    Public Overridable ReadOnly Property Polygons As List(Of IPolygon) Implements IPolygonLayer.Polygons
        Get
            Return _polygons
        End Get
    End Property
    Private _polygons As New List(Of IPolygon)

    Public Property Visible As Boolean Implements IPolygonLayer.Visible
    Public Property Alpha As Short Implements IPolygonLayer.Alpha
    Public Property ARGB As Integer Implements IPolygonLayer.ARGB

    Public Sub New(name As String, NMSId As Guid, typeOfList As Type)
        _name = name
        _id = NMSId
        _typeOfList = typeOfList
    End Sub

    Public Function AsPolygonLayerSettings() As SessionSettings.PolygonLayerSettings Implements IPolygonLayer.AsPolygonLayerSettings
        Return New SessionSettings.PolygonLayerSettings With {
            .ID = _id,
            .TypeOfList = _typeOfList,
            .Name = _Name,
        .ARGB = Me.ARGB,
        .Visible = Me.Visible
        }
    End Function

End Class
