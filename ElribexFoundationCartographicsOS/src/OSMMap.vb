' Holds an OSM map: nodes, ways and relations keyed by ID, their administration records, the
' loaded datasets, their combined bounds and a fixed set of themes built against this map. Every
' constructor that takes a source passes it to NewMap. NewMap accepts a single file or a
' directory, opens compressed files as zip archives with one XML reader per entry, and hands each
' reader to AddOSMDataSet. Parsing happens in OSMTools.AddOSMDFiledataToMap, which receives this
' map; AddOSMDataSet then numbers the dataset and widens the map bounds. MapHasData reports
' whether any node was loaded.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements

Public Class OSMMap
    Private _MapDatasets As Dictionary(Of Long, OSMDataset)
    Private _MapBounds As OSMBounds

    ''' <summary>
    ''' Exposed through the Map* properties; AnyMapThemeObject resolves way, relation and node IDs
    ''' through them.
    ''' </summary>
    Private _MapNodes As Dictionary(Of Long, OSMNode)
    Private _MapWays As Dictionary(Of Long, OSMWay)
    Private _MapRelations As Dictionary(Of Long, OSMRelation)
    Private _MapNodesAdministration As Dictionary(Of Long, OSMObjectAdministration)
    Private _MapWaysAdministration As Dictionary(Of Long, OSMObjectAdministration)
    Private _MapRelationsAdministration As Dictionary(Of Long, OSMObjectAdministration)

    Private _ThemeList As List(Of AnyTheme)

    ''' <summary>
    ''' Set only at the end of NewMap, so it stays False for the parameterless constructor.
    ''' </summary>
    Private _HaveData As Boolean = False

    ''' <summary>
    ''' Creates a map that has its themes but no data.
    ''' </summary>
    Public Sub New()

        InitAnyMap()

    End Sub

    ''' <summary>
    ''' Full form; the shorter overloads below forward to NewMap and leave the omitted options at
    ''' their defaults.
    ''' </summary>
    Public Sub New(Source As String,
                Optional BoundingBox As OSMBounds = Nothing,
                Optional SkipRelations As Boolean = False,
                Optional SkipObjectAdministrationAttributes As Boolean = False)
        NewMap(Source, BoundingBox, SkipRelations, SkipObjectAdministrationAttributes)
    End Sub

    Public Sub New(
                Source As String,
                SkipOSMAdministrationAttributes As Boolean)

        NewMap(Source,
               Nothing, False, SkipOSMAdministrationAttributes)
    End Sub

    Public Sub New(
                Source As String,
                Boundingbox As OSMBounds
                )

        NewMap(Source,
               Boundingbox)
    End Sub

    Public Sub New(
                Source As String
           )

        NewMap(Source)
    End Sub

    ''' <summary>
    ''' InitAnyMap runs first, so the dictionaries and themes belong to this load. If Source is
    ''' neither an existing file nor a directory, Filenames stays Nothing, no reader is opened, and
    ''' the map stays empty with MapHasData False.
    ''' </summary>
    Private Sub NewMap(
               Source As String,
               Optional BoundingBox As OSMBounds = Nothing,
               Optional SkipRelations As Boolean = False,
               Optional SkipObjectAdministrationAttributes As Boolean = False)

        InitAnyMap()


        Dim XmlReaders As New List(Of Xml.XmlTextReader)
        Dim ZipArchives As New List(Of ZipArchive)

        Dim Filenames(),
            Filename As String
        'Bei Source-File-Name
        If File.Exists(Source) Then
            ReDim Filenames(0)
            Filenames(0) = Source


        Else
            'Bei Source--Verzeichnis
            If Directory.Exists(Source) Then
                ' Reads only files matching the pattern OSMTools.OSMExtension in the top
                ' directory; subdirectories are not searched.
                Filenames = Directory.GetFiles(Source, OSMTools.OSMExtension)


            End If
        End If

        'Wurde eine Liste der Datei(en) erstellt?
        If Not Filenames Is Nothing Then


            '********************************************
            'Bei Dateiliste existierte mindestens eine Date
            If Filenames.Count > 0 Then
                For Each Filename In Filenames


                    ' Bei komprimierter Datei
                    If FilesIO.IsFileCompressed(Filename) Then
                        Dim Archive As ZipArchive,
                            Zipentry As ZipArchiveEntry,
                            DStream As Stream,
                            DReader As Xml.XmlTextReader


                        Archive = ZipFile.OpenRead(
                                Filename)
                        ' The archive stays open until the Finally block, because the entry
                        ' streams read later depend on it.
                        ZipArchives.Add(Archive)

                        ' Each entry becomes its own reader and therefore its own dataset; the
                        ' archive's file name is passed as the URL for every entry.
                        For Each Zipentry In Archive.Entries

                            DStream = Zipentry.Open

                            DReader = New XmlTextReader(Filename, DStream)

                            XmlReaders.Add(DReader)

                        Next

                    Else
                        Dim FReader As StreamReader,
                            XMLReader As Xml.XmlTextReader

                        FReader = New StreamReader(Filename)
                        XMLReader = New XmlTextReader(Filename,
                                    FReader)
                        XmlReaders.Add(XMLReader)

                    End If
                Next
            End If
        End If
        ' All readers are opened before parsing starts; the Finally block closes them and disposes
        ' the archives even when a dataset fails to parse.
        Try
        If Not XmlReaders Is Nothing Then
            If XmlReaders.Count > 0 Then
                For Each aiReader In XmlReaders

                    AddOSMDataSet(
                                   aiReader, BoundingBox,
                        SkipRelations,
                        SkipObjectAdministrationAttributes
                        )
                Next


            End If
        End If
        Finally
            For Each openReader In XmlReaders
                openReader.Close()
            Next
            ' Archives are disposed only after all entry readers have been closed.
            For Each openArchive In ZipArchives
                openArchive.Dispose()
            Next
        End Try
        ' Only loaded nodes count as data.
        _HaveData = _MapNodes.Count > 0
    End Sub

    ''' <summary>
    ''' Resets every dictionary and creates the nine themes with this map as their parent.
    ''' </summary>
    Private Sub InitAnyMap()
        _MapBounds = New OSMBounds
        _MapNodes = New Dictionary(Of Long, OSMNode)
        _MapWays = New Dictionary(Of Long, OSMWay)
        _MapRelations = New Dictionary(Of Long, OSMRelation)
        _MapDatasets = New Dictionary(Of Long, OSMDataset)
        _MapNodesAdministration = New Dictionary(Of Long, OSMObjectAdministration)

        _MapWaysAdministration = New Dictionary(Of Long, OSMObjectAdministration)
        _MapRelationsAdministration = New Dictionary(Of Long, OSMObjectAdministration)

        _Forests = New ForestTheme(Me)
        _Lakes = New LakeTheme(Me)
        _Streams = New StreamTheme(Me)
        _Streets = New StreetTheme(Me)
        _ThroughRoads = New ThroughRoadTheme(Me)
        _ResidentialAreas = New ResidentialAreaTheme(Me)
        _CommercialAreas = New CommercialAreaTheme(Me)
        _IndustrialAreas = New IndustrialAreaTheme(Me)
        _MilitaryAreas = New MilitaryAreaTheme(Me)
        ' ThemeList order differs from creation order: forests, lakes and the residential,
        ' commercial, industrial and military themes come first, then streams, streets and through
        ' roads.
        _ThemeList = New List(Of AnyTheme)
        _ThemeList.Add(_Forests)
        _ThemeList.Add(_Lakes)
        _ThemeList.Add(_ResidentialAreas)
        _ThemeList.Add(_CommercialAreas)
        _ThemeList.Add(_IndustrialAreas)
        _ThemeList.Add(_MilitaryAreas)
        _ThemeList.Add(_Streams)
        _ThemeList.Add(_Streets)
        _ThemeList.Add(_ThroughRoads)

    End Sub
    Public ReadOnly Property ThemeList() As List(Of AnyTheme)
        Get
            Return _ThemeList
        End Get
    End Property

    Public ReadOnly Property MapDatasets() As Dictionary(Of Long, OSMDataset)
        Get
            Return _MapDatasets
        End Get
    End Property
    Public ReadOnly Property MapRelations() As Dictionary(Of Long, OSMRelation)
        Get
            Return _MapRelations
        End Get
    End Property
    Public ReadOnly Property MapWays() As Dictionary(Of Long, OSMWay)
        Get
            Return _MapWays
        End Get
    End Property
    Public ReadOnly Property MapNodes() As Dictionary(Of Long, OSMNode)
        Get
            Return _MapNodes
        End Get
    End Property

    Public ReadOnly Property MapRelationsAdminitration() As Dictionary(Of Long, OSMObjectAdministration)
        Get
            Return _MapRelationsAdministration
        End Get
    End Property
    Public ReadOnly Property MapNodesAdministration() As Dictionary(Of Long, OSMObjectAdministration)
        Get
            Return _MapNodesAdministration
        End Get
    End Property
    Public ReadOnly Property MapWaysAdministration() As Dictionary(Of Long, OSMObjectAdministration)
        Get
            Return _MapWaysAdministration
        End Get
    End Property

    ''' <summary>
    ''' Falls back to "nicht verfügbar" for dataset IDs that are not registered.
    ''' </summary>
    Public Function GetReaderInfo(OSMDatasetID As Long) As String
        If MapDatasets.ContainsKey(OSMDatasetID) Then Return MapDatasets(OSMDatasetID).ReaderMessage
        Return "nicht verfügbar"
    End Function

    ''' <summary>
    ''' liest eine OSM-Datensatz in die Map ein
    ''' </summary>
    ''' <param name="Reader">Reader, mit dem geöffneten OSM-Datensatz</param>
    ''' <returns>ID des hinzugefügten Datensatzes, -1 wenn kein Reader übergeben wurde.</returns>
    Public Function AddOSMDataSet(Reader As XmlTextReader,
                                   Optional BoundingBox As OSMBounds = Nothing,
                                   Optional SkipRelations As Boolean = False,
                                       Optional SkipObjectAdministrationAttributes As Boolean = False
                                       ) As Long
        ' Stays 0 when the parser returns Nothing, so 0 is returned both then and for the first
        ' registered dataset; -1 means Reader was Nothing.
        Dim _addeddatasetID As Long = 0

        If Reader IsNot Nothing Then
            Dim _addeddataset As OSMDataset = OSMTools.AddOSMDFiledataToMap(Me,
                                                                Reader,
                                                                BoundingBox,
                                                                SkipRelations, SkipObjectAdministrationAttributes
                                                                )

            If _addeddataset IsNot Nothing Then
                ' IDs follow load order (0, 1, 2, …) because the count before adding is used;
                ' OSMDataset.ID accepts only this first assignment, while it is still -1.
                _addeddatasetID = MapDatasets.Count
                _addeddataset.ID = _addeddatasetID
                MapDatasets.Add(_addeddatasetID,
                                 _addeddataset)
            ' Widens the map bounds to include the dataset's bounds; example: a map maxlat of 48.2
            ' and a dataset maxlat of 48.5 give 48.5, while a minlat of 47.9 against 48.1 keeps
            ' 47.9.
            With _MapBounds
                .maxlat = Math.Max(.maxlat,
                                   _addeddataset.Bounds.maxlat)
                .maxlon = Math.Max(.maxlon,
                                   _addeddataset.Bounds.maxlon)
                .minlat = Math.Min(.minlat,
                                   _addeddataset.Bounds.minlat)
                .minlon = Math.Min(.minlon,
                                   _addeddataset.Bounds.minlon)
            End With
            End If

            Return _addeddatasetID
        Else
            Return -1

        End If


    End Function


    ''' <summary>
    ''' The theme fields are assigned only in InitAnyMap and are exposed read-only.
    ''' </summary>
    Private _Forests As ForestTheme

    Public ReadOnly Property Forests() As ForestTheme
        Get
            Return _Forests
        End Get
    End Property


    Private _Lakes As LakeTheme

    Public ReadOnly Property Lakes() As LakeTheme
        Get
            Return _Lakes
        End Get
    End Property


    Private _Streams As StreamTheme

    Public ReadOnly Property Streams() As StreamTheme
        Get
            Return _Streams
        End Get
    End Property


    Private _Streets As StreetTheme

    Public ReadOnly Property Streets() As StreetTheme
        Get
            Return _Streets
        End Get
    End Property


    Private _ThroughRoads As ThroughRoadTheme

    Public ReadOnly Property ThroughRoads() As ThroughRoadTheme
        Get
            Return _ThroughRoads
        End Get
    End Property


    Private _ResidentialAreas As ResidentialAreaTheme

    Public ReadOnly Property ResidentialAreas() As ResidentialAreaTheme
        Get
            Return _ResidentialAreas
        End Get
    End Property


    Private _IndustrialAreas As IndustrialAreaTheme


    Public ReadOnly Property IndustrialAreas() As IndustrialAreaTheme
        Get
            Return _IndustrialAreas
        End Get
    End Property


    Private _CommercialAreas As CommercialAreaTheme

    Public ReadOnly Property CommercialAreas() As CommercialAreaTheme
        Get
            Return _CommercialAreas
        End Get
    End Property


    Private _MilitaryAreas As MilitaryAreaTheme

    Public ReadOnly Property MilitaryAreas() As MilitaryAreaTheme
        Get
            Return _MilitaryAreas
        End Get
    End Property


    Public ReadOnly Property MapHasData() As Boolean
        Get
            Return _HaveData
        End Get
    End Property

#Region "Karteninfo"

    ''' <summary>
    ''' Defaults to none; the setter stores any value unchanged.
    ''' </summary>
    Private _NorthArrow As NorthArrowPosition = NorthArrowPosition.none

    Public Property NorthArrow() As NorthArrowPosition
        Get
            Return _NorthArrow
        End Get
        Set(value As NorthArrowPosition)
            _NorthArrow = value
        End Set
    End Property
#End Region
End Class
