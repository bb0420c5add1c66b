' Holds one traced ray route: its waypoints keyed by name, its launch direction, distances and
' counters. It derives angles in degrees from Direction and the reflection order from the
' hyphen-joined route name.
Option Strict On
Imports MathNet.Spatial.Euclidean
Namespace Safety


''' <summary>
''' Eigenschappen van een hele route voor een Ray
''' </summary>
Public Class ASWay
    Public Property Route As Dictionary(Of String, ASWayPoint) = Nothing
    Public Property Direction As UnitVector3D = Nothing
    ''' <summary>
    ''' Afstand tot de ontvanger
    ''' </summary>
    Public Property DistanceToReceiver As Double = Double.NaN
    ''' <summary>
    ''' Naam van de ray-route
    ''' </summary>
    Public Property Name As String = "?"

    Public Property TotalDistance As Double = Double.NaN
    Public Property DirectionResolutionFactor As Double = 1.0
    Public Property IterationCount As Integer = 0
    Public Property Hittercount As Integer = 0

    Dim HorizontalPlane As New Plane(New Point3D(0, 0, 0), UnitVector3D.Create(0, 0, 1, Double.PositiveInfinity))
    Dim VerticalPlane As New Plane(New Point3D(0, 0, 0), UnitVector3D.Create(0, 1, 0, Double.PositiveInfinity))
    Dim Vector2DToShootingDirection As New Vector2D(1, 0)


    ''' <summary>
    ''' Gives the azimuth in the XY plane from atan2, in degrees from -180 to 180. For example,
    ''' direction (0,1,0) gives 90.
    ''' </summary>
    Public ReadOnly Property AngleHorizontal() As Double
        Get
            Return 180.0 / Math.PI * Math.Atan2(Direction.Y, Direction.X)
        End Get
    End Property

    Public ReadOnly Property AngleVertical() As Double
        Get
            Return Math.Asin(Direction.Z) * 180.0 / Math.PI
        End Get
    End Property


    ''' <summary>
    ''' Counts the hyphens in Name and subtracts one. "Q-A-B-R" has three, giving order 2, and a
    ''' name without hyphens gives -1.
    ''' </summary>
    Public ReadOnly Property Order() As Integer
        Get
            Dim count As Integer = 0
            For k = 1 To Name.Length

                If Mid(Name, k, 1) = "-" Then
                    count += 1
                End If
            Next
            Return count - 1
        End Get
    End Property

    ''' <summary>
    ''' Gives the angle between Direction and the negative X axis, from 0 to 180 degrees. Direction
    ''' (-1,0,0) gives 0 and (1,0,0) gives 180.
    ''' </summary>
    ReadOnly Property Alpha_17201InDegree() As Double
        Get
            Dim angledeg = 180 / Math.PI * Math.Acos(Direction.DotProduct(UnitVector3D.Create(-1, 0, 0, Double.PositiveInfinity)))

            Alpha_17201InDegree = angledeg
        End Get
    End Property

End Class

End Namespace
