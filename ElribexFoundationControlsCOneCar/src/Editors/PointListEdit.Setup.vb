' Sets up an editor form for lists of calculation points, shown either as a top-level window or
' embedded as a control. Each constructor copies the data it receives into private fields. It then
' sets TopLevel from the AsControl flag and calls InitializeControl, which docks and sizes the
' panels, fills ribbon combo boxes from enums, registers group names, probes the OSM folder for a
' loadable map and tags the nine tooltip-offset buttons. SetNewNamedPointList swaps the data of an
' existing instance and then refreshes the measure, the markers and the tile map in that order.
' Read properties expose the list, name and comment. OSMBounds and OSMFolder fall back to
' application settings when they are unset.
Option Strict Off
Option Explicit On

Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Cartographics.OSM.OSMTools
Imports Elribex.Foundation.Cartographics.Web
Imports Elribex.Foundation.Commons
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Supplies
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Controls

Imports System.ComponentModel
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Elribex.Foundation.Cartographics.GeoOSMMapping
Imports System.IO
Imports Elribex.Foundation.Controls.COne.Cartographics.ccGMAP

Namespace Editors
    Partial Public Class PointListEdit
        Inherits ccBaseRibbonForm

        ''' <summary>
        ''' Holds the named list handed to the second constructor or to SetNewNamedPointList; the
        ''' NamedPointlist property does not return this field but builds a new object.
        ''' </summary>
        Private NamedPointListe As New NamedCalculationPointList
        ''' <summary>
        ''' Maps each group name to a Boolean; RegisterGroupNames sets every entry to True and
        ''' always includes the empty name.
        ''' </summary>
        Private GroupNames As New Dictionary(Of String, Boolean)
        Private _PointList As New List(Of CalculationPoint)
        ''' <summary>
        ''' The default name is twelve digits of the creation time in yyMMddHHmmss form; the second
        ''' constructor replaces it with the list's name, or with an empty string when no list is
        ''' given.
        ''' </summary>
        Private _ListName As String = Format(Now(), "yyMMddHHmmss")
        Private _ListComment As String = ""
        Private noRibbon As Boolean = False
        Private AutoScaleGraph As Boolean = True
        Private JoinPoints As Boolean = False
        Private GeoreferencedGraph As Boolean = False
        Private SelectedView As View = View.xy_Ebene
        Private IsDialog As Boolean = False
        Private IsReadOnly As Boolean = False
        Private CanHaveMap As Boolean = False
        Private GeoReference As New GeoReferencePoint
        Private _OSMFolder As String = ""
        Private _GeoreferenceReadOnly As Boolean = False
        ''' <summary>
        ''' Stays 0 unless a constructor receives HandleOnlyFiletypeIndicator; it is exposed
        ''' read-only through RestrictedFiltypeIndicator.
        ''' </summary>
        Private _RestrictedToFileTypeIndicator As Integer = 0
        Private TableVisible As Boolean = False
        Private GraphVisible As Boolean = True
        Private MapVisible As Boolean = False
        Private InputVisible As Boolean = True
        Private GMapVisible As Boolean = True
        Private BrowserMapDirty As Boolean = False
        Private Scaling As New PlotAreaRegion(0.0, 0.0, 0.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        Private UseNewMapper As Boolean = True
        Private CanLoadMap As Boolean = False
        Private TipTextLeftJustified As Boolean = False
        Private FractionalScalingOfMap As Boolean = False
        Private ShowScale As Boolean = False
        Private ShowUTMGrid As Boolean = False
        Private ShowRuler As Boolean = False
        Private OSMTileMapGrayScaleMode As Boolean = False
        ''' <summary>
        ''' The default provider is one member of MapProvider, the same enum that InitializeControl
        ''' loads into ribcmbSelectMapProvider.
        ''' </summary>
        Private GMapProvider As MapProvider = MapProvider.BingMap


        Private MarkerVisible As Boolean = True
        ''' <summary>
        ''' Markers, polygons, lines, georeference, hitter, legend, title, pictures and shading each
        ''' get their own named overlay, so each layer can be filled or cleared on its own.
        ''' </summary>
        Private MarkerOverlay As New GMapOverlay("Markers")

        Private MarkerTagsVisible As Boolean = False

        Private MarkerGroupLine As Boolean = False

        Private MarkerGroupnameVisible As Boolean = False


        Private MarkerOfGeoReferenceVisible As Boolean = True

        Private MarkerFontfamilyName As String = "Arial"

        Private MarkerFont As New Font("Arial", 10)

        Private MarkerFontSize As Single = 10

        Private MarkerTooltipShape As BoxShape = BoxShape.text_only

        Private CurrentGeoFromTileMap As PointLatLng = New PointLatLng

        Private PolyOverlay As New GMapOverlay("Polies")

        Private Polygons As Boolean = True

        Private LineOverlay As New GMapOverlay("Lines")

        Private Lines As Boolean = True
        Private ReferenceOverLay As New GMapOverlay("GeoReference")

        Private HitterOverLay As New GMapOverlay("Hitter")
        Private HitterPoint As PointLatLng = New PointLatLng

        Private ElribexWatermark As Boolean = True

        Private UTMLayer As Boolean = True

        Private Legend As Boolean = True

        Private LegendOverLay As New GMapOverlay("Legend")

        Private MapTitle As Boolean = True

        Private MapTitleToSouth As Boolean = False

        Private TitleOverLay As New GMapOverlay("Title")
        Private MapTitleShiftVertical As Integer = 0
        Private MapTitleShiftHorizontal As Integer = 0

        Private ApplyPictures As Boolean = True
        Private PictureOverLay As New GMapOverlay("Picture")
        Private PictureList As New Dictionary(Of String, GMAPOverLayPicture)

        Private ApplyShader As Boolean = False
        Private ShaderOverLay As New GMapOverlay("Shader")
        Private ShadeA As Integer = 127

        ''' <summary>
        ''' Links each calculation point to the map marker drawn for it; the point object itself is
        ''' the key.
        ''' </summary>
        Private PointListMarker As New Dictionary(Of CalculationPoint, GMarkerGoogle)
        ''' <summary>
        ''' InitializeControl fills this with the nine offset buttons in row order, from upper left
        ''' through lower right.
        ''' </summary>
        Private MarkerToolTipToMarkerPositionControl As New List(Of C1.Win.Ribbon.RibbonButton)

        Private MeasureVisible As Boolean = False

        Private UseMapLabels As Boolean = False

        ''' <summary>
        ''' Starts as True; the SuspendDrawing property reads and writes it without triggering any
        ''' redraw.
        ''' </summary>
        Protected _SuspendDrawing As Boolean = True

        Private WithEvents txtListName As New C1.Win.C1InputPanel.InputTextBox
        Private WithEvents txtRemark As New C1.Win.C1InputPanel.InputTextBox

        Public Property UTMGridVisible As Boolean

        '   ViewOnly relates to the data; any change affects other depending object
        '   Readonly revers all changes; used for showing informations only

        Public Sub New(ByVal PointList As IList(Of CalculationPoint),
                       Optional AsControl As Boolean = False,
                       Optional ViewdOnly As Boolean = False,
                       Optional HandleOnlyFiletypeIndicator As Integer = 0,
                       Optional UserLogo As Bitmap = Nothing)

            InternalCall = True
            InitializeComponent()
            _RestrictedToFileTypeIndicator = HandleOnlyFiletypeIndicator
            ' A Nothing argument yields an empty list. Otherwise ToList builds a new List, so
            ' adding or removing points later does not change the caller's collection.
            If PointList IsNot Nothing Then
                _PointList = PointList.ToList
            Else
                _PointList = New List(Of CalculationPoint)
            End If
            Me.UserLogo = UserLogo
            ' The georeference is reset to a location built from zeros with GEO projection on
            ' WGS84; the second constructor uses UTM on ETRS89 for its empty case.
            GeoReference.GeoReferenceGEOWGS84 = New Location(0, 0, 0, 32, CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)
            ' Embedded use needs a non-top-level form, because WinForms refuses to add a top-level
            ' form to another control's Controls collection.
            Me.TopLevel = Not AsControl
            IsReadOnly = ViewdOnly
            ' Must come after _PointList is assigned, because InitializeControl calls
            ' RegisterGroupNames, which walks that list.
            InitializeControl()
        End Sub

        Public Sub New(ByVal NamedPointList As NamedCalculationPointList,
                       Optional AsControl As Boolean = False,
                       Optional ViewdOnly As Boolean = False,
                       Optional HandleOnlyFiletypeIndicator As Integer = 0)

            InternalCall = True
            InitializeComponent()
            _RestrictedToFileTypeIndicator = HandleOnlyFiletypeIndicator
            ' With no named list, the name is cleared instead of keeping the timestamp default,
            ' and a fresh georeference replaces the field initializer's instance.
            If NamedPointList Is Nothing Then
                _PointList = New List(Of CalculationPoint)
                _ListName = ""
                GeoReference = New GeoReferencePoint

                GeoReference.GeoReferenceGEOWGS84 = New Location(0.0, 0.0, 0.0, 32, CoordinateTransformation.GeoProjection.UTM, CoordinateTransformation.GeoDatum.ETRS89)
            Else
                NamedPointListe = NamedPointList
                _PointList = NamedPointList.PointList
                _ListName = NamedPointList.Name
                _ListComment = NamedPointList.Comment
                GeoReference = NamedPointList.GeoReferenceOf000WGS84
                ' Unlike the first constructor there is no logo parameter, so the logo comes from
                ' the named list's watermark.
                UserLogo = NamedPointList.WatermarkLogo
            End If
            Me.TopLevel = Not AsControl
            IsReadOnly = ViewdOnly
            InitializeControl()
        End Sub

        Public Sub SetNewNamedPointList(ByVal NamedPointList As NamedCalculationPointList)

            ' The current map marker is cleared before the data is swapped, so no marker of the
            ' old list stays selected.
            CurrentGmapMarker = Nothing
            NamedPointListe = NamedPointList
            ' NamedPointList must not be Nothing, because its members are read immediately.
            UserLogo = NamedPointList.WatermarkLogo
            _PointList = NamedPointList.PointList
            _ListName = NamedPointList.Name
            _ListComment = NamedPointList.Comment
            GeoReference = NamedPointList.GeoReferenceOf000WGS84
            ' The grid and ruler flags are written both to the form's fields and to
            ' gmapOSMTileMap, so the two agree.
            ShowUTMGrid = NamedPointList.UTMGridVisible
            ShowRuler = NamedPointList.RulerVisible
            gmapOSMTileMap.WatermarkLogo = NamedPointList.WatermarkLogo
            gmapOSMTileMap.UTMGridVisisble = NamedPointList.UTMGridVisible
            gmapOSMTileMap.RulerVisible = NamedPointList.RulerVisible
            gmapOSMTileMap.WatermarkVSNFD = NamedPointList.WatermarkVSNFD
            ' Refreshing happens only after every field and map property has been set, so each
            ' refresh sees the new list and georeference.
            RefreshMeasure()
            RefreshPointListMarker()
            RefreshOSMTileMap()
        End Sub

        Public ReadOnly Property RestrictedFiltypeIndicator As Integer
            Get
                Return _RestrictedToFileTypeIndicator
            End Get
        End Property

        Private Sub InitializeControl()
            ' Call base const.
            MyBase.InitializeControl()

            chtLocation.Dock = DockStyle.Fill
            inppanPointList.Dock = DockStyle.Fill
            grdPoints.Dock = DockStyle.Fill
            webbrwOSMLive.Dock = DockStyle.Fill


            ' A 5 ms interval lets the chart redraw quickly while the map tile is being resized.
            timRefeshChart.Interval = 5 ' Enables fast resizing on map tile

            grdPoints.Visible = True ' This is true only for initial state ...
            chtLocation.Visible = True ' ... and this for final state after initial setting of dimensions abd width

            ' Caches the data of chart group 0; later plotting works through Chartdata instead of
            ' going through chtLocation each time.
            Chartdata = chtLocation.ChartGroups.Group0.ChartData

            With conMain
                .Dock = System.Windows.Forms.DockStyle.Fill
            End With


            ' The input panel is held at a fixed 600 pixels, while the graphics, table, browser
            ' and OSM panels can be resized by the user.
            With panInput
                .Resizable = False
                .SizeRatio = 1
                .KeepRelativeSize = False
                .MinWidth = 600
                .Width = 600

            End With

            With panGraphics
                .KeepRelativeSize = False
                .Resizable = True
                .SizeRatio = 1
                .MinWidth = 100
                .Width = 500
            End With

            With panTable
                .KeepRelativeSize = False
                .Resizable = True
                .SizeRatio = 1
                .MinWidth = 0
                .Width = 200
            End With

            With panBrowser
                .KeepRelativeSize = False
                .Resizable = True
                .SizeRatio = 1
                .MinWidth = 0
                .Width = 200
            End With

            With panOSMMap
                .KeepRelativeSize = False
                .Resizable = True
                .SizeRatio = 99
                .MinWidth = 0
                .Width = 200
            End With

            Me.Text = "Liste von Immissionsorten"

            ' Fill selection-box for enumeration 
            ' View-direction is renamed to 'View' to use it in the cervustools
            RibbonTools.FillComboBoxWithEnum(ribcmbView, GetType(View), True, False, False, Nothing, Nothing)


            ' The tooltip shape and map provider combo boxes are filled from their enums with the
            ' same flags as the view box.
            RibbonTools.FillComboBoxWithEnum(ribcmbTooltipForm, GetType(BoxShape), True, False, False, Nothing, Nothing)
            RibbonTools.FillComboBoxWithEnum(ribcmbSelectMapProvider, GetType(MapProvider), True, False, False, Nothing, Nothing)

            ' Group names are collected here from the list that the constructor has already set.
            RegisterGroupNames()
            '########################
            ' Little bit dirty:
            ' Try to find any osm-file on the default folder and test loadability 
            ' This is to test whether the OSM-Map is detected after construction of the form

            '**************************************************************************
            ' Find any OSM-Map for testing
            Dim foundfiles() As String = Nothing
            Dim foundfile As String = ""
            ' OSMFolder may name a single file or a directory. A file is tested directly. In a
            ' directory, the first file matching OSMExtension is tested, and only when there is
            ' none the first zip file is tried. CanLoadMap becomes True only if ReadMapInfo
            ' returns something. When the path does not exist, or a directory holds neither kind
            ' of file, CanLoadMap stays False. For example, a directory with no OSM file but two
            ' zips tests only the first zip in GetFiles order.
            If IO.File.Exists(OSMFolder) Then
                CanLoadMap = Not ReadMapInfo(OSMFolder, False, Nothing, Nothing) Is Nothing
            Else
                If IO.Directory.Exists(OSMFolder) Then
                    foundfiles = IO.Directory.GetFiles(OSMFolder, OSMExtension)
                    If foundfiles.Count > 0 Then
                        foundfile = foundfiles.First
                        CanLoadMap = Not ReadMapInfo(foundfile, False, Nothing, Nothing) Is Nothing
                    Else
                        '*** 2020-10-25 ***
                        ' For Zip-Copies of Osm-files ...
                        ' Find any OSM-Map for testing and read the map info
                        '*************************************************************************
                        foundfiles = IO.Directory.GetFiles(OSMFolder, "*.zip")
                        If foundfiles.Count > 0 Then
                            foundfile = foundfiles.First
                            CanLoadMap = Not ReadMapInfo(foundfile, False, Nothing, Nothing) Is Nothing
                        End If
                    End If
                End If
            End If

            '########################

            With ribbutCurrentPointOffsetUL : .Tag = Compass.UpperLeft : End With
            With ribbutCurrentPointOffsetUC : .Tag = Compass.UpperCenter : End With
            With ribbutCurrentPointOffsetUR : .Tag = Compass.UpperRight : End With

            With ribbutCurrentPointOffsetCL : .Tag = Compass.CenterLeft : End With
            With ribbutCurrentPointOffsetCC : .Tag = Compass.Center : End With
            With ribbutCurrentPointOffsetCR : .Tag = Compass.CenterRight : End With

            With ribbutCurrentPointOffsetLL : .Tag = Compass.BottomLeft : End With
            With ribbutCurrentPointOffsetLC : .Tag = Compass.BottomCenter : End With
            With ribbutCurrentPointOffsetLR : .Tag = Compass.BottomRight : End With

            ' The nine offset buttons are tagged above with Compass values; collecting them here
            ' lets all of them be handled as one group.
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetUL)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetUC)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetUR)

            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetCL)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetCC)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetCR)

            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetLL)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetLC)
            MarkerToolTipToMarkerPositionControl.Add(ribbutCurrentPointOffsetLR)

            ' Both marker selectors are filled from enums: one lists built-in marker types and the
            ' other lists bitmap markers.
            RibbonTools.FillComboBoxWithEnum(ribcmbCurrentPointMarkerFromEnum, GetType(MarkerGoogleType), True, False, False, Nothing, Nothing)
            RibbonTools.FillComboBoxWithEnum(ribcmbCurrentPointMarkerFromImage, GetType(MarkerBMP), True, False, False, Nothing, Nothing)

            SetTooltips()

            ' The context menu is attached only after every control exists, and ReBuildControls
            ' runs last, once the data and settings are in place.
            MyBase.AddContextMenuToControl(Me.Controls)
            ReBuildControls()
        End Sub

        ''' <summary>Registers the groups of the list, each one collapsed.</summary>
        Private Sub RegisterGroupNames()
            ' Clearing first lets the method run again without Dictionary.Add failing on keys
            ' already present.
            GroupNames.Clear()
            ' The empty name is always registered, even for an empty list.
            GroupNames.Add("", True)
            For Each cp As CalculationPoint In _PointList
                ' Dictionary.Add throws on a duplicate key, so repeated names are skipped. For
                ' points in groups "A", "A" and "B", the keys become "", "A" and "B".
                If Not GroupNames.ContainsKey(cp.Groupname) Then
                    GroupNames.Add(cp.Groupname, True)
                End If
            Next
        End Sub

        Public Property Watermark As Boolean
            Get
                Return ElribexWatermark
            End Get
            Set(value As Boolean)
                ' Setting the flag redraws at once through RefreshControls.
                ElribexWatermark = value
                RefreshControls()
            End Set
        End Property

        Public ReadOnly Property NamedPointlist As NamedCalculationPointList
            Get
                ' Assigning to the property's own name sets its return value. Each read therefore
                ' creates a new object that carries only the list, name, comment and georeference,
                ' not the watermark, grid or ruler settings.
                NamedPointList = New NamedCalculationPointList
                NamedPointList.PointList = _PointList
                NamedPointList.Name = _ListName
                NamedPointList.Comment = _ListComment
                NamedPointList.GeoReferenceOf000WGS84 = GeoReference
                Return NamedPointList
            End Get
        End Property

        Public Property SuspendDrawing As Boolean
            Get
                Return _SuspendDrawing
            End Get
            Set(value As Boolean)
                _SuspendDrawing = value
            End Set
        End Property

        Public ReadOnly Property PointList() As IList(Of CalculationPoint)
            Get
                ' Returns the editor's own list, so changes made by a caller act directly on the
                ' edited data.
                Return _PointList
            End Get
        End Property

        Public ReadOnly Property ListName() As String
            Get
                Return _ListName
            End Get
        End Property

        Public ReadOnly Property ListComment() As String
            Get
                Return _ListComment
            End Get
        End Property

        Public ReadOnly Property OSMMap() As OSMMap
            Get
                Return _OSMMap
            End Get
        End Property
        Public Property OSMBounds() As OSMBounds
            Get
                ' Built on first read from the lower-left and upper-right corners in the settings.
                ' Setting the bounds to Nothing makes the next read rebuild them from the
                ' settings.
                If _OSMBounds Is Nothing Then
                    _OSMBounds = New OSMBounds
                    _OSMBounds.minlat = My.Settings.OSMMapLatitudeLL
                    _OSMBounds.minlon = My.Settings.OSMMapLongitudeLL
                    _OSMBounds.maxlat = My.Settings.OSMMapLatitudeUR
                    _OSMBounds.maxlon = My.Settings.OSMMapLongitudeUR
                End If
                Return _OSMBounds
            End Get


            Set(ByVal value As OSMBounds)
                _OSMBounds = value
            End Set
        End Property


        Public Property OSMFolder As String
            Get
                ' An empty value falls back to the OSMMapSource setting on read, so assigning ""
                ' later restores the default.
                If _OSMFolder = "" Then _OSMFolder = My.Settings.OSMMapSource
                Return _OSMFolder
            End Get
            Set(ByVal value As String)
                _OSMFolder = value
            End Set
        End Property


    End Class
End Namespace
