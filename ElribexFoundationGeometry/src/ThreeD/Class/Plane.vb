' Extends Triangle so that its three corner points define an unbounded plane, and derives the
' plane's unit normal and its constant distance term from them. The shared functions either reuse
' an existing Plane or build a temporary one from three points, so both paths run the same
' computation.
Imports Elribex.Foundation.Maths

Namespace ThreeD.Class

    ''' <summary>
    ''' a plane is a triangular part in threedimensional space that is NOT limited, so it can be prolonged in every direction if desired. lines and points are normally be considered infinite
    ''' </summary>
    Public Class Plane
        Inherits Triangle

        Public Sub New()
            MyBase.New(New Point, New Point, New Point)
        End Sub

        Public Sub New(ByVal P0 As Point, ByVal P1 As Point, ByVal P2 As Point)
            ' Copies each corner, and Triangle's constructor copies them again, so the plane does
            ' not share the passed Point instances.
            MyBase.New(New Point(P0.x, P0.y, P0.z), New Point(P1.x, P1.y, P1.z), New Point(P2.x, P2.y, P2.z))
        End Sub

        Public Sub New(ByVal P0x As Double, ByVal P0y As Double, ByVal P0z As Double, ByVal P1x As Double, ByVal P1y As Double, ByVal P1z As Double, ByVal P2x As Double, ByVal P2y As Double, ByVal P2z As Double)
            MyBase.New(New Point(P0x, P0y, P0z), New Point(P1x, P1y, P1z), New Point(P2x, P2y, P2z))
        End Sub

        ''' <summary>
        ''' Crosses the edges P0→P1 and P0→P2 and rescales the result to length one. For (0,0,0),
        ''' (1,0,0), (0,1,0) this gives (0,0,1), and swapping P1 and P2 flips its sign.
        ''' </summary>
        Public Function Normal() As Vector
            Dim normalVector = Vector.GetCrossProduct(myP1 - myP0, myP2 - myP0)
            normalVector.Normalize()
            Return normalVector
        End Function

        ''' <summary>
        ''' Takes the scalar product of the unit normal with P1, a point on the plane, which gives d
        ''' in n·x = d. For corners (0,0,5), (1,0,5), (0,1,5) the normal is (0,0,1) and d is 5.
        ''' </summary>
        Public Overloads Function GetPlaneDistance() As Double
            Return Functions_in_3D.GetScalarProduct(Normal, myP1)
        End Function

        Public Overloads Shared Function GetPlaneNormal(ByVal Plane As Plane) As Vector
            Return Plane.Normal
        End Function

        Public Overloads Shared Function GetPlaneNormal(ByVal P0 As Point, ByVal P1 As Point, ByVal P2 As Point) As Vector
            Dim Plane As New Plane(P0, P1, P2)
            Return Plane.Normal
        End Function

        Public Overloads Shared Function GetPlaneDistance(ByVal Plane As Plane) As Double
            Return Plane.GetPlaneDistance
        End Function

        Public Overloads Shared Function GetPlaneDistance(ByVal P0 As Point, ByVal P1 As Point, ByVal P2 As Point) As Double
            Dim Plane As New Plane(P0, P1, P2)
            Return Plane.GetPlaneDistance
        End Function

    End Class
End Namespace
