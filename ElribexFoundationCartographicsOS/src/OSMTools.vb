' Streams OpenStreetMap XML, either plain or from the first entry of a ZIP archive, into the node,
' way and relation dictionaries of an OSMMap, and offers helpers that compare, reverse and merge
' ways by their node id lists. ReadMapInfo makes a cheap pass that reads only the bounds and, if
' asked, counts elements. AddOSMDFiledataToMap times the private parser AddOSMReaderDataToMap.
' That parser keeps a current node, way and relation and attaches each following tag, nd and
' member child to the matching one. With a bounding box, nodes are filtered while reading, and
' CleanMapToBoundingBox then prunes the whole map, removing ways and relations whose references
' are gone. ConcatWays, built on IsWayClosed, Is_Way2PartOfWay1_OR_Way1PartOfWay2 and RevertWay,
' joins the node lists of two ways that share an id.
Option Explicit On
Option Infer Off

Imports Elribex.Foundation.Geometry
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports System.IO
Imports System.IO.Compression
Imports System.xml
Imports System.Drawing

Public MustInherit Class OSMTools

  ''' <summary>
  ''' The constructor is protected and the class must be inherited, so it cannot be created
  ''' directly; every member is Shared and is called through the class name.
  ''' </summary>
  Protected Sub New()
  End Sub

  ''' <summary>
  ''' Returns a wildcard pattern that matches OSM files, usable as a file filter.
  ''' </summary>
  Public Shared Function OSMExtension() As String
    Return "*.osm"
  End Function

  ''' <summary>
  ''' Liest aus einer gegebenen OSM-Datei die Bounds aus und liefert eine entsprechende Instanz von OSMBounds zurück. Außerdem kann mit 
  ''' ReadCount=True vorangestellt gesetzt werden, dass die Anzahl der Nodes und Ways ermittelt wird (NodeCound, WayCount). Ohne diese
  ''' Option wird der XmlTextReader nicht bis zum Ende ausgelesen, um Disk-Zugriffszeit zu sparen.
  ''' </summary>
  ''' <param name="Filename">Name der OSM-Datei</param>
  ''' <param name="ReadCount">True, wenn die Anzahl der Nodes und Ways auch zurückgeliefert werden sollen.</param>
  ''' <param name="NodeCount">Rückgabeparameter mit der Anzahl der ermittelten Nodes.</param>
  ''' <param name="WayCount">Rückgabeparameter mit der Anzahl der ermittelten Ways.</param>
  ''' <returns>Instanz von OSMBounds mit den ermittelten Daten</returns>
  ''' <remarks>Im Fall, dass keine Bounds vorhanden sind wird NULL zurückgeliefert.</remarks>
  Public Shared Function ReadMapInfo(ByVal Filename As String, Optional ReadCount As Boolean = False,
                    Optional ByRef NodeCount As Integer = 0, Optional ByRef WayCount As Integer = 0) As OSMBounds
    ' Reads bounds only until the first node element unless ReadCount is True; in that case the
    ' whole document is walked to count node and way start tags. Returns Nothing when no bounds
    ' element is met; with several bounds elements, later attribute values overwrite earlier ones
    ' in the same instance.
    Dim PathXMLTextReader As XmlTextReader = Nothing
    Dim Map As OSMBounds = Nothing
    Dim Archive As ZipArchive = Nothing

    ' The counters are reset first, so a caller sees zero when ReadCount is False or the file has
    ' no such elements.
    NodeCount = 0
    WayCount = 0

    Try
    ' Compressed files are read from their first archive entry only, and other entries are
    ' ignored. The archive stays open until the Finally block because the entry stream depends on
    ' it.
    If FilesIO.IsFileCompressed(Filename) Then
      Archive = ZipFile.OpenRead(Filename)
      Dim ZipEntryStream As Stream = Archive.Entries(0).Open
      PathXMLTextReader = New XmlTextReader(ZipEntryStream)
    Else
      Dim FileReader As New StreamReader(Filename)
      PathXMLTextReader = New XmlTextReader(FileReader)
    End If

    ' Skips the XML declaration and anything before the root osm element, so the loop starts
    ' inside the root.
    PathXMLTextReader.ReadToFollowing("osm")
    Do While PathXMLTextReader.Read
      Select Case PathXMLTextReader.NodeType
        Case XmlNodeType.Element
          Select Case PathXMLTextReader.Name
            Case "bounds"
              ' The bounds instance is created lazily, which is how the Nothing result for files
              ' without bounds arises.
              If Map Is Nothing Then Map = New OSMBounds
              If PathXMLTextReader.HasAttributes Then
                Do While PathXMLTextReader.MoveToNextAttribute
                  Select Case PathXMLTextReader.Name
                    Case "minlat"
                      ' ReadContentAsDouble parses with XML number rules, so a decimal point is
                      ' expected whatever the current culture; a malformed value throws and leaves
                      ' through the Finally block.
                      Map.minlat = PathXMLTextReader.ReadContentAsDouble
                    Case "minlon"
                      Map.minlon = PathXMLTextReader.ReadContentAsDouble
                    Case "maxlat"
                      Map.maxlat = PathXMLTextReader.ReadContentAsDouble
                    Case "maxlon"
                      Map.maxlon = PathXMLTextReader.ReadContentAsDouble
                  End Select
                Loop
              End If
            Case "node"
              ' Without ReadCount the first node ends the scan, because bounds come ahead of nodes
              ' in a normal OSM file; bounds placed after the first node are then missed.
              If Not ReadCount Then Exit Do
              NodeCount += 1
            Case "way"
              ' Way counting has no ReadCount check, but without ReadCount the scan normally stops
              ' at the first node before any way is reached.
              WayCount += 1
          End Select
      End Select
    Loop
    Finally
      ' Runs on success and on any parse or I/O exception, closing the reader before disposing the
      ' archive that backs its stream.
      If PathXMLTextReader IsNot Nothing Then PathXMLTextReader.Close()
      If Archive IsNot Nothing Then Archive.Dispose()
    End Try
    Return Map
  End Function

  ''' <summary>
  ''' Public entry point that parses the reader into Map through AddOSMReaderDataToMap, measures the
  ''' elapsed time and stores a German summary in the returned dataset's ReaderMessage. The counts
  ''' in the message are the totals of the map's dictionaries after loading, so data already in Map
  ''' before the call is included.
  ''' </summary>
  Public Shared Function AddOSMDFiledataToMap(ByVal Map As OSMMap, ByVal Reader As XmlTextReader,
                                Optional ByVal BoundingBox As OSMBounds = Nothing,
                                Optional ByVal SkipRelations As Boolean = False,
                                Optional ByVal SkipObjectAdministrationAttributes As Boolean = False) As OSMDataset
    Dim AddOSMReaderDataToMapDataSet As OSMDataset = New OSMDataset
    Dim AddOSMReaderDataToMapNode As New OSMNode
    Dim AddOSMReaderDataToMapWay As New OSMWay
    Dim AddOSMReaderDataToMapTag As New OSMTag
    Dim AddOSMReaderDataToMapObjectAdministration As New OSMObjectAdministration
    Dim AddOSMReaderDataToMapRelation As New OSMRelation
    Dim LastObject As String = ""
    Dim MapNodes As Dictionary(Of Long, OSMNode) = Map.MapNodes
    Dim MapWays As Dictionary(Of Long, OSMWay) = Map.MapWays
    Dim MapRelations As Dictionary(Of Long, OSMRelation) = Map.MapRelations
    Dim MapNodesAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapNodesAdministration
    Dim MapWaysAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapWaysAdministration
    Dim MapRelationsAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapRelationsAdminitration
    Dim Messagestring As String = ""
    Dim ReadWatch As New Stopwatch

    Dim ReaderName As String = Reader.BaseURI
    ReadWatch.Start()
    '++++++++++++++++++++++++++++
    AddOSMReaderDataToMapDataSet = AddOSMReaderDataToMap(Map, Reader, BoundingBox, SkipRelations, SkipObjectAdministrationAttributes)
    '++++++++++++++++++++++++++++
    ReadWatch.Stop()
    Messagestring = "OSM-XML-Datei "
    Messagestring &= ReaderName & " gelesen in " & ReadWatch.ElapsedMilliseconds.ToString & " ms "
    Messagestring &= "(Nodes: " & MapNodes.Count.ToString & ", Ways: " & MapWays.Count.ToString & ", Relations: " & MapRelations.Count.ToString & ")"
    AddOSMReaderDataToMapDataSet.ReaderMessage = Messagestring
    Return AddOSMReaderDataToMapDataSet
  End Function

  ''' <summary>
  ''' Makes a single forward pass over the reader. Start tags of node, way and relation create a new
  ''' current object that is stored in the map dictionaries at once. The child elements that follow
  ''' (tag, nd, member) are then added to the current object of the matching kind. Ways are stored
  ''' before their nd children arrive, so the stored OSMWay instance is the same one that later
  ''' receives its node references.
  ''' </summary>
  Private Shared Function AddOSMReaderDataToMap(ByVal Map As OSMMap, ByVal Reader As XmlTextReader,
                              Optional ByVal BoundingBox As OSMBounds = Nothing,
                              Optional ByVal SkipRelations As Boolean = False,
                              Optional ByVal SkipObjectAdministrationAttributes As Boolean = False) As OSMDataset
    Dim AddOSMReaderDataToMapDataSet As OSMDataset = New OSMDataset
    Dim AddOSMReaderDataToMapNode As New OSMNode
    Dim AddOSMReaderDataToMapWay As New OSMWay
    Dim AddOSMReaderDataToMapTag As New OSMTag
    Dim AddOSMReaderDataToMapObjectAdministration As New OSMObjectAdministration
    Dim AddOSMReaderDataToMapRelation As New OSMRelation
    ' Remembers which kind of element opened last, so that tag elements go to that node, way or
    ' relation. It stays empty until the first such element, so tags that come earlier are
    ' dropped.
    Dim LastObject As String = ""
    ' These locals alias the map's own dictionaries, so additions land directly in Map and persist
    ' across calls. Loading several files into one map merges them, and ids already present keep
    ' their earlier entries.
    Dim MapNodes As Dictionary(Of Long, OSMNode) = Map.MapNodes
    Dim MapWays As Dictionary(Of Long, OSMWay) = Map.MapWays
    Dim MapRelations As Dictionary(Of Long, OSMRelation) = Map.MapRelations
    Dim MapNodesAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapNodesAdministration
    Dim MapWaysAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapWaysAdministration
    Dim MapRelationsAdministration As Dictionary(Of Long, OSMObjectAdministration) = Map.MapRelationsAdminitration
    ' The box filter is applied to nodes while reading, and to ways and relations only afterwards
    ' in CleanMapToBoundingBox.
    Dim SetBoundingBox As Boolean = BoundingBox IsNot Nothing


    Reader.ReadToFollowing("osm")
    If Reader.HasAttributes Then
      Do While Reader.MoveToNextAttribute
        Select Case Reader.Name
          Case "version"
            AddOSMReaderDataToMapDataSet.Version = Reader.ReadContentAsString
          Case "copyright"
            AddOSMReaderDataToMapDataSet.Copyright = Reader.ReadContentAsString
          Case "license"
            AddOSMReaderDataToMapDataSet.License = Reader.ReadContentAsString
        End Select
      Loop
    End If
    Do While Reader.Read
      Select Case Reader.NodeType
        Case XmlNodeType.Element
          Select Case Reader.Name
            Case "bounds"
              If Reader.HasAttributes Then
                Do While Reader.MoveToNextAttribute
                  Select Case Reader.Name
                    Case "minlat"
                      ' Bounds values are written into the dataset's existing Bounds object;
                      ' unlike ReadMapInfo, no instance is created here.
                      AddOSMReaderDataToMapDataSet.Bounds.minlat = Reader.ReadContentAsDouble
                    Case "minlon"
                      AddOSMReaderDataToMapDataSet.Bounds.minlon = Reader.ReadContentAsDouble
                    Case "maxlat"
                      AddOSMReaderDataToMapDataSet.Bounds.maxlat = Reader.ReadContentAsDouble
                    Case "maxlon"
                      AddOSMReaderDataToMapDataSet.Bounds.maxlon = Reader.ReadContentAsDouble
                  End Select
                Loop
              End If
            Case "node"
              LastObject = "Node"
              If Reader.HasAttributes Then
                AddOSMReaderDataToMapNode = New OSMNode
                ' With administration attributes, each node gets a parallel
                ' OSMObjectAdministration keyed by the same id; when they are skipped, only id,
                ' lat and lon are read.
                If Not SkipObjectAdministrationAttributes Then
                  AddOSMReaderDataToMapObjectAdministration = New OSMObjectAdministration
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapNode.id = Reader.ReadContentAsLong
                        AddOSMReaderDataToMapObjectAdministration.id = AddOSMReaderDataToMapNode.id
                      Case "visible"
                        AddOSMReaderDataToMapObjectAdministration.visible = Reader.ReadContentAsBoolean
                      Case "version"
                        AddOSMReaderDataToMapObjectAdministration.version = Reader.ReadContentAsInt
                      Case "changeset"
                        AddOSMReaderDataToMapObjectAdministration.changeset = Reader.ReadContentAsLong
                      Case "timestamp"
                        ' ReadContentAsDateTime expects the xsd:dateTime format; a malformed
                        ' timestamp throws and aborts the whole parse.
                        AddOSMReaderDataToMapObjectAdministration.timestamp = Reader.ReadContentAsDateTime
                      Case "user"
                        AddOSMReaderDataToMapObjectAdministration.user = Reader.ReadContentAsString
                      Case "uid"
                        AddOSMReaderDataToMapObjectAdministration.uid = Reader.ReadContentAsLong
                      Case "lat"
                        AddOSMReaderDataToMapNode.lat = Reader.ReadContentAsDouble
                      Case "lon"
                        AddOSMReaderDataToMapNode.lon = Reader.ReadContentAsDouble
                    End Select
                  Loop
                Else
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapNode.id = Reader.ReadContentAsLong
                      Case "lat"
                        AddOSMReaderDataToMapNode.lat = Reader.ReadContentAsDouble
                      Case "lon"
                        AddOSMReaderDataToMapNode.lon = Reader.ReadContentAsDouble
                    End Select
                  Loop
                End If

                Dim AddValue As Boolean = False
                ' A node is stored only when it has a nonzero id not yet in the map, so the first
                ' occurrence of an id wins and later duplicates are dropped together with their
                ' administration record. With a box, both limits are inclusive: for minlon 8.0 and
                ' maxlon 9.0, a node at lon 9.0 is kept and one at 9.0001 is not.
                If (AddOSMReaderDataToMapNode.id <> 0) AndAlso Not MapNodes.ContainsKey(AddOSMReaderDataToMapNode.id) Then
                  If SetBoundingBox Then
                    If (AddOSMReaderDataToMapNode.lon >= BoundingBox.minlon) AndAlso (AddOSMReaderDataToMapNode.lon <= BoundingBox.maxlon) Then
                      If (AddOSMReaderDataToMapNode.lat >= BoundingBox.minlat) AndAlso (AddOSMReaderDataToMapNode.lat <= BoundingBox.maxlat) Then AddValue = True
                    End If
                  Else
                    AddValue = True
                  End If
                End If
                If AddValue Then
                  MapNodes.Add(AddOSMReaderDataToMapNode.id, AddOSMReaderDataToMapNode)
                  ' Keyed by the administration id, which equals the node id because both were set
                  ' from the same id attribute.
                  If Not SkipObjectAdministrationAttributes Then MapNodesAdministration.Add(AddOSMReaderDataToMapObjectAdministration.id, AddOSMReaderDataToMapObjectAdministration)
                End If
              End If


            Case "way"
              LastObject = "Way"
              If Reader.HasAttributes Then
                AddOSMReaderDataToMapWay = New OSMWay
                If Not SkipObjectAdministrationAttributes Then
                  AddOSMReaderDataToMapObjectAdministration = New OSMObjectAdministration
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapWay.id = Reader.ReadContentAsLong
                        AddOSMReaderDataToMapObjectAdministration.id = AddOSMReaderDataToMapWay.id
                      Case "visible"
                        AddOSMReaderDataToMapObjectAdministration.visible = Reader.ReadContentAsBoolean
                      Case "version"
                        AddOSMReaderDataToMapObjectAdministration.version = Reader.ReadContentAsInt
                      Case "changeset"
                        AddOSMReaderDataToMapObjectAdministration.changeset = Reader.ReadContentAsLong
                      Case "timestamp"
                        AddOSMReaderDataToMapObjectAdministration.timestamp = Reader.ReadContentAsDateTime
                      Case "user"
                        AddOSMReaderDataToMapObjectAdministration.user = Reader.ReadContentAsString
                      Case "uid"
                        AddOSMReaderDataToMapObjectAdministration.uid = Reader.ReadContentAsLong
                    End Select
                  Loop
                Else
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapWay.id = Reader.ReadContentAsLong
                    End Select
                  Loop
                End If
                ' Ways are not checked against the box here because their nd children have not
                ' been read yet. A way whose id is already stored does not replace the stored
                ' entry.
                If AddOSMReaderDataToMapWay.id <> 0 AndAlso Not MapWays.ContainsKey(AddOSMReaderDataToMapWay.id) Then
                  MapWays.Add(AddOSMReaderDataToMapWay.id, AddOSMReaderDataToMapWay)
                  If Not SkipObjectAdministrationAttributes Then MapWaysAdministration.Add(AddOSMReaderDataToMapObjectAdministration.id, AddOSMReaderDataToMapObjectAdministration)
                Else
                  ' ConcatWays runs only when both the current way and the stored one already have
                  ' node references. Its result becomes the current way, which receives the
                  ' following children, while the dictionary entry keeps the stored way.
                  If MapWays.ContainsKey(AddOSMReaderDataToMapWay.id) AndAlso
                      AddOSMReaderDataToMapWay.nodes.Count > 0 AndAlso MapWays(AddOSMReaderDataToMapWay.id).nodes.Count > 0 Then AddOSMReaderDataToMapWay = ConcatWays(AddOSMReaderDataToMapWay, MapWays(AddOSMReaderDataToMapWay.id))
                End If
              End If

            Case "member"
              ' Each member element becomes one OSMMember with its type, ref and role, appended to
              ' the current relation.
              Dim AddOSMReaderDataToMapMember As New OSMMember
              Do While Reader.MoveToNextAttribute
                Select Case Reader.Name
                  Case "type"
                    AddOSMReaderDataToMapMember.type = Reader.ReadContentAsString
                  Case "ref"
                    AddOSMReaderDataToMapMember.ref = Reader.ReadContentAsLong
                  Case "role"
                    AddOSMReaderDataToMapMember.role = Reader.ReadContentAsString
                End Select
              Loop
              AddOSMReaderDataToMapRelation.AddMember(AddOSMReaderDataToMapMember)
            ' Each nd reference is appended to the current way in document order, so the way's
            ' node list keeps the order of its nd elements.
            Case "nd"
              Do While Reader.MoveToNextAttribute
                Select Case Reader.Name
                  Case "ref"
                    AddOSMReaderDataToMapWay.AddNode(Reader.ReadContentAsLong)
                End Select
              Loop
            Case "tag"
              AddOSMReaderDataToMapTag = New OSMTag
              Do While Reader.MoveToNextAttribute
                Select Case Reader.Name
                  Case "k"
                    AddOSMReaderDataToMapTag.k = Reader.ReadContentAsString
                  Case "v"
                    AddOSMReaderDataToMapTag.v = Reader.ReadContentAsString
                End Select
              Loop
              ' A tag with no preceding node, way or relation, or one that follows a skipped
              ' relation, falls into Case Else and is discarded.
              Select Case LastObject
                Case "Node"
                  AddOSMReaderDataToMapNode.AddTag(AddOSMReaderDataToMapTag)
                Case "Way"
                  AddOSMReaderDataToMapWay.AddTag(AddOSMReaderDataToMapTag)
                Case "Relation"
                  AddOSMReaderDataToMapRelation.AddTag(AddOSMReaderDataToMapTag)
                Case Else
              End Select
            Case "relation"
              ' Relations ohne Berechnung überspringen
              If SkipRelations Then
                ' Clearing LastObject keeps the skipped relation's tags from being attached to the
                ' node or way read before it.
                LastObject = ""
                Continue Do
              End If
              LastObject = "Relation"
              If Reader.HasAttributes Then
                AddOSMReaderDataToMapRelation = New OSMRelation
                If Not SkipObjectAdministrationAttributes Then
                  AddOSMReaderDataToMapObjectAdministration = New OSMObjectAdministration
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapRelation.id = Reader.ReadContentAsLong
                        AddOSMReaderDataToMapObjectAdministration.id = AddOSMReaderDataToMapRelation.id
                      Case "visible"
                        AddOSMReaderDataToMapObjectAdministration.visible = Reader.ReadContentAsBoolean
                      Case "version"
                        AddOSMReaderDataToMapObjectAdministration.version = Reader.ReadContentAsInt
                      Case "changeset"
                        AddOSMReaderDataToMapObjectAdministration.changeset = Reader.ReadContentAsLong
                      Case "timestamp"
                        AddOSMReaderDataToMapObjectAdministration.timestamp = Reader.ReadContentAsDateTime
                      Case "user"
                        AddOSMReaderDataToMapObjectAdministration.user = Reader.ReadContentAsString
                      Case "uid"
                        AddOSMReaderDataToMapObjectAdministration.uid = Reader.ReadContentAsLong
                    End Select
                  Loop
                Else
                  Do While Reader.MoveToNextAttribute
                    Select Case Reader.Name
                      Case "id"
                        AddOSMReaderDataToMapRelation.id = Reader.ReadContentAsLong
                    End Select
                  Loop
                End If
                ' Relations need a positive id, while nodes and ways accept any nonzero id,
                ' negative ones included; the first relation with a given id wins.
                If AddOSMReaderDataToMapRelation.id > 0 AndAlso Not MapRelations.ContainsKey(AddOSMReaderDataToMapRelation.id) Then
                  MapRelations.Add(AddOSMReaderDataToMapRelation.id, AddOSMReaderDataToMapRelation)
                  If Not SkipObjectAdministrationAttributes Then MapRelationsAdministration.Add(AddOSMReaderDataToMapObjectAdministration.id, AddOSMReaderDataToMapObjectAdministration)
                End If
              End If
          End Select
        ' Text and end elements need no handling, because all data sits in attributes and children
        ' are routed through the current objects.
        Case XmlNodeType.Text
        Case XmlNodeType.EndElement
      End Select
    Loop
    ' Runs over the whole map, not only the data from this reader, and drops ways and relations
    ' that no longer reference anything left inside the box.
    If SetBoundingBox Then CleanMapToBoundingBox(Map, BoundingBox)
    Return AddOSMReaderDataToMapDataSet
  End Function

  ''' <summary>
  ''' Prunes the map in three passes in a fixed order: first nodes outside the box, then ways with
  ''' no surviving node, then relations with no surviving node or way member. Each pass tests
  ''' against the result of the one before, so reordering the passes would keep ways or relations
  ''' that point at removed elements.
  ''' </summary>
  Public Shared Sub CleanMapToBoundingBox(ByVal Map As OSMMap, ByVal Boundingbox As OSMBounds)
    Dim Match As Boolean = False
    ' Keys are copied to an array because removing entries from a Dictionary while enumerating its
    ' Keys collection throws an InvalidOperationException.
    Dim MapNodeKeys() As Long = Map.MapNodes.Keys.ToArray
    '
    ' Nodes aussortieren
    '
    For Each NodeId As Long In MapNodeKeys
      Dim n As OSMNode = Map.MapNodes.Item(NodeId)
      Match = False
      ' Uses the same inclusive test as during parsing, so nodes kept then also survive here.
      If (n.lon >= Boundingbox.minlon) AndAlso (n.lon <= Boundingbox.maxlon) Then
        If (n.lat >= Boundingbox.minlat) AndAlso (n.lat <= Boundingbox.maxlat) Then Match = True
      End If
      If Not Match Then
        Map.MapNodes.Remove(NodeId)
        ' Guarded because administration records are absent when they were skipped while parsing.
        If Map.MapNodesAdministration.ContainsKey(NodeId) Then Map.MapNodesAdministration.Remove(NodeId)
      End If
    Next

    '
    ' Alle Wege die keine Nodes mehr enthalten aussortieren
    '
    Dim MapWayKeys() As Long = Map.MapWays.Keys.ToArray
    For Each WayId As Long In MapWayKeys
      Dim CompleteWayDeleted As Boolean = False
      Dim ReferencedNodesDeleted As Boolean = False
      Dim w As OSMWay = Map.MapWays.Item(WayId)
      '
      ' Look for Nodes in this way included in the Map
      '
      For Each NodeId As Long In w.nodes
        ' CompleteWayDeleted becomes True as soon as one node of the way is still in the map, and
        ' ReferencedNodesDeleted becomes True when one is missing.
        If Map.MapNodes.ContainsKey(NodeId) Then
          CompleteWayDeleted = True
        Else
          ReferencedNodesDeleted = True
        End If
      Next
      '
      ' Delete Way if there are no nodes in the bounding box
      '
      If Not CompleteWayDeleted Then
        ' A way with no surviving node is removed, and so is a way with an empty node list.
        ' Example: for nodes 1, 2, 3 with only 2 removed, the way is kept with Incomplete True;
        ' with all three removed, it is deleted.
        Map.MapWays.Remove(WayId)
        If Map.MapWaysAdministration.ContainsKey(WayId) Then Map.MapWaysAdministration.Remove(WayId)
      Else
        '
        'Mark the Way as Incomplete ...
        '
        w.Incomplete = ReferencedNodesDeleted
      End If
    Next
    '
    ' Delete Relations without any included nodes or way inside the map ...
    '
    Dim MapRelationKeys() As Long = Map.MapRelations.Keys.ToArray
    For Each RelationId As Long In MapRelationKeys
      Dim r As OSMRelation = Map.MapRelations.Item(RelationId)
      Dim FoundReference As Boolean = False
      ' A relation survives if any node or way member still exists; relation members are never
      ' checked, so a relation whose members are only relations is removed.
      For Each RelationMember As OSMMember In r.Members
        Select Case RelationMember.type
          Case "node"
            If Map.MapNodes.ContainsKey(RelationMember.ref) Then
              FoundReference = True
              Exit For
            End If
          Case "way"
            If Map.MapWays.ContainsKey(RelationMember.ref) Then
              FoundReference = True
              Exit For
            End If
        End Select
      Next
      ' Relations with no members at all are removed as well.
      If Not FoundReference Then
        Map.MapRelations.Remove(RelationId)
        If Map.MapRelationsAdminitration.ContainsKey(RelationId) Then Map.MapRelationsAdminitration.Remove(RelationId)
      End If
    Next


  End Sub

  ''' <summary>
  ''' Example: nodes 5, 6, 7, 5 give True, while 5, 5 gives False because a closed way needs more
  ''' than two entries.
  ''' </summary>
  Public Shared Function IsWayClosed(ByVal Way As OSMWay) As Boolean
    '
    ' Ist true, wenn der Weg aus mehr als zwei Knoten besteht und
    ' der erste mit dem letzten Referenz-Knoten (Knoten-ID) übereinstimmt.
    '
    If (Way.nodes.Count > 2) AndAlso (Way.nodes.First = Way.nodes.Last) Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Shared Function GetPointCoordinates(ByVal Map As OSMMap, ByVal Node As OSMNode) As PointF
    Dim value As PointF
    ' Returns lon as X and lat as Y, narrowed to Single. ContainsValue scans every node in the
    ' map. A node that is not found yields the point (0, 0), which cannot be told apart from a
    ' node at lon 0, lat 0.
    If Map.MapNodes.ContainsValue(Node) Then value = New PointF(CSng(Node.lon), CSng(Node.lat)) Else value = New PointF

    Return value
  End Function

  ''' <summary>
  ''' Builds the way's outline as lon/lat points in node order. References to nodes not in the map,
  ''' for example after CleanMapToBoundingBox, are skipped, so the list can be shorter than the node
  ''' list and is empty for an empty way.
  ''' </summary>
  Public Shared Function GetPointCoordinates(ByVal Map As OSMMap, ByVal Way As OSMWay) As List(Of PointF)
    Dim value As List(Of PointF) = New List(Of PointF)
    If Way.nodes.Count > 0 Then
      For n As Integer = 0 To Way.nodes.Count - 1
        Dim node_id As Double = CDbl(Way.nodes(n))
        If Map.MapNodes.ContainsKey(CLng(node_id)) Then
          Dim lon As Double = Map.MapNodes(CLng(node_id)).lon
          Dim lat As Double = Map.MapNodes(CLng(node_id)).lat
          Dim Coordinate As New PointF(CSng(lon), CSng(lat))
          value.Add(Coordinate)
        End If
      Next
    End If
    Return value
  End Function

  ''' <summary>
  ''' Looks the node up by its dictionary key, unlike the overload that takes a node and scans all
  ''' values; an unknown id gives (0, 0).
  ''' </summary>
  Public Shared Function GetPointCoordinates(ByVal Map As OSMMap, ByVal NodeID As Long) As PointF

    Dim value As PointF
    If Map.MapNodes.ContainsKey(NodeID) Then
      Dim node As OSMNode = Map.MapNodes(NodeID)
      value = New PointF(CSng(node.lon), CSng(node.lat))
    Else
      value = New PointF
    End If

    Return value
  End Function

  ''' <summary>
  ''' Returns a new way with the node order reversed and id, tags and Incomplete carried over;
  ''' Nothing, or a way with fewer than two nodes, is returned as it is. Example: nodes 1, 2, 3
  ''' become 3, 2, 1, and the input keeps its order because the reversal works on an array copy.
  ''' </summary>
  Public Shared Function RevertWay(ByVal Way As OSMWay) As OSMWay
    If Way IsNot Nothing AndAlso Way.nodes.Count > 1 Then
      Dim newOSMWay As OSMWay = New OSMWay()
      Dim ReversedNodes As Long() = Way.nodes.ToArray()

      Array.Reverse(ReversedNodes)
      newOSMWay.tags = Way.tags
      newOSMWay.id = Way.id
      newOSMWay.Incomplete = Way.Incomplete
      newOSMWay.nodes = ReversedNodes.ToList()
      Return newOSMWay
    Else
      Return Way
    End If
  End Function

  ''' <summary>
  ''' Checks whether the shorter way's node list appears as a contiguous run inside the longer one,
  ''' in the same or reversed order. Returns 1 when Way2 is contained in Way1, 2 when Way1 is
  ''' contained in Way2, and 0 otherwise; on equal length Way2 is treated as the smaller one, so
  ''' identical ways give 1.
  ''' </summary>
  Public Shared Function Is_Way2PartOfWay1_OR_Way1PartOfWay2(ByVal Way1 As OSMWay, ByVal Way2 As OSMWay) As Integer
    '
    ' Liefert 1 für Way2 ist Teil von Way1
    '         2 für Way1 ist Teil von Way2
    '
    Dim Way1ContenRangeOfWay2 As Boolean = True
    Dim SmallerWay As OSMWay = Nothing
    Dim BiggerWay As OSMWay = Nothing
    Dim x As Integer = -1



    ' An empty node list on either side gives 0 before any comparison.
    If Way1.nodes.Count = 0 OrElse Way2.nodes.Count = 0 Then
      ' Verbinden beider Wege führt zu Fehler, da einer der Wege nicht defininiert ist
      x = 0
      Return x
    End If
    If Way1.nodes.Count >= Way2.nodes.Count Then
      ' Way1 ist größer oder gleichgroß wie Way2
      SmallerWay = Way2
      BiggerWay = Way1
      x = 1
    Else
      ' Way2 ist größer als Way1
      SmallerWay = Way1
      BiggerWay = Way2
      x = 2
    End If

    ' The run is anchored at the first occurrence of the smaller way's first node in the bigger
    ' way.
    If Not BiggerWay.nodes.Contains(SmallerWay.nodes(0)) Then
      '
      ' Der erste Punkt des kleineren Weges liegt nicht im größeren Weg
      '
      x = 0
      Return x
    End If

    '
    ' Direktüberprüfung, ob beide Wege sich geometrisch überdecken
    '
    Dim Offset_in_BiggerArrayIndexOf_BiggerArray_0 As Integer = BiggerWay.nodes.IndexOf(SmallerWay.nodes(0))
    Way1ContenRangeOfWay2 = True

    For i As Integer = Offset_in_BiggerArrayIndexOf_BiggerArray_0 To Offset_in_BiggerArrayIndexOf_BiggerArray_0 + SmallerWay.nodes.Count - 1

      ' The index check stops a run that would pass the end of the bigger way. Example: for bigger
      ' 1, 2, 3, 4 and smaller 3, 4, 5, the run starts at offset 2 and i = 4 is past the end, so
      ' the forward test fails.
      If i >= BiggerWay.nodes.Count OrElse Not BiggerWay.nodes.Contains(SmallerWay.nodes(i - Offset_in_BiggerArrayIndexOf_BiggerArray_0)) OrElse
         BiggerWay.nodes(i) <> SmallerWay.nodes(i - Offset_in_BiggerArrayIndexOf_BiggerArray_0) Then
        Way1ContenRangeOfWay2 = False
        Exit For
      End If

    Next
    If Way1ContenRangeOfWay2 = False Then
      '
      ' Test, ob der Weg verkehrtherum die gleiche Geometrie hat (Way wird Revert)
      '
      SmallerWay = RevertWay(SmallerWay)
      If BiggerWay.nodes.Contains(SmallerWay.nodes(0)) Then
        '
        ' Beide Wege teilen sich einen Punkt
        '
        Offset_in_BiggerArrayIndexOf_BiggerArray_0 = BiggerWay.nodes.IndexOf(SmallerWay.nodes(0))
        Way1ContenRangeOfWay2 = True

        For i As Integer = Offset_in_BiggerArrayIndexOf_BiggerArray_0 To Offset_in_BiggerArrayIndexOf_BiggerArray_0 + SmallerWay.nodes.Count - 1

          If i >= BiggerWay.nodes.Count OrElse Not BiggerWay.nodes.Contains(SmallerWay.nodes(i - Offset_in_BiggerArrayIndexOf_BiggerArray_0)) OrElse
             BiggerWay.nodes(i) <> SmallerWay.nodes(i - Offset_in_BiggerArrayIndexOf_BiggerArray_0) Then
            Way1ContenRangeOfWay2 = False
            Exit For
          End If

        Next
        If Way1ContenRangeOfWay2 = False Then
          x = 0
        End If
      Else
        '
        ' Beide Wege treffen sich in keinem Knoten
        '
        x = 0
      End If
    Else
      '
      ' Der größere Weg enthält alle Punkte des kleineren Weges in der gleichen Reihenfolge
      '
      Return x
    End If
    Return x
  End Function

  ''' <summary>
  ''' Compares two ways of equal length node by node: 1 for the same order, -1 when Way2 is Way1
  ''' reversed, 0 otherwise. Example: 1, 2, 3 against 3, 2, 1 gives -1. When both first nodes are
  ''' equal, only the same order is tested, so closed 1, 2, 3, 1 against 1, 3, 2, 1 gives 0.
  ''' </summary>
  Public Shared Function IsEqualWay(ByVal Way1 As OSMWay, ByVal Way2 As OSMWay) As Integer
    '
    'RETURN VALUE
    ' 1 Gleiche Geometrie und Reihennfolge der Knoten
    '-1 Gleiche Geometrie und verkehrte Reihenfolge der Knoten
    ' 0 nicht gleich
    '
    Dim Result As Integer = -2

    If Way1.nodes.Count = Way2.nodes.Count AndAlso (Way1.nodes.Item(0) = Way2.nodes.Item(0) OrElse Way1.nodes.Item(0) = Way2.nodes.Item(Way2.nodes.Count - 1)) Then
      Dim Way1Nodes As Long() = Way1.nodes.ToArray
      Dim Way2Nodes As Long() = Way2.nodes.ToArray

      If Way1.nodes.Item(0) = Way2.nodes.Item(0) Then
        Result = 1
        '
        ' Anfangsknoten gleich also muss gesamte Reihenfolge gleich sein
        '
        For i As Integer = 0 To Way1Nodes.Count - 1
          If Way1Nodes(i) <> Way2Nodes(i) Then
            Result = 0
            Exit For
          End If
        Next
      Else
        '
        ' Der erste Knoten von Way1 entspricht dem letzten Knoten von Way2
        ' Also muss die Reihenfolge von hinten nach vorne sein
        '
        Result = -1
        For i As Integer = 0 To Way1Nodes.Count - 1
          If Way1Nodes(i) <> Way2Nodes(Way1Nodes.Count - 1 - i) Then
            Result = 0
            Exit For
          End If
        Next
      End If
    Else
      Result = 0
    End If

    Return Result
  End Function

  ''' <summary>
  ''' Merges the node lists of two ways that share an id; during parsing it receives the newly read
  ''' way and the stored one. The early exits keep a closed old way, ignore an empty new way, prefer
  ''' a closed new way, and take the new way when the old one is empty. A containment result of 1
  ''' keeps OldWay and 2 keeps NewWay, while 0 falls through to splicing by the positions of
  ''' NewWay's end nodes in OldWay.
  ''' </summary>
  Private Shared Function ConcatWays(ByVal NewWay As OSMWay, ByVal OldWay As OSMWay) As OSMWay
    Dim NewWayFirstNodeContainsOOldWay As Integer = -1
    Dim NewWayLastNodeContainsOOldWay As Integer = -1

    If IsWayClosed(OldWay) Then
      ' An geschlossen Wege können keine neuen Wege angehängt werden
      Return OldWay
    End If
    If NewWay.nodes.Count = 0 Then
      ' Wenn der neue Weg leer ist kann der alte zurückgegeben werden.
      Return OldWay
    End If
    If IsWayClosed(NewWay) Then
      ' res Hinzufügen von geschlossen Wegen führt zu undefinierbaren Plygon in der Reihenfolge,
      ' daher wird der geschlossene Weg zurückgegeben.
      Return NewWay
    End If
    If OldWay.nodes.Count = 0 Then
      ' Wenn der alte Weg noch nicht definiert ist kann der neue zurückgegben werden
      Return NewWay
    End If

    Select Case Is_Way2PartOfWay1_OR_Way1PartOfWay2(OldWay, NewWay)
      Case 0
        ' Hinzufügen führt zu Fehler
      Case 1
        Return OldWay
      Case 2
        Return NewWay
    End Select

    ' IndexOf gives the first occurrence, and a position stays -1 when that end node is not in
    ' OldWay.
    If OldWay.nodes.Contains(NewWay.nodes(0)) Then
      NewWayFirstNodeContainsOOldWay = OldWay.nodes.IndexOf(NewWay.nodes(0))
    End If
    If OldWay.nodes.Contains(NewWay.nodes(NewWay.nodes.Count - 1)) Then
      NewWayLastNodeContainsOOldWay = OldWay.nodes.IndexOf(NewWay.nodes(NewWay.nodes.Count - 1))
    End If

    Dim resultway As OSMWay = New OSMWay
    Dim arrayresult As List(Of Long) = New List(Of Long)

    '
    ' NewWay wird euer eingebaut oder angehängt
    '
    If NewWayFirstNodeContainsOOldWay >= 0 And NewWayLastNodeContainsOOldWay >= 0 Then
      ' Falls die Reihenfolge im NewWay anders ist als im Oldway muss das NewWay rückwärts eingebaut werden.
      Dim NewWayNodes() As Long = NewWay.nodes.ToArray
      ' When both ends lie in OldWay, NewWay replaces the stretch of OldWay between them, and it
      ' is reversed first if its ends appear in OldWay in the opposite order. Example: OldWay 1,
      ' 2, 3, 4, 5 and NewWay 2, 9, 4 give positions 1 and 3 and the result 1, 2, 9, 4, 5; NewWay
      ' 4, 9, 2 is reversed to 2, 9, 4 with the positions swapped, giving the same result.
      If NewWayFirstNodeContainsOOldWay < NewWayLastNodeContainsOOldWay Then
        ' Die Reihenfolge ist identisch
      ElseIf NewWayFirstNodeContainsOOldWay > NewWayLastNodeContainsOOldWay Then
        ' Die Reihenfolge ist verkehrt
        Array.Reverse(NewWayNodes)
        Dim FirstIndex As Integer = NewWayLastNodeContainsOOldWay
        NewWayLastNodeContainsOOldWay = NewWayFirstNodeContainsOOldWay
        NewWayFirstNodeContainsOOldWay = FirstIndex
      Else
        ' Beide Ways weisen in diesem Wegabschnitt nur einen einzelnen Punkt gleich und
        ' haben sonst keine übereinstimmung. Falls die Punkte-Reihenfolge übereinstimmt
        ' würde dies bedeuten, dass die Wege in diesem Abschnitt einen Durchschnitt haben.
        ' Da dieser Fall ausgeschlossen wurde, kann davon ausgegnaen werden, dass die Richtung verkehrt ist.
        '
      End If

      For n As Integer = 0 To NewWayFirstNodeContainsOOldWay - 1
        arrayresult.Add(OldWay.nodes(n))
      Next
      For n As Integer = 0 To NewWay.nodes.Count - 1
        arrayresult.Add(NewWayNodes(n))
      Next
      For n As Integer = NewWayLastNodeContainsOOldWay + 1 To OldWay.nodes.Count - 1
        arrayresult.Add(OldWay.nodes(n))
      Next
      resultway.nodes = arrayresult

      Return resultway
    End If
    '
    ' Keiner der Punkte des NewWay sind Teil des OldWays und die Wege berühren sich also gar nicht
    ' deshalb ist der Punkte-Reihenfolge egal.
    '
    If NewWayFirstNodeContainsOOldWay < 0 And NewWayLastNodeContainsOOldWay < 0 Then
      ' When neither end touches OldWay, NewWay is appended after OldWay and the result keeps
      ' OldWay's id and tags. Example: 1, 2 and 7, 8 give 1, 2, 7, 8.
      Dim OldNodeIDArray() As Long = OldWay.nodes.ToArray
      resultway.tags = OldWay.tags
      resultway.id = OldWay.id
      arrayresult.AddRange(OldNodeIDArray)
      OldNodeIDArray = NewWay.nodes.ToArray
      arrayresult.AddRange(OldNodeIDArray)
      resultway.nodes = arrayresult
      Return resultway
    End If
    '
    ' An dieser Stelle einer der Werte größer Null. Das heißt, dass ein Punkt aus beiden Wegen in der
    ' Geometrie übereinstimmt. Die Wege müssen also, gemäß ihrer Übereinstimmung sortiert werden.
    '
    Dim SortetNewWay As New OSMWay
    Dim NewWayNodeIDArray() As Long = NewWay.nodes.ToArray

    SortetNewWay.tags = NewWay.tags
    SortetNewWay.id = NewWay.id
    ' Exactly one end is shared at this point. NewWay is oriented so that the shared node comes
    ' first, and that node's position in OldWay is kept in NewWayFirstNodeContainsOOldWay.
    If NewWayFirstNodeContainsOOldWay < 0 AndAlso NewWayLastNodeContainsOOldWay >= 0 Then
      ' Nur der letzte Knoten liegt im alten Weg, daher wird die Reihenfolge umgekehrt
      Array.Reverse(NewWayNodeIDArray)
      NewWayFirstNodeContainsOOldWay = NewWayLastNodeContainsOOldWay
    ElseIf NewWayFirstNodeContainsOOldWay >= 0 AndAlso NewWayLastNodeContainsOOldWay < 0 Then
      ' Nur der erste Knoten liegt im alten Weg, deshalb bleibt der Array unverändert
    Else
      ' Both-shared and none-shared cases returned above, so this branch is not reached.
      Throw New Exception("Sollte nicht vorkommen")
    End If
    SortetNewWay.nodes = NewWayNodeIDArray.ToList
    resultway.tags = OldWay.tags
    resultway.id = OldWay.id

    '
    ' Bestimmung der Reihenfolge es alten Weges
    '
    If OldWay.nodes.Contains(SortetNewWay.nodes(1)) Then
      '
      ' Es übereinstimmung der OSM im zweiten Node
      '
      Dim NewWayConnectionNode As Integer = OldWay.nodes.IndexOf(SortetNewWay.nodes(1))
      ' The node after the shared one decides the direction, and an exception is thrown when that
      ' node is not in OldWay. If it lies later in OldWay, OldWay up to the shared node is
      ' followed by the oriented NewWay. Example: OldWay 1, 2, 3, 4 and NewWay 3, 4, 9 give
      ' position 2, with the second node 4 at position 3, and the result 1, 2, 3, 4, 9.
      If NewWayConnectionNode > NewWayFirstNodeContainsOOldWay Then
        '
        ' Der Way wird ganz normal an den alten Way angeheftet.
        '

        For n As Integer = 0 To NewWayFirstNodeContainsOOldWay - 1
          arrayresult.Add(OldWay.nodes(n))
        Next
        For n As Integer = 0 To SortetNewWay.nodes.Count - 1
          arrayresult.Add(SortetNewWay.nodes(n))
        Next
      Else
        '
        ' Der Way muss umgekehrt werden damit er an den oldWay passt
        '
        Dim InputArray() As Long = SortetNewWay.nodes.ToArray
        ' Otherwise NewWay is reversed and placed before the rest of OldWay after the shared node.
        ' Example: OldWay 1, 2, 3, 4 and NewWay 2, 1, 9 give position 1, with the second node 1 at
        ' position 0, and the result 9, 1, 2, 3, 4.
        Array.Reverse(InputArray)
        For n As Integer = 0 To SortetNewWay.nodes.Count - 1
          arrayresult.Add(InputArray(n))
        Next
        For n As Integer = NewWayFirstNodeContainsOOldWay + 1 To OldWay.nodes.Count - 1
          arrayresult.Add(OldWay.nodes(n))
        Next
      End If
      resultway.nodes = arrayresult
      Return resultway
    Else

      '
      ' Keine Übereinstimmung im zweiten Node, Fehler muss irgendwas in der Geometrie falsch sein.
      '
      Throw New Exception("Sollte nicht vorkommen")

    End If

  End Function

End Class
