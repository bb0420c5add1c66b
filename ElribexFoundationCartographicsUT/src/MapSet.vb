Imports Polenter.Serialization

''' <summary>
''' Defines some reference-points and vectors on earth and for a map-area on our case it is rectangular shaped
''' </summary>
Public Class MapSet
    Implements IMapSetForProduction

    ''' <summary>
    ''' The name of a certain map set
    ''' </summary>
    Public Property Name As String Implements IMapSetForProduction.Name

    ''' <summary>
    ''' Each map set can have a description
    ''' </summary>
    Public Property Description As String Implements IMapSetForProduction.Description

    ''' <summary>
    ''' The ID of the map set in form of a GUID. It must be identical with the name of the folder and the ZIP filename.
    ''' </summary>
    Public Property ID As Guid Implements IMapSetForProduction.ID

    ''' <summary>
    ''' Each UTM projected map set has its own UTM zone.
    ''' </summary>
    Public Property Zone As Short Implements IMapSetForProduction.Zone

    ''' <summary>
    ''' Takes the Peano coordinates of the low left corner of the highest precision level of the peano maps
    ''' </summary>
    Public Property PeanoBoundingBox As BoundingBox(Of SimplePoint) Implements IMapSetForProduction.PeanoBoundingBox

    ''' <summary>
    ''' Takes the geodetic and UTM coordinates of the low left corner of the highest precision level of the peano maps
    ''' </summary>
    Public Property BoundingBox As BoundingBox(Of VectorLayerPoint) Implements IMapSetForProduction.BoundingBox

    ''' <summary>
    ''' The lowest zoomlevel has a single map which contains all of the areas
    ''' </summary>
    Public Property LowestZoomLevel As Integer Implements IMapSetForProduction.LowestZoomLevel

    ''' <summary>
    ''' Defines the number of pixes of the highest pixel resolution
    ''' </summary>
    Public Property PixelsPerTileDimension As Integer Implements IMapSetForProduction.PixelsPerTileDimension

    ''' <summary>
    ''' The parameters based on how much a certain scale is reduced on a pyramid.
    ''' </summary>
    Public Property CL As IEnumerable(Of Double) Implements IMapSetForProduction.CL

    ''' <summary>
    ''' The parameters based on how much a certain scale is reduced on a pyramid.
    ''' </summary>
    Public Property RP As IEnumerable(Of Double) Implements IMapSetForProduction.RP

    ''' <summary>
    ''' The parameters based on how much a certain scale is reduced on a pyramid.
    ''' </summary>
    Public Property LC As IEnumerable(Of Double) Implements IMapSetForProduction.LC

    ''' <summary>
    ''' The parameters based on how much a certain scale is reduced on a pyramid.
    ''' </summary>
    Public Property PR As IEnumerable(Of Double) Implements IMapSetForProduction.PR

    ''' <summary>
    ''' The date when the map was produced
    ''' </summary>
    Public Property ProductionDate As Date? Implements IMapSet.ProductionDate


    ''' <summary>
    ''' This property is used only to find the size of the highest zoom level map if its designated width and height should be given at the production stage.
    ''' </summary>
    Public ReadOnly Property PixelsPerDimensionOnHighestZoomLevel As Double Implements IMapSetForProduction.PixelsPerDimensionOnHighestZoomLevel
        Get
            ' Enumerable.Max throws when Maps is Nothing or empty, as it is after the
            ' parameterless constructor or when no maps were passed.
            Dim highestZoomLevel =
                Maps.Max(Function(map)
                             Return map.ZoomLevel
                         End Function)
            ' Each zoom level doubles the edge. For example, at zoom level 3 with 256-pixel
            ' tiles this gives 256 * 2^3 = 2048 pixels.
            Dim bitmapSizeMultiplier = 2 ^ (highestZoomLevel)
            ' Floor only changes the result for negative zoom levels, where the multiplier is
            ' fractional: 256 * 2^-1 = 128.
            Return Math.Floor(PixelsPerTileDimension * bitmapSizeMultiplier)
        End Get
    End Property

    Public Property Maps As IEnumerable(Of IMap) Implements IMapSet.Maps

    ''' <summary>
    ''' This is the same list instance as Maps, set only by the full constructor. It is excluded
    ''' from serialization so the list is not written twice, which means it stays Nothing after
    ''' loading.
    ''' </summary>
    <ExcludeFromSerialization>
    Public ReadOnly Property MapsForProduction As IEnumerable(Of IMapForProduction) Implements IMapSetForProduction.MapsForProduction


    ''' <summary>
    ''' The folder where the maps are stored
    ''' </summary>
    <ExcludeFromSerialization>
    Public Property Directory As String Implements IMapSetForProduction.Directory

    Public Property LowestPeanoPrecision As Peano.PrecisionOfPeano Implements IMapSetForProduction.LowestPeanoPrecision

    Public Property Tags As List(Of String) Implements IMapSetForProduction.Tags

    ''' <summary>
    ''' If both bounding boxes are given, the UTM one is applied last and replaces the geodetic
    ''' one.
    ''' </summary>
    Friend Sub New(Optional peanoMapSetName As String = Nothing,
                   Optional description As String = Nothing,
                   Optional utmZone As Short = 32,
                   Optional geodeticMapSetBB As BoundingBox(Of CoordinateTransformation.GeodeticPoint) = Nothing,
                   Optional utmMapSetBB As BoundingBox(Of CoordinateTransformation.PlanePoint) = Nothing,
                   Optional lpp As Peano.PrecisionOfPeano = Peano.PrecisionOfPeano.P3_90625m,
                   Optional lzl As Integer = 0,
                   Optional peanoMaps As List(Of Map) = Nothing,
                   Optional tilePixels As Integer = 256,
                   Optional clParams As List(Of Double) = Nothing,
                   Optional rpParams As List(Of Double) = Nothing,
                   Optional lcParams As List(Of Double) = Nothing,
                   Optional prParams As List(Of Double) = Nothing,
                   Optional mapSetFolder As String = Nothing,
                   Optional tags As List(Of String) = Nothing)
        Name = peanoMapSetName
        Me.Description = description
        ' A missing tag list becomes an empty list. A passed list is stored as is, so the
        ' caller and this map set share it.
        If tags Is Nothing Then
            Me.Tags = New List(Of String)
        Else
            Me.Tags = tags
        End If

        ' Every call creates a new ID, so the folder and ZIP file must be named after it, not
        ' the other way round.
        ID = Guid.NewGuid()
        Zone = utmZone
        ' The Peano box is the unit square with Y growing downwards: the upper edge is at Y =
        ' 0 and the lower edge at Y = 1.
        PeanoBoundingBox = New BoundingBox(Of SimplePoint)()
        PeanoBoundingBox.LowerLeft.X = 0
        PeanoBoundingBox.LowerLeft.Y = 1
        PeanoBoundingBox.LowerRight.X = 1
        PeanoBoundingBox.LowerRight.Y = 1
        PeanoBoundingBox.UpperRight.X = 1
        PeanoBoundingBox.UpperRight.Y = 0
        PeanoBoundingBox.UpperLeft.X = 0
        PeanoBoundingBox.UpperLeft.Y = 0
        If geodeticMapSetBB IsNot Nothing Then
            ' Only latitude and longitude are given; the plane coordinates are left Nothing
            ' for the point to fill or leave empty.
            Dim bbLL = New VectorLayerPoint(
                     utmZone, geodeticMapSetBB.LowerLeft.Lat, geodeticMapSetBB.LowerLeft.Lon, Nothing, Nothing, Nothing, Nothing)
            Dim bbLR = New VectorLayerPoint(
                     utmZone, geodeticMapSetBB.LowerRight.Lat, geodeticMapSetBB.LowerRight.Lon, Nothing, Nothing, Nothing, Nothing)
            Dim bbUR = New VectorLayerPoint(
                     utmZone, geodeticMapSetBB.UpperRight.Lat, geodeticMapSetBB.UpperRight.Lon, Nothing, Nothing, Nothing, Nothing)
            Dim bbUL = New VectorLayerPoint(
                     utmZone, geodeticMapSetBB.UpperLeft.Lat, geodeticMapSetBB.UpperLeft.Lon, Nothing, Nothing, Nothing, Nothing)
            Me.BoundingBox = New BoundingBox(Of VectorLayerPoint)(bbLL, bbLR, bbUR, bbUL)
        End If

        If utmMapSetBB IsNot Nothing Then
            ' Only easting and northing are given; latitude and longitude are left Nothing.
            Dim bbLL = New VectorLayerPoint(
                     utmZone, Nothing, Nothing, utmMapSetBB.LowerLeft.Easting, utmMapSetBB.LowerLeft.Northing, Nothing, Nothing)
            Dim bbLR = New VectorLayerPoint(
                     utmZone, Nothing, Nothing, utmMapSetBB.LowerRight.Easting, utmMapSetBB.LowerRight.Northing, Nothing, Nothing)
            Dim bbUR = New VectorLayerPoint(
                     utmZone, Nothing, Nothing, utmMapSetBB.UpperRight.Easting, utmMapSetBB.UpperRight.Northing, Nothing, Nothing)
            Dim bbUL = New VectorLayerPoint(
                     utmZone, Nothing, Nothing, utmMapSetBB.UpperLeft.Easting, utmMapSetBB.UpperLeft.Northing, Nothing, Nothing)
            Me.BoundingBox = New BoundingBox(Of VectorLayerPoint)(bbLL, bbLR, bbUR, bbUL)
        End If

        Me.LowestPeanoPrecision = lpp
        Me.LowestZoomLevel = lzl
        ' Without maps, both Maps and MapsForProduction stay Nothing and
        ' PixelsPerDimensionOnHighestZoomLevel throws.
        If peanoMaps IsNot Nothing Then
            Me.Maps = peanoMaps
            Me._MapsForProduction = peanoMaps
        End If

        Me.PixelsPerTileDimension = tilePixels
        ' Missing scale parameter lists leave the property Nothing, not empty.
        If clParams IsNot Nothing Then Me.CL = clParams
        If rpParams IsNot Nothing Then Me.RP = rpParams
        If lcParams IsNot Nothing Then Me.LC = lcParams
        If prParams IsNot Nothing Then Me.PR = prParams
        _Directory = mapSetFolder
    End Sub

    ''' <summary>
    ''' The parameterless constructor is required by SharpSerializer. It leaves every property
    ''' at its default: the ID is not generated and Tags and Maps are Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
