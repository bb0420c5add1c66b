' Collects the ways and relations of an OSMMap whose tags match a theme's key/value definitions
' and turns them into point arrays for drawing. GetList scans the map once and caches the matching
' ids in one list, storing ways as positive ids and relations as negated ids. The three
' draw-collection methods refresh that cache when asked and then pick different geometry from it:
' inner rings, any member way, or closed outer outlines. Subclasses fill ThemeDefinitionOSMTags in
' their constructors, after the base constructor has created the empty lists, and supply the
' display text, the element name and the shape type.
Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Cartographics.OSM.Elements

Public MustInherit Class AnyTheme

#Region " Allgemeine Eigenschaften "

    ''' <summary>
    ''' Map being themed; the Map property returns this same object, so Map and _ParentMap are used
    ''' interchangeably below.
    ''' </summary>
    Protected _ParentMap As OSMMap

    Protected _Text As String = ""
    Protected _Name As String = ""

    ''' <summary>
    ''' Cache flag for _ObjectListOfTagDefinition; GetList clears it while rebuilding and sets it
    ''' only after both scans finish.
    ''' </summary>
    Protected _HaveObjectList As Boolean = False
    ''' <summary>
    ''' Matching ids from the last scan: a way keeps its id and a relation is stored negated, so way
    ''' 17 is 17 and relation 42 is -42; the draw methods branch on the sign.
    ''' </summary>
    Protected _ObjectListOfTagDefinition As List(Of Long) = Nothing
    ''' <summary>
    ''' Way/relation pairs, created empty by the constructor.
    ''' </summary>
    Friend WayIsInRelation As List(Of KeyValuePair(Of OSMWay, OSMRelation))
    ''' <summary>
    ''' Key/value pairs defining the theme; an object matches when any of its tags equals any pair
    ''' exactly, and with the list empty nothing matches and GetList yields an empty list.
    ''' </summary>
    Protected ThemeDefinitionOSMTags As List(Of OSMTag)

#End Region

#Region " Constants "

    ''' <summary>
    ''' Tag keys the subclasses combine with values to build their theme definitions.
    ''' </summary>
    Public Shared ReadOnly Property LandUseTag As String = "landuse"
    Public Shared ReadOnly Property LeisureTag As String = "leisure"
    Public Shared ReadOnly Property NaturalTag As String = "natural"
    Public Shared ReadOnly Property WaterwayTag As String = "waterway"
    Public Shared ReadOnly Property HighwayTag As String = "highway"

#End Region

#Region " Konstruktor "

    ''' <summary>
    ''' Creates the lists before any subclass constructor body runs, so subclasses can add to
    ''' ThemeDefinitionOSMTags right after MyBase.New.
    ''' </summary>
    Public Sub New(ByVal Map As OSMMap)

        _ParentMap = Map
        ThemeDefinitionOSMTags = New List(Of OSMTag)
        _ObjectListOfTagDefinition = New List(Of Long)
        WayIsInRelation = New List(Of KeyValuePair(Of OSMWay, OSMRelation))

    End Sub

#End Region

#Region " Themen-Objektliste - Methoden "

    ''' <summary>
    ''' Returns the cached id list, rebuilding it when nothing is cached yet or ReRead is True; ways
    ''' are scanned before relations, so all positive ids come before the negative ones. The
    ''' returned list is the cached instance itself, so changes made by callers alter what the draw
    ''' methods see.
    ''' </summary>
    Protected Function GetList(Optional ByVal ReRead As Boolean = False) As List(Of Long)

        If Not _HaveObjectList OrElse ReRead Then
            ' Marked stale first so the flag only turns True once both scans have completed.
            _HaveObjectList = False
            _ObjectListOfTagDefinition = New List(Of Long)
            For Each Way As OSMWay In _ParentMap.MapWays.Values
                If IsMappingTagDefinitionOfTheme(Way) Then
                    _ObjectListOfTagDefinition.Add(Way.id)
                End If
            Next
            For Each Relation As OSMRelation In Map.MapRelations.Values
                If IsMappingTagDefinitionOfTheme(Relation) Then
                    ' Negated so a relation id cannot collide with a way id of the same number in
                    ' the shared list.
                    _ObjectListOfTagDefinition.Add(-Relation.id)
                End If
            Next
            _HaveObjectList = True
        End If
        Return _ObjectListOfTagDefinition

    End Function

