Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry.ThreeD
Imports Elribex.Foundation.Basics

''' <summary>
''' Main class for defining salient points on the map adition hold a lot of additional information for drawing and mapping them on the screen
''' </summary>
Public Class CalculationPoint
  Inherits Geometry.ThreeD.Class.Point
#Region "CTORR + 3D properties"
  ''' <summary>
  ''' Ctor.
  ''' </summary>
  Public Sub New()
    ' Every constructor creates a marker that refers back to this point. Name, MarkerAdjustment
    ' and MarkerBitmap dereference _Marker and assume it is not Nothing.
    MyBase.New()
    Me._Marker = New CalculationpointMarker(Me)
  End Sub

  Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal LocalGroundHeight As Double = 0)
    MyBase.New(X, Y, Z)
    ' This writes the backing field of the auto-property LocalGroundHeight, which defaults to 0.
    Me._LocalGroundHeight = LocalGroundHeight
    Me._Marker = New CalculationpointMarker(Me)
  End Sub

  Public Sub New(ByVal Point As Geometry.ThreeD.IPoint)
    MyBase.New(Point)
    Me._Marker = New CalculationpointMarker(Me)
  End Sub

  Public Sub New(ByVal Point As Geometry.ThreeD.Class.Point)
    MyBase.New(Point)
    Me._Marker = New CalculationpointMarker(Me)
  End Sub


  ''' <summary>
  ''' Hight over local ground level.
  ''' </summary>
  Public Property LocalGroundHeight() As Double = 0

#End Region

#Region "Georeferencing"
  '--- Properties to quickly convert into two GeoReferene systems without
  'over and over making new systems ---
  Dim KosUTMWGS84 As Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem = Nothing
  ''' <summary>
  ''' These caches are filled only when GeoReferenceGEOWGS84 is set to a non-Nothing value.
  ''' </summary>
  Dim KosGeoWGS84 As Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem = Nothing
  Dim GeoReferenceUTMWGS84 As Location = Nothing
  '-------------------------------------------------------


  ''' <summary>
  ''' Geo reference in GEO WGS84; setting it also defines the UTM WGS84 reference
  ''' </summary>
  Public Property GeoReferenceGEOWGS84() As Location
    Get
      Return Me._GeoReferenceGEOWGS84
    End Get
    Set(ByVal value As Location)

      ' Setting Nothing clears only the GEO reference; the cached systems and UTM reference keep
      ' their old values. Both GetGeorefrenced methods check this field, so they return Nothing
      ' afterwards.
      Me._GeoReferenceGEOWGS84 = value

      If Not value Is Nothing Then
        '--- Define new coordinate systems ---
        Me.KosUTMWGS84 = New Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem(Elribex.Foundation.Cartographics.CoordinateTransformation.GeoDatum.WGS84, Elribex.Foundation.Cartographics.CoordinateTransformation.GeoProjection.UTM)
        ' Fresh systems are built on every non-Nothing assignment, so this point never shares
        ' them with another point.
        Me.KosGeoWGS84 = New Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem(Elribex.Foundation.Cartographics.CoordinateTransformation.GeoDatum.WGS84, Elribex.Foundation.Cartographics.CoordinateTransformation.GeoProjection.GEO)

        '--- Define Coordinate system style of 
        Me.GeoReferenceUTMWGS84 = New Location(_GeoReferenceGEOWGS84, Me.KosUTMWGS84)

      End If
    End Set
  End Property
  Protected _GeoReferenceGEOWGS84 As Location = Nothing
#End Region

#Region "Propertys"
  Protected _Name As String = ""
  Protected _Marker As CalculationpointMarker = Nothing

  Public Function ToStringCoordinates() As String
    Return "(" & MyBase.ToString() & ")," & Me.LocalGroundHeight.ToString()
  End Function
  Public Function ToStringName() As String
    Return Name
  End Function
  ''' <summary>
  '''  Normally deactivted (False) (Only defined points are listed) 
  ''' </summary>
  Public Property NoLabelOutput() As Boolean = False

  Public Overrides Function ToString() As String
    Return Me.Name & " " & Me.ToStringCoordinates
  End Function

  ''' <summary>
  ''' Access to marker.BoxAdjustment
  ''' </summary>
  Public Property MarkerAdjustment As Drawing.Compass
    Get
      Return Me._Marker.BoxAdjustment
    End Get
    Set(ByVal value As Drawing.Compass)
      Me._Marker.BoxAdjustment = value
    End Set
  End Property

  Protected _GroupType As CalculationPointGroupType = CalculationPointGroupType.PointCollection
  Public Property GroupType As CalculationPointGroupType
    Get
      Return Me._GroupType
    End Get
    Set(ByVal value As CalculationPointGroupType)
      Me._GroupType = value
    End Set
  End Property

  Protected _PointType As CalculationPointType = CalculationPointType.unspecified
  Public Property PointType() As CalculationPointType
    Get
      Return Me._PointType
    End Get
    Set(ByVal value As CalculationPointType)
      Me._PointType = value
    End Set
  End Property

  Protected _Groupname As String = ""
  Public Property Groupname As String
    Get
      Return _Groupname
    End Get
    Set(ByVal value As String)
      Me._Groupname = value
    End Set
  End Property

  Protected _MapLabel As MapLabeling.MapLabel = Nothing
  Public Property MapLabel() As MapLabeling.MapLabel
    Get
      Return Me._MapLabel
    End Get
    Set(ByVal value As MapLabeling.MapLabel)
      Me._MapLabel = value
    End Set
  End Property

  ''' <summary>
  ''' Convenience
  ''' </summary>
  Public Property MarkerBitmap As System.Drawing.Bitmap
    Get
      Return Me._Marker.BMP
    End Get
    Set(value As System.Drawing.Bitmap)
      Me._Marker.BMP = value
    End Set
  End Property

  ''' <summary>
  ''' Convenience Name
  ''' Name of the Calculation Point
  ''' </summary>
  ''' <value>New Name</value>
  ''' <returns>Tghe current Name</returns>
  Public Property Name() As String
    Get
      Return Me._Name
    End Get
    Set(ByVal value As String)
      ' The tooltip follows the name only while it is empty or still equals the old name. With
      ' name "A" and tooltip "A", renaming to "B" sets the tooltip to "B"; a tooltip of "Well 3"
      ' is kept.
      If Me._Marker.TooltipText = Me._Name OrElse Me._Marker.TooltipText = "" Then
        Me._Marker.TooltipText = value
      End If
      Me._Name = value
    End Set
  End Property

  ''' <summary>
  ''' Symbol to be drawn on the main screen as a placeholder for this object
  ''' </summary>
  Public Property Marker As CalculationpointMarker
    Get
      Return Me._Marker
    End Get
    Set(ByVal value As CalculationpointMarker)
      Me._Marker = value
    End Set
  End Property

  ''' <summary>
  ''' free global space for all ancilary objects inherited from point
  ''' </summary>
  Public Property UserData() As Object = Nothing

  ''' <summary>
  ''' For those who dont want to store all of this in the GeoReference Points
  ''' in GOEWGS84 Datum UTM and ZONE
  ''' </summary>
  Public Property LocalDirection() As Double = 0

