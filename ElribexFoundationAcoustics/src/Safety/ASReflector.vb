' Models a flat four-cornered reflector with a name and a loss value. The constructor stores the
' corners, derives a unit normal, and sets a plane through the first three corners.
' IsPointOnReflector uses that plane and the corners, through the shared DifferenceVector and
' CrossProduct helpers, to test whether a point lies inside the outline.
Option Strict On
Imports MathNet.Spatial.Euclidean
Namespace Safety


Public Class ASReflector
    Public Name As String = "?"
    Public Plane As New Plane
    Public Normal As New UnitVector3D
    ''' <summary>
    ''' Holds the corners in constructor order. The inside test treats consecutive entries as edges,
    ''' so the corners must run around the outline.
    ''' </summary>
    Public LP As List(Of Point3D) = Nothing
    Public ReflectionLoss As Double = 0.0

    Public Sub New(name As String, p1 As Point3D, p2 As Point3D, p3 As Point3D, p4 As Point3D, loss As Double)
        BuildReflector(p1, p2, p3, p4)
        ReflectionLoss = loss
        Me.Name = name
    End Sub


    ''' <summary>
    ''' Maak een reflector van 4 punten
    ''' </summary>
    Private Sub BuildReflector(p1 As Point3D, p2 As Point3D, p3 As Point3D, p4 As Point3D)
        LP = New List(Of Point3D)
        LP.Add(p1)
        LP.Add(p2)
        LP.Add(p3)
        LP.Add(p4)

        Dim DS As Vector3D = DifferenceVector(p2.ToVector3D, p1.ToVector3D)

        Dim DH As Vector3D = DifferenceVector(p3.ToVector3D, p2.ToVector3D)
        Dim DB As Vector3D = DifferenceVector(p4.ToVector3D, p3.ToVector3D)
        Dim DP As Vector3D = DifferenceVector(p1.ToVector3D, p4.ToVector3D)
        ' The normal is the edge arriving at p1 crossed with the edge leaving it. For the square
        ' (0,0,0),(1,0,0),(1,1,0),(0,1,0), DP is (0,-1,0) and DS is (1,0,0), giving (0,0,1).
        Dim v1 As Vector3D = CrossProduct(DP, DS)
        v1.Normalize()
        Normal = UnitVector3D.Create(v1.X, v1.Y, v1.Z, Double.PositiveInfinity)
        Plane = New Plane(p1, Normal)
        Plane = Plane.FromPoints(p1, p2, p3)
    End Sub

    Public Shared Function DifferenceVector(V0 As Vector3D, v1 As Vector3D) As Vector3D
        Return New Vector3D(v1.X - V0.X, v1.Y - V0.Y, v1.Z - V0.Z)
    End Function



    Public Shared Function CrossProduct(v1 As Vector3D, v2 As Vector3D) As Vector3D
        Dim cpx, cpy, cpz As Double
        cpx = v1.Y * v2.Z - v1.Z * v2.Y
        cpy = v1.Z * v2.X - v1.X * v2.Z
        cpz = v1.X * v2.Y - v1.Y * v2.X
        CrossProduct = New Vector3D(cpx, cpy, cpz)
    End Function

    ''' <summary>
    ''' Bepalen of een punt tot deze reflector behoort.
    ''' </summary>
    Public Function IsPointOnReflector(Point As Point3D) As Boolean
        Dim LPA As Point3D() = LP.ToArray
        Dim lvar As New List(Of Vector3D)
        Dim vp As Vector3D = Point.ToVector3D
        Dim i As Integer = 0
        For i = 0 To PointCount - 1
            lvar.Add(DifferenceVector(vp, LPA(i).ToVector3D))
        Next
        Dim v3d() As Vector3D = lvar.ToArray
        Dim kp As New Vector3D

        Dim res As Boolean = True
        Dim sgn As Integer = 0
        ' Neighbouring corner vectors are crossed in turn, wrapping from the last to the first.
        ' For a point inside the outline, every product is parallel to the normal and has one
        ' sign. For the square above and the point (2,0.5,0), the z values run 2, 0.5, -1, so the
        ' result is false.
        For i = 0 To PointCount - 1
            If i = 0 Then
                kp = CrossProduct(v3d(PointCount - 1), v3d(i))
            Else
                kp = CrossProduct(v3d(i - 1), v3d(i))
            End If

            ' Zero products, from a point on an edge line or at a corner, are skipped, so boundary
            ' points pass. Only agreement between the signs matters, not the orientation of the
            ' normal.
            If kp.Length > 0 Then
                If Not kp.IsParallelTo(Me.Plane.Normal, 0.0000000001) Then
                    res = False
                    Exit For
                End If
                Dim s As Integer = Math.Sign(kp.X * Me.Plane.Normal.X + kp.Y * Me.Plane.Normal.Y + kp.Z * Me.Plane.Normal.Z)
                If sgn = 0 Then
                    sgn = s
                ElseIf s <> sgn Then
                    res = False
                    Exit For
                End If

            End If
        Next
        Return res
    End Function

    Public ReadOnly Property PointCount() As Integer
        Get
            Return LP.Count
        End Get
    End Property

End Class

End Namespace
