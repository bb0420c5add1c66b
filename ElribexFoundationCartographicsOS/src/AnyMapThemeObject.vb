' Wraps one map object, either an OSM way or an OSM relation, behind a common set of accessors for
' themes. The sign of the ID given to the constructor picks the source, and ObjectSourceIsRelation
' then sends every tag read and geometry query to the way or to the relation. A way yields one
' outline from its node list, with each node resolved to lon/lat through the parent map's node
' dictionary. A relation yields outer and inner rings that EvalAreas builds from the nodes of
' member ways with the matching role. Areas returns either kind in the same OSMMemberAreas shape.
Imports System.Drawing
Imports System.Linq
Imports Elribex.Foundation.Cartographics.OSM.Elements

''' <summary>
''' Objekthülle mit Standardzugriff auf Objektdaten (way und relation)
''' </summary>
Public Class AnyMapThemeObject
    Implements IMapThemeObject
    ''' <summary>
    ''' Map whose node, way and relation dictionaries resolve every ID used here; set once in the
    ''' constructor.
    ''' </summary>
    Protected _ParentMap As OSMMap
    Protected _way As OSMWay
    Protected _Relation As OSMRelation
    Protected Tag As String
    Protected Value As String
    ''' <summary>
    ''' Set once in the constructor; it says which of _way and _Relation was loaded, and the other
    ''' one is Nothing.
    ''' </summary>
    Protected ObjectSourceIsRelation As Boolean
    Protected _Theme As AnyTheme
    Protected _ObjectMeaning As OSMMapTheme = OSMMapTheme.unknown
    ''' <summary>
    ''' Negative IDs address relations by their absolute value, so -42 loads MapRelations(42); zero
    ''' and positive IDs load MapWays directly. A key missing from the dictionary makes the indexer
    ''' throw KeyNotFoundException.
    ''' </summary>
    Public Sub New(ThemeObjectID As Long,
                Theme As AnyTheme,
                Map As OSMMap,
                ObjectMeaning As OSMMapTheme)

        _ParentMap = Map
        _Theme = Theme
        _ObjectMeaning = ObjectMeaning
        If ThemeObjectID < 0 Then
            _Relation = Map.MapRelations(-ThemeObjectID)
            _way = Nothing
            ObjectSourceIsRelation = True
        Else
            _way = Map.MapWays(ThemeObjectID)
            _Relation = Nothing
            ObjectSourceIsRelation = False
        End If

    End Sub
    Public ReadOnly Property Map() As OSMMap
        Get
            Return _ParentMap
        End Get
    End Property
    Public ReadOnly Property Way() As OSMWay
        Get
            Return _way
        End Get
    End Property
    Public ReadOnly Property Relation() As OSMRelation
        Get
            Return _Relation
        End Get
    End Property
    ''' <summary>
    ''' liefert den Source-Tag-Wert zurück
    ''' </summary>
    Public ReadOnly Property Source As String
        Get

            Return GetValue("source")

        End Get
    End Property
    Public ReadOnly Property Name As String
        Get

            ' Example: name "A", alt_name "B" and an empty official_name give "A<B><>", and
            ' removing "<>" leaves "A<B>"; with official_name "C" the result is "A<B, C>"; with
            ' all three empty it is an empty string.
            Dim aiofficial_name As String = "<" & GetValue("official_name") & ">"
            Dim aialt_name As String = "<" & GetValue("alt_name") & ">"
            Dim ainame As String = GetValue("name")

            Dim ainame_alle As String = ainame & aialt_name & aiofficial_name

            ainame = ainame_alle.Replace("<>", "")
            ainame = ainame.Replace("><", ", ")

            Return ainame


        End Get
    End Property

    ''' <summary>
    ''' Keeps node order and uses longitude as X and latitude as Y; unlike GetBorderAsPolygon it
    ''' throws when a node is not in the map instead of skipping it. A way with no nodes yields an
    ''' empty array.
    ''' </summary>
    Private Function GetPointsOfWay(Way As OSMWay) As PointF()
        Dim returns(Way.nodes.Count - 1) As PointF

        If Way.nodes.Count > 0 Then
            For i As Integer = 0 To Way.nodes.Count - 1
                Dim aiNodeID As Long = Way.nodes(i)
                If _ParentMap.MapNodes.ContainsKey(aiNodeID) Then
                    Dim aix As Double = _ParentMap.MapNodes(aiNodeID).lon
                    Dim aiy As Double = _ParentMap.MapNodes(aiNodeID).lat

                    returns(i) = New PointF(aix,
                        aiy)
                Else
                    Throw New Exception("Node eines Ways ist nicht in der Node-Collection")
                End If

            Next
        End If
        Return returns
    End Function


    ''' <summary>
    ''' Nodes absent from MapNodes are skipped silently, so the polygon can have fewer points than
    ''' the way has nodes. Relations return Nothing; their rings come from Areas.
    ''' </summary>
    Public Function GetBorderAsPolygon() As List(Of PointF)
        If ObjectSourceIsRelation = False Then
            Dim returns As New List(Of PointF)
            If _way.nodes.Count > 0 Then

                For i As Integer = 0 To _way.nodes.Count - 1
                    Dim aiNodeID As Double = Way.nodes(i)
                    If _ParentMap.MapNodes.ContainsKey(aiNodeID) Then
                        Dim aix As Double = _ParentMap.MapNodes(aiNodeID).lon
                        Dim aiy As Double = _ParentMap.MapNodes(aiNodeID).lat

                        Dim ai As New PointF(aix,
                     aiy)
                        returns.Add(ai)
                    End If

                Next
            End If

            Return returns
        End If
        ' verweis relations
        Return Nothing

    End Function
    Public Function GetBorderAsPointFArray() As PointF()
        If Not ObjectSourceIsRelation Then
            Return GetBorderAsPolygon.ToArray
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Reads from whichever object backs this wrapper; an absent key yields an empty string rather
    ''' than Nothing.
    ''' </summary>
    Protected Function GetValue(Key As String) As String
        Dim returns As String = ""
        If ObjectSourceIsRelation = False Then
            If _way.tags.ContainsKey(Key) Then
                returns = _way.tags(Key)
            End If
        Else
            If _Relation.tags.ContainsKey(Key) Then
                returns = _Relation.tags(Key)
            End If
        End If
        Return returns
    End Function

    Public ReadOnly Property Tags As Dictionary(Of String, String)
        Get
            If Not ObjectSourceIsRelation Then Return _way.tags
            Return _Relation.tags
        End Get
    End Property
    Public ReadOnly Property ObjectMeaning As OSMMapTheme
        Get
            Return _ObjectMeaning
        End Get

    End Property
    ''' <summary>
    ''' True for way-backed objects, whose Areas hold a single outer outline and no inner rings.
    ''' </summary>
    Public ReadOnly Property IsSimpleArea As Boolean
        Get
            Return ObjectSourceIsRelation = False
        End Get
    End Property

    ''' <summary>
    ''' Member ways that are not in MapWays are ignored, the rest have their node lists joined in
    ''' member order, and nodes missing from MapNodes are dropped. A ring closes when a node repeats
    ''' the ring's first node, and the next node starts a new ring; nodes after the last closure are
    ''' discarded. Example: ways 1,2,3,1 and 4,5,4 give two rings, while ways 1,2,3 and 3,4,1 give
    ''' the single ring 1,2,3,3,4,1 with the shared node twice.
    ''' </summary>
    Private Function EvalAreas(Role As String) As List(Of PointF())
        Dim result As New List(Of PointF())

        '1. Aufbau einer Liste von Liste von PointF (!)
        Dim Paths As New List(Of List(Of Long))
        '2. Alle ways suchen, die als outer member vorhanden sind
        Dim WayIDs As New List(Of Long)
        '3.  Liste von ways mit role=outer bilden
        For Each aimember In _Relation.Members
            If aimember.type = "way" And aimember.role = Role Then
                If Map.MapWays.ContainsKey(aimember.ref) Then
                    WayIDs.Add(aimember.ref)
                End If
            End If
        Next
        '4. aus allen ways die nodes ermitteln
        If WayIDs.Count > 0 Then
            Dim OuterNodes As New List(Of Long)
            Dim OuterWays() As Long = WayIDs.ToArray
            For i As Integer = 0 To OuterWays.Count - 1
                OuterNodes.AddRange(Map.MapWays(OuterWays(i)).nodes)
            Next
            '5.Liste der nodes bereinigen um fehlende nodes (OSM-File unvollständig?)
            Dim RealNods As New List(Of Long)
            For Each ainode In OuterNodes
                If Map.MapNodes.ContainsKey(ainode) Then
                    RealNods.Add(ainode)
                End If
            Next
            '6. Aus den nods mehrere Pfade ermitteln. Die Pfede zu geschlossenen Polygonen bilden
            If RealNods.Count > 1 Then
                Dim RealOuterNodes() As Long = RealNods.ToArray
                Dim aipath As New List(Of Long)
                Dim Anfangsnode As Integer = 0
                For i As Integer = 0 To RealOuterNodes.Count - 1
                    aipath.Add(RealOuterNodes(i))
                    ' Requiring two entries stops the start node from closing the ring against
                    ' itself.
                    If aipath.Count > 1 Then
                        If RealOuterNodes(i) = RealOuterNodes(Anfangsnode) Then
                            Paths.Add(aipath)
                            aipath = New List(Of Long)
                            Anfangsnode = i + 1
                        End If
                    End If
                Next
                '7. Eine PointF-Array für jedes Polygon bereitstellen
                If Paths.Count > 0 Then
                    For Each aiList In Paths
                        Dim aiPointFArray(aiList.Count - 1) As PointF
                        Dim aicounter As Integer = 0

                        For Each ainodeID In aiList
                            Dim aiPF As PointF = OSMTools.GetPointCoordinates(
                                Map, ainodeID)
                            If aiPF.IsEmpty Then
                                Exit For
                            Else
                                aiPointFArray(aicounter) = aiPF
                                aicounter += 1
                            End If
                        Next
                        result.Add(aiPointFArray)
                    Next

                End If

            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Rebuilt on every read; for relations both lists come from member roles, and for ways
    ''' OuterAreas holds the single border array while InnerAreas stays empty.
    ''' </summary>
    Public ReadOnly Property Areas As OSMMemberAreas _
       Implements IMapThemeObject.Areas
        Get
            Dim z As Integer = 0
            Dim Result As New OSMMemberAreas
            If ObjectSourceIsRelation Then
                Result = New OSMMemberAreas
                Result.OuterAreas = EvalAreas("outer")
                Result.InnerAreas = EvalAreas("inner")
            Else
                Result.OuterAreas = New List(Of PointF())
                Result.InnerAreas = New List(Of PointF())
                Result.OuterAreas.Add(GetBorderAsPointFArray)
            End If
            Return Result
        End Get
    End Property

End Class
