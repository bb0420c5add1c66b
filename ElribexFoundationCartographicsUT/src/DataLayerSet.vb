' Holds the description of one layer set: a name, UTM zone, map and Peano bounding boxes, the
' layers with their zoom levels and Peano precisions, tile size, four lists of numeric parameters,
' a colour flag and an output directory. The internal constructor fills these from optional
' arguments, creates a fresh ID and timestamp, and fixes the Peano box to the unit square. The
' public parameterless constructor leaves everything unset. PixelsPerDimensionOnHighestZoomLevel
' is not stored; it is computed on each read from the tile size and the deepest layer.
Imports Elribex.Foundation.Cartographics.Peano

''' <summary>
''' Contains informations and products regarding a set of maps where every base map has a corresponding elevation map
''' </summary>
Public Class DataLayerSet
    Implements IDataLayerSetForProduction

    Public Property Name As String Implements IDataLayerSet.Name
    Public Property ID As Guid Implements IDataLayerSet.ID
    Public Property Zone As Integer Implements IDataLayerSet.Zone
    Public Property PeanoBoundingBox As BoundingBox(Of SimplePoint) Implements IDataLayerSet.PeanoBoundingBox
    Public Property BoundingBox As BoundingBox(Of VectorLayerPoint) Implements IDataLayerSet.BoundingBox
    Public Property LowestZoomLevel As Integer Implements IDataLayerSet.LowestZoomLevel
    Public Property LowestPeanoPrecision As PrecisionOfPeano Implements IDataLayerSet.LowestPeanoPrecision
    Public Property Layers As IEnumerable(Of IDataLayer) Implements IDataLayerSet.Layers
    Public Property PixelsPerTileDimension As Integer Implements IDataLayerSet.PixelsPerTileDimension
    Public Property CL As IEnumerable(Of Double) Implements IDataLayerSet.CL
    Public Property RP As IEnumerable(Of Double) Implements IDataLayerSet.RP
    Public Property LC As IEnumerable(Of Double) Implements IDataLayerSet.LC
    Public Property PR As IEnumerable(Of Double) Implements IDataLayerSet.PR
    Public Property UseOriginalColor As Boolean Implements IDataLayerSet.UseOriginalColor
    ''' <summary>
    ''' Not part of IDataLayerSet; only the full constructor sets it, to the local current time.
    ''' </summary>
    Public Property ProductionDate As Date?
    ReadOnly Property PixelsPerDimensionOnHighestZoomLevel As Double Implements IDataLayerSet.PixelsPerDimensionOnHighestZoomLevel
        Get
            ' The tile edge length is doubled once per zoom level of the deepest layer, e.g. 256
            ' pixels with a highest ZoomLevel of 3 gives 256 * 2^3 = 2048. Layers must be set and
            ' non-empty, since Enumerable.Max throws on a null or empty sequence.
            Return Math.Floor(Me.PixelsPerTileDimension * 2 ^ Me.Layers.Max(Function(map As IDataLayer) map.ZoomLevel))
        End Get
    End Property
    Public Property Directory As String Implements IDataLayerSetForProduction.Directory

    ''' <summary>
    ''' Arguments left as Nothing leave BoundingBox, Layers, CL, RP, LC and PR unset. The other
    ''' defaults are zone 32, 256-pixel tiles, lowest zoom level 0 and P0_9765625m precision.
    ''' </summary>
    Protected Friend Sub New(Optional layerSetName As String = Nothing,
                   Optional utmZone As Integer = 32,
                   Optional mapSetBb As BoundingBox(Of VectorLayerPoint) = Nothing,
                   Optional lpp As PrecisionOfPeano = PrecisionOfPeano.P0_9765625m,
                   Optional lzl As Integer = 0,
                   Optional dataLayers As List(Of DataLayer) = Nothing,
                   Optional tilePixels As Integer = 256,
                   Optional clParams As List(Of Double) = Nothing,
                   Optional rpParams As List(Of Double) = Nothing,
                   Optional lcParams As List(Of Double) = Nothing,
                   Optional prParams As List(Of Double) = Nothing,
                   Optional layerSetFolder As String = Nothing,
                   Optional useOriginalColor As Boolean = False)
        Me.Name = layerSetName
        ' Each call generates a new ID, so two sets built from identical arguments still differ.
        Me.ID = Guid.NewGuid
        Me.ProductionDate = Now
        Me.Zone = utmZone
        Me.UseOriginalColor = useOriginalColor
        ' The Peano box is always the unit square with Y growing downward: lower corners at Y = 1,
        ' upper corners at Y = 0. Writing X and Y straight onto the corners works only because
        ' BoundingBox creates all four corner objects when it is constructed.
        Me.PeanoBoundingBox = New BoundingBox(Of SimplePoint)
        Me.PeanoBoundingBox.LowerLeft.X = 0
        Me.PeanoBoundingBox.LowerLeft.Y = 1
        Me.PeanoBoundingBox.LowerRight.X = 1
        Me.PeanoBoundingBox.LowerRight.Y = 1
        Me.PeanoBoundingBox.UpperRight.X = 1
        Me.PeanoBoundingBox.UpperRight.Y = 0
        Me.PeanoBoundingBox.UpperLeft.X = 0
        Me.PeanoBoundingBox.UpperLeft.Y = 0
        If Not mapSetBb Is Nothing Then Me.BoundingBox = mapSetBb
        Me.LowestPeanoPrecision = lpp
        Me.LowestZoomLevel = lzl
        If Not dataLayers Is Nothing Then Me.Layers = dataLayers
        Me.PixelsPerTileDimension = tilePixels
        If Not clParams Is Nothing Then Me.CL = clParams
        If Not rpParams Is Nothing Then Me.RP = rpParams
        If Not lcParams Is Nothing Then Me.LC = lcParams
        If Not prParams Is Nothing Then Me.PR = prParams
        Me.Directory = layerSetFolder
    End Sub
    ''' <summary>
    ''' Leaves every property at its type default: no ID is generated, ProductionDate stays Nothing
    ''' and PeanoBoundingBox is never created.
    ''' </summary>
    Sub New()
    End Sub
End Class