#End Region

#Region " Objektliste des Themas als Zeichenlisten erstellen "

    ''' <summary>
    ''' Style handed out by the DrawStyle property; the subclasses assign it in their constructors,
    ''' otherwise the property builds a default on first read.
    ''' </summary>
    Protected _DrawStyle As DrawStyle = Nothing

    ''' <summary>
    ''' Liefert eine Zeichenliste aller Flächen, die "Relationen als Löcher" darstellen
    ''' </summary>
    ''' <remarks>OSM-Objekt</remarks>
    Public Function HoleDrawList(Optional ByVal ReRead As Boolean = False) As List(Of PointF())
        Return HoleDrawCollection(ReRead).Values.ToList
    End Function

    ''' <summary>
    ''' Builds inner-ring geometry for matching relations only, keyed by the negated relation id;
    ''' way entries are skipped. A member counts when it is a way present in the map, closed, has
    ''' role inner and yields more than one point. Because the key is the relation, only the first
    ''' such inner way per relation is kept: relation 42 with two inner rings gives one entry under
    ''' -42.
    ''' </summary>
    Public Function HoleDrawCollection(Optional ByVal ReRead As Boolean = False) As Dictionary(Of Long, PointF())
        Dim ThemeObject As AnyMapThemeObject = Nothing

        If Not _HaveObjectList OrElse ReRead Then GetList(ReRead)
        Dim DrawStructure As New Dictionary(Of Long, PointF())
        For Each id As Long In _ObjectListOfTagDefinition
            If id > 0 Then
                Continue For
            End If

            ' These ids came from this map's collections during GetList, so the lookup relies on
            ' the map being unchanged since the last scan; pass ReRead True after changing it.
            Dim Relation As OSMRelation = _ParentMap.MapRelations.Item(-id)
            For Each Member As OSMMember In Relation.Members
                If Member.type = "way" Then
                    ' Guards the lookup: a member way that is not in MapWays is skipped.
                    If Map.MapWays.ContainsKey(Member.ref) Then
                        Dim Way As OSMWay = _ParentMap.MapWays.Item(Member.ref)
                        If OSMTools.IsWayClosed(Way) Then
                            If Member.role = "inner" Then
                                Dim Points As List(Of PointF) = OSMTools.GetPointCoordinates(_ParentMap, Way)

                                ' PointF () erzeugen

                                If Points.Count > 1 Then
                                    If Not DrawStructure.ContainsKey(id) Then
                                        DrawStructure.Add(id, Points.ToArray)
                                    End If
                                End If
                            Else
                                ' role = outer
                            End If
                        End If
                    End If
                End If
            Next
        Next
        Return DrawStructure
    End Function

    ''' <summary>
    ''' Liefert eine Zeichenliste aller Flächen, die "geschlossene Wege" darstellen
    ''' </summary>
    ''' <remarks>OSM-Objekt</remarks>
    Public Function WayDrawList(Optional ByVal ReRead As Boolean = False) As List(Of PointF())
        Return WayDrawCollection(ReRead).Values.ToList
    End Function

    ''' <summary>
    ''' Builds line geometry for every matching object: a way contributes its own points under its
    ''' positive id with no closure check, and a relation contributes the first member way of any
    ''' role with more than one point, under its negated id. Objects with fewer than two points are
    ''' left out, so a one-node way yields no entry.
    ''' </summary>
    Public Function WayDrawCollection(Optional ByVal ReRead As Boolean = False) As Dictionary(Of Long, PointF())
        Dim ThemeObject As AnyMapThemeObject = Nothing

        If Not _HaveObjectList OrElse ReRead Then GetList(ReRead)
        Dim DrawStructure As New Dictionary(Of Long, PointF())
        For Each id As Long In _ObjectListOfTagDefinition
            If id > 0 Then

                ' Erzeuge ThemeObject

                ThemeObject = New AnyMapThemeObject(id, Me, Map, OSMMapTheme.unknown)

                Dim Way As OSMWay = _ParentMap.MapWays.Item(id)
                Dim Points As List(Of PointF) = OSMTools.GetPointCoordinates(_ParentMap, Way)

                ' PointF () erzeugen

                If Points.Count > 1 Then
                    If Not DrawStructure.ContainsKey(id) Then
                        DrawStructure.Add(id, Points.ToArray)
                    End If
                End If
            Else
                Dim Relation As OSMRelation = _ParentMap.MapRelations.Item(-id)
                For Each Member As OSMMember In Relation.Members
                    If Member.type = "way" Then
                        If Map.MapWays.ContainsKey(Member.ref) Then
                            Dim Way As OSMWay = _ParentMap.MapWays.Item(Member.ref)
                            Dim Points As List(Of PointF) = OSMTools.GetPointCoordinates(_ParentMap, Way)

                            ' PointF () erzeugen

                            If Points.Count > 1 Then
                                If Not DrawStructure.ContainsKey(id) Then
                                    DrawStructure.Add(id, Points.ToArray)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next
        Return DrawStructure
    End Function

    ''' <summary>
    ''' Liefert eine Zeichenliste aller Flächen, die Grenzlinien von Objekten darstellen.
    ''' Dies entspricht allen Wegen, die geschlossenen sind.
    ''' Geschlossene Wege, die unvollständig sind, werte ausgeschlossen
    ''' </summary>
    ''' <remarks>OSM-Objekt</remarks>
    Public Function OutlineDrawList(Optional ByVal ReRead As Boolean = False) As List(Of PointF())
        Return OutlineDrawCollection(ReRead).Values.ToList
    End Function

    ''' <summary>
    ''' Builds outline geometry: a matching way is used only if it is closed and not marked
    ''' Incomplete, and a relation contributes the first closed, complete member way with role outer
    ''' under its negated id. Inner members never appear here; HoleDrawCollection supplies those
    ''' rings.
    ''' </summary>
    Public Function OutlineDrawCollection(Optional ByVal ReRead As Boolean = False) As Dictionary(Of Long, PointF())
        Dim ThemeObject As AnyMapThemeObject = Nothing

        If Not _HaveObjectList OrElse ReRead Then GetList(ReRead)
        Dim DrawStructure As New Dictionary(Of Long, PointF())
        For Each id As Long In _ObjectListOfTagDefinition
            If id > 0 Then

                ' Erzeuge ThemeObject

                ThemeObject = New AnyMapThemeObject(id, Me, Map, OSMMapTheme.unknown)

                Dim Way As OSMWay = _ParentMap.MapWays.Item(id)
                If OSMTools.IsWayClosed(Way) AndAlso Not Way.Incomplete Then
                    Dim Points As List(Of PointF) = OSMTools.GetPointCoordinates(_ParentMap, Way)

                    ' PointF () erzeugen

                    If Points.Count > 1 Then
                        If Not DrawStructure.ContainsKey(id) Then
                            DrawStructure.Add(id, Points.ToArray)
                        End If
                    End If
                End If
            Else
                Dim Relation As OSMRelation = _ParentMap.MapRelations.Item(-id)
                For Each Member As OSMMember In Relation.Members
                    If Member.type = "way" Then
                        If Map.MapWays.ContainsKey(Member.ref) Then
                            Dim Way As OSMWay = _ParentMap.MapWays.Item(Member.ref)
                            If OSMTools.IsWayClosed(Way) AndAlso Not Way.Incomplete Then
                                If Member.role = "outer" Then
                                    Dim Points As List(Of PointF) = OSMTools.GetPointCoordinates(_ParentMap, Way)

                                    ' PointF () erzeugen

                                    If Points.Count > 1 Then
                                        If Not DrawStructure.ContainsKey(id) Then
                                            DrawStructure.Add(id, Points.ToArray)
                                        End If
                                    End If
                                Else
                                    ' role = unknown, so do not insert to draw list
                                End If
                            End If

                        End If
                    End If
                Next
            End If
        Next
        Return DrawStructure
    End Function

    ''' <summary>
    ''' True when any theme tag equals one of the way's tags in both key and value; Exit For leaves
    ''' only the inner loop, so later theme tags are still checked but cannot reset the result.
    ''' False for a null way or an empty definition.
    ''' </summary>
    Private Function IsMappingTagDefinitionOfTheme(ByVal Way As OSMWay) As Boolean
        Dim RetVal As Boolean = False

        If ThemeDefinitionOSMTags IsNot Nothing AndAlso
           ThemeDefinitionOSMTags.Count > 0 AndAlso
           Way IsNot Nothing Then

            For Each ThemeTag As OSMTag In ThemeDefinitionOSMTags
                For Each WayTag As KeyValuePair(Of String, String) In Way.tags
                    If ThemeTag.k = WayTag.Key AndAlso
                       ThemeTag.v = WayTag.Value Then
                        RetVal = True
                        Exit For
                    End If
                Next
            Next
        Else
            RetVal = False
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Same matching rule as the way overload, applied to the relation's tags; both overloads must
    ''' stay in step so ways and relations qualify by the same definition.
    ''' </summary>
    Private Function IsMappingTagDefinitionOfTheme(ByVal Relation As OSMRelation) As Boolean
        Dim RetVal As Boolean = False

        If ThemeDefinitionOSMTags IsNot Nothing AndAlso
           ThemeDefinitionOSMTags.Count > 0 AndAlso
           Relation IsNot Nothing Then

            For Each ThemeTag As OSMTag In ThemeDefinitionOSMTags
                For Each RelationTag As KeyValuePair(Of String, String) In Relation.tags
                    If ThemeTag.k = RelationTag.Key AndAlso
                       ThemeTag.v = RelationTag.Value Then
                        RetVal = True
                        Exit For
                    End If
                Next
            Next
        Else
            RetVal = False
        End If

        Return RetVal
    End Function


