' Holds three corner points in protected fields and turns them into edge Lines; Plane builds on
' these same fields to compute its normal.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Maths


Namespace ThreeD.Class
    ''' <summary>
    ''' A triangle defined by 3 points
    ''' </summary>
    Public Class Triangle
        Protected myP0 As Point
        Protected myP1 As Point
        Protected myP2 As Point

        ''' <summary>
        ''' Starts with three separate Point instances, so setting coordinates on one corner does
        ''' not affect the others.
        ''' </summary>
        Public Sub New()
            myP0 = New Point
            myP1 = New Point
            myP2 = New Point
        End Sub

        ''' <summary>
        ''' Copies each corner's coordinates, so the triangle does not share Point instances with
        ''' the caller; the property setters, by contrast, store the given instance itself.
        ''' </summary>
        Public Sub New(ByVal P0 As Point, ByVal P1 As Point, ByVal P2 As Point)
            myP0 = New Point(P0.x, P0.y, P0.z)
            myP1 = New Point(P1.x, P1.y, P1.z)
            myP2 = New Point(P2.x, P2.y, P2.z)
        End Sub

        Public Sub New(ByVal P0x As Double, ByVal P0y As Double, ByVal P0z As Double, ByVal P1x As Double, ByVal P1y As Double, ByVal P1z As Double, ByVal P2x As Double, ByVal P2y As Double, ByVal P2z As Double)
            myP0 = New Point(P0x, P0y, P0z)
            myP1 = New Point(P1x, P1y, P1z)
            myP2 = New Point(P2x, P2y, P2z)
        End Sub

        Public Property P0 As Point
            Get
                Return myP0
            End Get
            Set(ByVal value As Point)
                myP0 = value
            End Set
        End Property

        Public Property P1 As Point
            Get
                Return myP1
            End Get
            Set(ByVal value As Point)
                myP1 = value
            End Set
        End Property

        Public Property P2 As Point
            Get
                Return myP2
            End Get
            Set(ByVal value As Point)
                myP2 = value
            End Set
        End Property

        ''' <summary>
        ''' The Line constructor copies the corners, so moving a returned edge leaves the triangle
        ''' unchanged. The three edges 0→1, 1→2 and 2→0 run around the triangle in corner order.
        ''' </summary>
        Public Function GetLine01() As Line
            Return New Line(Me.myP0, Me.myP1)
        End Function

        Public Function GetLine12() As Line
            Return New Line(Me.myP1, Me.myP2)
        End Function

        Public Function GetLine20() As Line
            Return New Line(Me.myP2, Me.myP0)
        End Function

    End Class
End Namespace