#End Region

#Region "Methods"

  ''' <summary>
  ''' Calculate the exact location of this commonpoint related to its geo referenced OSM map
  ''' </summary>
  Public Function GetGeorefrencedPointInGEOWGS84() As Location
    ' x and y are metre offsets added to the reference's UTM easting and northing, in the
    ' reference's zone. Easting 500000 with x = 120 gives 500120. Height is always 0, and g is
    ' returned after projection into KosGeoWGS84.
    If Not Me._GeoReferenceGEOWGS84 Is Nothing Then
      With Me.GeoReferenceUTMWGS84

        Dim g As New Location(Me.x + .Point.x, Me.y + .Point.y, 0, _
        .Zone, .CoordinateSystem.Projection, .CoordinateSystem.Datum)

        g.Project(Me.KosGeoWGS84)

        Return g

      End With
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Calculate the exact location of this commonpoint related to its geo referenced orange map
  ''' </summary>
  Public Function GetGeorefrencedPointInUTMWGS84() As Location
    ' Same offset sum as the GEO version but left in UTM: easting 500000 plus x = 120 returns
    ' 500120 in the reference's zone.
    If Not Me._GeoReferenceGEOWGS84 Is Nothing Then
      With Me.GeoReferenceUTMWGS84

        Return New Location(Me.x + .Point.x, Me.y + .Point.y, 0, .Zone, .CoordinateSystem.Projection, .CoordinateSystem.Datum)

      End With
    Else
      Return Nothing
    End If
  End Function


  ''' <summary>
  ''' gets relative distance from the GeoReference UTMWGS84 Point for screen drawing of a common point
  ''' </summary>
  ''' <remarks>withut transforming the hole map (that will bee too slow for self turning maps with common points on it)
  ''' Important: All Points of a point folder have to share the same GeoReference (UTMWGS84 and GEOWGS84) 
  ''' and the same Zone (LocalCoorniatensystem WGS84 UTMZone)!!! 
  ''' GetRelDistanceInMeterFromReference is highly optimized for speed: 
  ''' There is only one transformation UTM WGS84 datum to another (new point in the map) and then a subtracting of orgin 
  ''' (no back projection from UTM in GEOWGS84 is nessesary)</remarks>
  Public Shared Function GetRelDistanceInMeterFromReference(ByVal WGS84Longitude As Double, _
                                                            ByVal WGS84Latitude As Double, _
                                                            ByVal GeoReferenceUTMWGS84 As GeoReferencePoint) As System.Drawing.PointF

    '--- Optmized code for fast turning maps  for speed).---
    'Reprojection only possible in original LL Datum or UTM (not in other UTM Zones)
    'SUB in UTM: Position relativ to a Geo Reference Point (subtraction of refernce)

    Dim p As System.Drawing.PointF
    Dim LonLatUTMWGS84 As Location = _
    New Location(WGS84Longitude, WGS84Latitude, 0, 32, CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)

    Dim KosUTMWGS84 As New CoordinateTransformation.CoordinateSystem(CoordinateTransformation.GeoDatum.WGS84, CoordinateTransformation.GeoProjection.UTM)
    Dim KosGeoWGS84 As New CoordinateTransformation.CoordinateSystem(CoordinateTransformation.GeoDatum.WGS84, CoordinateTransformation.GeoProjection.GEO)

    Dim l As New Location(LonLatUTMWGS84, KosUTMWGS84)


    With l
      ' This uses the zone of the reference point, so the subtraction below compares coordinates
      ' of one grid.
      CoordinateTransformation.CoordinateSystems.ProjectUTMTransDatumZone(.Point.x, .Point.y, 0.0, .Zone, .CoordinateSystem.Datum, GeoReferenceUTMWGS84.GeoReferenceUTMWGS84.Zone, .CoordinateSystem.Datum)
    End With


    With l

      ' The reference must have GeoReferenceGEOWGS84 set; otherwise
      ' GetGeorefrencedPointInUTMWGS84 returns Nothing and this line throws. Easting 500300
      ' minus reference 500120 gives X = 180.
      Dim RelPosX As Single = CSng(.Point.x - GeoReferenceUTMWGS84.GetGeorefrencedPointInUTMWGS84().Point.x)
      Dim RelPosY As Single = CSng(.Point.y - GeoReferenceUTMWGS84.GetGeorefrencedPointInUTMWGS84().Point.y)

      p = New System.Drawing.PointF(RelPosX, RelPosY)
    End With
    Return p
  End Function

  ''' <summary>
  ''' gets relative distance from a point2 to point 1 (WGA84 datum) with input in LONLAT angle, output distance in meters
  ''' </summary>
  ''' <param name="IncludeSign">for use eg scale bar - only positve distance differences
  ''' no sign Math.abs</param>
  ''' <remarks>
  ''' without transforming the hole map (that will bee too slow self turning maps with common points eg phoptoCalc)
  ''' Important: All Points have to share the same localcoorniatensystem WGS84 datum 
  ''' GetRelDistanceInMeterFromReference is highly optimized for speed:
  ''' There is only one transformation UTM WGS84 datum to another (new point in the map) and then a subtracting of origin 
  ''' (no back projection from UTM in GEOWGS84 is nessesary)</remarks>
  Public Shared Function GetRelDistanceInMeterFromReference(ByVal WGS84Longitude1 As Double, _
                                                            ByVal WGS84Latitude1 As Double, _
                                                            ByVal WGS84Longitude2 As Double, _
                                                            ByVal WGS84Latitude2 As Double, _
                                                            Optional ByVal IncludeSign As Boolean = False) As System.Drawing.PointF

    '--- Optmized code for fast turning maps  for speed).---
    'Reprojection only possible in original LL Datum or UTM (not in other UTM Zones)
    'SUB in UTM: Position relativ to a Geo Reference Point (subtraction of refernce)

    Dim p As System.Drawing.PointF
    ' Zone 0 is only the initial value. The UTM locations built below carry their own zones.
    Dim utmZoneNumber1 As Short = 0
    Dim utmZoneNumber2 As Short = 0
    Dim LonLatUTMWGS84_1 As Location = _
    New Location(WGS84Longitude1, WGS84Latitude1, 0, utmZoneNumber1, CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)
    Dim LonLatUTMWGS84_2 As Location = _
    New Location(WGS84Longitude2, WGS84Latitude2, 0, utmZoneNumber2, CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)

    Dim KosUTMWGS84 As New CoordinateTransformation.CoordinateSystem(CoordinateTransformation.GeoDatum.WGS84, CoordinateTransformation.GeoProjection.UTM)
    Dim KosGeoWGS84 As New CoordinateTransformation.CoordinateSystem(CoordinateTransformation.GeoDatum.WGS84, CoordinateTransformation.GeoProjection.GEO)

    Dim UTMWGS84Location1 As New Location(LonLatUTMWGS84_1, KosUTMWGS84)
    Dim UTMWGS84Location2 As New Location(LonLatUTMWGS84_2, KosUTMWGS84)

    ' Only point 1 moves, and only when the zones differ, so both values share point 2's zone
    ' before subtracting.
    If UTMWGS84Location1.Zone <> UTMWGS84Location2.Zone Then
      With UTMWGS84Location1
        CoordinateTransformation.CoordinateSystems.ProjectUTMTransDatumZone(.Point.x, .Point.y, 0.0, .Zone, .CoordinateSystem.Datum, UTMWGS84Location2.Zone, UTMWGS84Location2.CoordinateSystem.Datum)
      End With
    End If


    ' The result is point 1 minus point 2 in metres: X is easting, Y is northing. Easting 500300
    ' against 500000 gives X = 300. CSng keeps about 7 significant digits, which is enough for
    ' these differences.
    Dim RelDistanceX As Single = CSng(UTMWGS84Location1.Point.x - UTMWGS84Location2.Point.x)
    Dim RelDistanceY As Single = CSng(UTMWGS84Location1.Point.y - UTMWGS84Location2.Point.y)

    ' Without the sign, X = -250.5 becomes 250.5, which suits length displays such as a scale
    ' bar.
    If Not IncludeSign Then
      RelDistanceX = Math.Abs(RelDistanceX)
      RelDistanceY = Math.Abs(RelDistanceY)
    End If

    p = New System.Drawing.PointF(RelDistanceX, RelDistanceY)
    Return p
  End Function