#End Region

#Region " Zugehörige Karte "
    Public ReadOnly Property Map As OSMMap
        Get
            Return _ParentMap
        End Get
    End Property

#End Region

#Region " Anzeigetext "

    ''' <summary>
    ''' Liefert einen Text, der im Listenfeld in der GUI angezeigt wird
    ''' </summary>
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property

    ''' <summary>
    ''' Falls back to the subclass's ElementOfTheme when no display text was set, so list entries
    ''' show the element name instead of an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        If _Text = "" Then
            Return Me.ElementOfTheme
        Else
            Return _Text
        End If
    End Function


#End Region

#Region " Optische Darstellung "

    ''' <summary>
    ''' Holt die Zeichenattribute des Themas (und erzeugt dabei die DrawStyle falls bisher nicht vorhanden)
    ''' </summary>
    ''' <remarks>Text und Zeichenstil sind hier hardcodiert und somit fest implementiert.</remarks>
    Public ReadOnly Property DrawStyle As DrawStyle
        Get
            ' Lazy default carrying both line and area attributes; the shown subclasses set
            ' _DrawStyle in their constructors, so this branch runs only when a subclass leaves it
            ' Nothing.
            If _DrawStyle Is Nothing Then
                _DrawStyle = New DrawStyle(AttributeType.Line Or AttributeType.Area)
                With _DrawStyle
                    .InitializeAreaStyle()
                    .InitializeLineStyle()

                End With
            End If
            Return _DrawStyle
        End Get
    End Property

#End Region

#Region " Attribute für Liste "

    ''' <summary>
    ''' Visible by default; subclasses may set it again in their constructors.
    ''' </summary>
    Protected _Visible As Boolean = True

    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Geometry kind of the theme; the shown subclasses return Area for land-use themes and Line
    ''' for road themes.
    ''' </summary>
    Public MustOverride ReadOnly Property ShapeTypeOfTheme As ThemeShapeType

    ''' <summary>
    ''' Language-neutral element name, used by ToString when Text is empty.
    ''' </summary>
    Public MustOverride ReadOnly Property ElementOfTheme As String

End Class
