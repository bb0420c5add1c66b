' Holds data for one leg between two ASWayPoint ends: the receiver distance, the closest point,
' and that point's distance from the start.
Imports MathNet.Spatial.Euclidean

Namespace Safety
    Public Class ASLeg
        Public Property WayPointStart As ASWayPoint = Nothing
        Public Property WayPointEnd As ASWayPoint = Nothing
        Public Property DistanceToReceiver As Double = Double.NaN
        Public Property ClosestPointToReceiver As Point3D = Nothing
        Public Property DistanceStartToClosestPointToReceiver As Double = Double.NaN
    End Class
End Namespace
