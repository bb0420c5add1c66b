' Holds what a map control shows: the map set with its folder, tile folder name, idle tile, colour
' flag and polygon layers, plus the current view as zoom, latitude and longitude. Each view setter
' writes the value to its backing field and also to the session settings object given to the
' constructor, so the settings keep up with every change of view. The constructor checks its
' inputs and then either restores the saved view from the settings or centres the view on the map
' set's bounding box.
Imports System.Drawing
Imports System.IO

Public Class MapControlContent
    Implements IMapControlContent

    Public ReadOnly Property IdleTile As Bitmap Implements IMapControlContent.IdleTile
    Public ReadOnly Property TileFolderName As String Implements IMapControlContent.TileFolderName
    Public ReadOnly Property MapSetFolderPath As String Implements IMapControlContent.MapSetFolderPath
    Public ReadOnly Property MapSet As MapSet Implements IMapControlContent.MapSet
    Public ReadOnly Property ColouredMap As Boolean Implements IMapControlContent.ColouredMap
    Public Property PolygonsLayers As List(Of IPolygonLayer) Implements IMapControlContent.PolygonsLayers

    ''' <summary>
    ''' Setting MapZoom, MapLat or MapLng also writes to _settings, so none of these setters may run
    ''' before _settings has been assigned.
    ''' </summary>
    Public Property MapZoom As Double Implements IMapControlContent.MapZoom
        Get
            Return _MapZoom
        End Get
        Set(value As Double)
            _MapZoom = value
            _settings.MapZoom = value
        End Set
    End Property
    Private _MapZoom As Double

    Public Property MapLat As Double Implements IMapControlContent.MapLat
        Get
            Return _MapLat
        End Get
        Set(value As Double)
            _MapLat = value
            _settings.MapLat = value
        End Set
    End Property
    Private _MapLat As Double


    Public Property MapLng As Double Implements IMapControlContent.MapLng
        Get
            Return _MapLng
        End Get
        Set(value As Double)
            _MapLng = value
            _settings.MapLng = value
        End Set
    End Property
    Private _MapLng As Double

    Private _settings As SessionSettings.IMapContentSettings

    Protected Friend Sub New(ByRef settings As SessionSettings.IMapContentSettings, msFP As String, cTFN As String, idleT As Bitmap, mS As MapSet, isColouredMap As Boolean)

        ' All checks must pass. The folder must exist on disk after being expanded to a full path,
        ' and otherwise an ArgumentException without a message is thrown.
        If settings IsNot Nothing AndAlso Not String.IsNullOrEmpty(msFP) AndAlso Directory.Exists(Path.GetFullPath(msFP)) And
            Not String.IsNullOrEmpty(cTFN) And
            idleT IsNot Nothing And
            mS IsNot Nothing Then
            ' _settings is assigned first because the MapZoom, MapLat and MapLng setters called
            ' below write through it.
            _settings = settings
            _MapSetFolderPath = msFP
            _TileFolderName = cTFN
            _IdleTile = idleT
            _MapSet = mS
            _ColouredMap = isColouredMap
            PolygonsLayers = New List(Of IPolygonLayer)
            ' A saved zoom that is Nothing or -1 counts as no saved view. In that case the view
            ' falls back to the centre of the map set.
            If settings.MapZoom IsNot Nothing AndAlso settings.MapZoom <> -1 Then
                MapZoom = CDbl(settings.MapZoom)
                MapLat = CDbl(settings.MapLat)
                MapLng = CDbl(settings.MapLng)
            Else
                ' The midpoint northing and easting of the map set's box. Northings 5,300,000
                ' and 5,400,000 give 5,350,000.
                Dim ctrNorthing As Double = (MapSet.BoundingBox.UpperRight.UTMNorthing +
                           MapSet.BoundingBox.LowerLeft.UTMNorthing) / 2
                Dim ctrEasting As Double = (MapSet.BoundingBox.UpperRight.UTMEasting +
                           MapSet.BoundingBox.LowerLeft.UTMEasting) / 2
                ' CByte throws OverflowException for a zone outside 0 to 255, before the
                ' projection is reached.
                Dim zone As Byte = CByte(MapSet.Zone)
                Dim longitude As Double
                Dim latitude As Double
                ' Converts the centre from the map set's UTM zone to WGS84 geographic
                ' coordinates.
                CoordinateTransformation.CoordinateSystems.ProjectUTM2SPH(ctrEasting, ctrNorthing, CShort(zone), longitude, latitude, CoordinateTransformation.GeoDatum.wgs84)

                MapLat = latitude
                MapLng = longitude
                ' The fallback view starts at the map set's lowest zoom level. The assignment goes
                ' through the setter, so this value is stored in the settings as well.
                MapZoom = MapSet.LowestZoomLevel
            End If
        Else
            Throw New ArgumentException()
        End If
    End Sub

End Class
