' Stores a position as a three-dimensional point with a zone number and a coordinate system (datum
' plus projection), and converts it between systems. Geodetic input is projected to UTM on WGS84
' when the object is built. The copying constructors duplicate another Location's point and
' system, then call Project to reach the requested one. Project uses the current system and zone,
' so both must describe the stored coordinates when it runs.
Imports Elribex.Foundation.Numerics
Imports Elribex.Foundation.Geometry
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation

Public Class Location
    Protected myPoint As Geometry.ThreeD.Class.Point
    Protected myZone As Int16
    Protected myCoordinateSystem As CoordinateTransformation.CoordinateSystem
    Sub New()
        myPoint = New Geometry.ThreeD.Class.Point
        myZone = 0
        myCoordinateSystem = New CoordinateTransformation.CoordinateSystem
    End Sub
    ''' <summary>
    ''' Longitude, latitude and altitude are converted at once, so the stored point holds projected
    ''' UTM values on WGS84 rather than the angles passed in.
    ''' </summary>
    Sub New(ByVal Longitude As Double, ByVal Latitude As Double, ByVal Altitude As Double)
        Dim aGeodeticPoint As New CoordinateTransformation.GeodeticPoint(Longitude, Latitude, Altitude)
        Dim aPlanePoint As CoordinateTransformation.PlanePoint = CoordinateTransformation.CoordinateSystems.ProjectSPH2UTM(aGeodeticPoint, CoordinateTransformation.GeoDatum.WGS84, 0)
        myPoint = aPlanePoint
        ' The zone is taken from the projected result, not supplied by the caller.
        myZone = aPlanePoint.Zone
        myCoordinateSystem = New CoordinateTransformation.CoordinateSystem(CoordinateTransformation.GeoDatum.WGS84, CoordinateTransformation.GeoProjection.UTM)
    End Sub
    Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Zone As Int16, ByVal Projection As CoordinateTransformation.GeoProjection, ByVal Datum As CoordinateTransformation.GeoDatum)
        myPoint = New Geometry.ThreeD.Class.Point(X, Y, Z)
        myZone = Zone
        myCoordinateSystem = New CoordinateTransformation.CoordinateSystem(Datum, Projection)
    End Sub
    Sub New(ByVal Location As Location, ByVal CoordinateSystem As CoordinateTransformation.CoordinateSystem)
        With Location
            ' New Point and CoordinateSystem objects are built so that projecting this copy leaves
            ' the source Location untouched; the zone is copied before Project because Project
            ' reads it as the source zone.
            myPoint = New Geometry.ThreeD.Class.Point(.Point.x, .Point.y, .Point.z)
            myCoordinateSystem = New CoordinateTransformation.CoordinateSystem(.CoordinateSystem.Datum, .CoordinateSystem.Projection)
            myZone = Location.Zone
        End With
        Me.Project(CoordinateSystem)
    End Sub
    Sub New(ByVal Location As Location, ByVal Projection As CoordinateTransformation.GeoProjection, ByVal Datum As CoordinateTransformation.GeoDatum)
        With Location
            myPoint = New Geometry.ThreeD.Class.Point(.Point.x, .Point.y, .Point.z)
            myCoordinateSystem = New CoordinateTransformation.CoordinateSystem(.CoordinateSystem.Datum, .CoordinateSystem.Projection)
            myZone = Location.Zone
        End With
        Dim aCoordinateSystem As New CoordinateTransformation.CoordinateSystem(Datum, Projection)
        Me.Project(aCoordinateSystem)
    End Sub
    ReadOnly Property Point As Geometry.ThreeD.Class.Point
        Get
            Return myPoint
        End Get
    End Property
    Property Zone As Int16
        Get
            Return myZone
        End Get
        Set(value As Int16)
            myZone = value
        End Set
    End Property
    ReadOnly Property CoordinateSystem As CoordinateTransformation.CoordinateSystem
        Get
            Return myCoordinateSystem
        End Get
    End Property
    Sub Project(ByVal NewCoordinateSystem As CoordinateTransformation.CoordinateSystem)
        ' The stored zone, x and y are passed both as source values and as destination arguments;
        ' z is not passed, so altitude takes no part in the transformation.
        CoordinateTransformation.CoordinateSystems.TransformCoordinates(myCoordinateSystem, myZone, myPoint.x, myPoint.y, NewCoordinateSystem, myZone, myPoint.x, myPoint.y)
        ' The caller's CoordinateSystem object is stored as given, not copied.
        myCoordinateSystem = NewCoordinateSystem
    End Sub

    ''' <summary>
    ''' Declared with Shadows rather than Overrides, so a call through an Object-typed reference
    ''' uses the base ToString instead of this format.
    ''' </summary>
    Public Shadows Function ToString() As String
        Return myCoordinateSystem.Datum.ToString & "; Zone" & myZone.ToString & "; " & myCoordinateSystem.Projection.ToString & "; " & myPoint.ToString
    End Function
End Class
''' <summary>
''' Adds only a parameterless constructor to the two-dimensional Vector.
''' </summary>
Public Class DistanceVector
    Inherits Geometry.TwoD.Class.Vector
    Sub New()
    End Sub
End Class
