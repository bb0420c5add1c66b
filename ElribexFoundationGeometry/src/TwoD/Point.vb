' Module-level helpers for IPoint values. Most forward to the point's own methods, while the angle
' and rotation helpers do the geometry here.
Namespace TwoD

Public Module Point

    Public Function GetDistanceBetweenPoints(P0 As IPoint, P1 As IPoint) As Double

        Return P0.GetPointDistance(P1)

    End Function

    Public Function GetAngleOfPointAtViewPoint(Point As IPoint, ViewPoint As IPoint) As Double
        Return Point.GetAngleRePoint(ViewPoint)
    End Function

    Public Function GetAngleRePoint(p1 As IPoint, p2 As IPoint) As Double

        ' Gives the angle of the vector from p1 to p2, between -π and π. Example: p1=(0,0),
        ' p2=(0,1) gives π/2.
        Return Math.Atan2(p2.y - p1.y, p2.x - p1.x)

    End Function

    Public Sub ScalePoint(ByRef Point As IPoint, ScaleFactor As Double)

        Point.Scale(ScaleFactor)

    End Sub

    Public Sub TranlatePoint(ByRef Point As IPoint, Translation As IVector)

        Point.Translate(Translation)

    End Sub

    ''' <summary>
    ''' Shifts the point so that Center sits at the origin, rotates it there, and shifts it back by
    ''' mirroring the same vector again. Example: Center (1,1), point (2,1) moves to (1,0), rotates,
    ''' then moves by (1,1).
    ''' </summary>
    Public Sub RotateAroundPoint(ByRef Point As IPoint, Center As IPoint, RotationAngle As Double)

        Dim CenterPositionVector As Elribex.Foundation.Geometry.TwoD.Struct.Vector = New Elribex.Foundation.Geometry.TwoD.Struct.Vector(Center)
        CenterPositionVector.MirrorAtOrigin()
        Point.Translate(CenterPositionVector)
        Point.Rotate(RotationAngle)
        CenterPositionVector.MirrorAtOrigin()
        Point.Translate(CenterPositionVector)

    End Sub

End Module

End Namespace
