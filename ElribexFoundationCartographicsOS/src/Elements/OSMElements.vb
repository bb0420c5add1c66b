Imports System.Drawing

Namespace Elements

    ''' <summary>
    ''' The bounds element of an OSM file, in degrees.
    ''' </summary>
    Public Class OSMBounds
        Public minlat As Double
        Public minlon As Double
        Public maxlat As Double
        Public maxlon As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal minlon As Double, ByVal minlat As Double, ByVal maxlon As Double, ByVal maxlat As Double)
            Me.minlon = minlon
            Me.minlat = minlat
            Me.maxlon = maxlon
            Me.maxlat = maxlat
        End Sub
    End Class

    ''' <summary>
    ''' A key/value tag of a node, way or relation.
    ''' </summary>
    Public Class OSMTag
        Public k As String
        Public v As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal k As String, ByVal v As String)
            Me.k = k
            Me.v = v
        End Sub
    End Class

    ''' <summary>
    ''' A node: id and position in degrees, with its tags by key (a repeated key keeps the last
    ''' value).
    ''' </summary>
    Public Class OSMNode
        Public id As Long
        Public lat As Double
        Public lon As Double
        Public tags As New Dictionary(Of String, String)

        Public Sub AddTag(ByVal Tag As OSMTag)
            tags(Tag.k) = Tag.v
        End Sub
    End Class

    ''' <summary>
    ''' A way: the ids of its nodes in order and its tags. Incomplete marks a way some of whose
    ''' nodes were cut off by a bounding box.
    ''' </summary>
    Public Class OSMWay
        Public id As Long
        Public nodes As New List(Of Long)
        Public tags As New Dictionary(Of String, String)
        Public Incomplete As Boolean

        Public Sub AddNode(ByVal NodeId As Long)
            nodes.Add(NodeId)
        End Sub

        Public Sub AddTag(ByVal Tag As OSMTag)
            tags(Tag.k) = Tag.v
        End Sub
    End Class

    ''' <summary>
    ''' A member of a relation: its type ("node", "way" or "relation"), the id it refers to and
    ''' its role (e.g. "outer", "inner").
    ''' </summary>
    Public Class OSMMember
        Public type As String
        Public ref As Long
        Public role As String
    End Class

    ''' <summary>
    ''' A relation: its members in order and its tags.
    ''' </summary>
    Public Class OSMRelation
        Public id As Long
        Public Members As New List(Of OSMMember)
        Public tags As New Dictionary(Of String, String)

        Public Sub AddMember(ByVal Member As OSMMember)
            Members.Add(Member)
        End Sub

        Public Sub AddTag(ByVal Tag As OSMTag)
            tags(Tag.k) = Tag.v
        End Sub
    End Class

    ''' <summary>
    ''' The administration attributes of an OSM object.
    ''' </summary>
    Public Class OSMObjectAdministration
        Public id As Long
        Public visible As Boolean
        Public version As Integer
        Public changeset As Long
        Public timestamp As DateTime
        Public user As String
        Public uid As Long
    End Class

    ''' <summary>
    ''' The areas of a theme object as point arrays (X longitude, Y latitude): outer rings and inner
    ''' rings (holes).
    ''' </summary>
    Public Class OSMMemberAreas
        Public OuterAreas As List(Of PointF())
        Public InnerAreas As List(Of PointF())
    End Class

End Namespace