#End Region

  ''' <summary>
  ''' Create new copy from existing common point (drawing data not cloned)
  ''' </summary>
  Public Shared Function GetFlatCopy(ByVal TheObject As CalculationPoint) As CalculationPoint

    ' TheObject must not be Nothing. The new point starts with its own marker from the
    ' constructor.
    Dim newPoint As New CalculationPoint

    With newPoint
      .x = TheObject.x
      .y = TheObject.y
      .z = TheObject.z

      .Name = TheObject.Name
      .Groupname = TheObject.Groupname
      .GroupType = TheObject.GroupType
      .KosGeoWGS84 = TheObject.KosGeoWGS84
      .KosUTMWGS84 = TheObject.KosUTMWGS84
      .LocalGroundHeight = TheObject.LocalGroundHeight
      .MarkerBitmap = .MarkerBitmap
      .PointType = TheObject.PointType
      .UserData = TheObject.UserData
      .MarkerAdjustment = TheObject.MarkerAdjustment

      .Marker = CalculationpointMarker.GetFlatCopy(TheObject.Marker)
      .MapLabel = Elribex.Foundation.Cartographics.MapLabeling.MapLabel.GetFlatCopy(TheObject.MapLabel)
    End With

    With newPoint
      ' The GEO setter rebuilds the cached systems and the UTM reference. The UTM copy must
      ' therefore follow it, or the setter's value would replace the copy.
      If Not TheObject.GeoReferenceGEOWGS84 Is Nothing Then
        .GeoReferenceGEOWGS84 = New Location(TheObject.GeoReferenceGEOWGS84, New Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem(TheObject.GeoReferenceGEOWGS84.CoordinateSystem.Datum, TheObject.GeoReferenceGEOWGS84.CoordinateSystem.Projection))
        .GeoReferenceUTMWGS84 = New Location(TheObject.GeoReferenceUTMWGS84, New Elribex.Foundation.Cartographics.CoordinateTransformation.CoordinateSystem( _
                                                                                                                                       TheObject.GeoReferenceUTMWGS84.CoordinateSystem.Datum, TheObject.GeoReferenceUTMWGS84.CoordinateSystem.Projection))
      End If
    End With

    ' LocalDirection and NoLabelOutput are not copied and keep their defaults.
    Return newPoint
  End Function

End Class
