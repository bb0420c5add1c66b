' Holds three corner points and hands out the edges as Line objects in the cyclic order P0-P1,
' P1-P2, P2-P0.
Namespace TwoD.Class

Public Class Triangle

    Protected myP0 As Point
    Protected myP1 As Point
    Protected myP2 As Point

    ' #################################################
    ' #################### Methods ####################
    ' #################################################

    ' #################### Constructors ####################

    Public Sub New()

        MyBase.New()

        myP0 = New Point()
        myP1 = New Point()
        myP2 = New Point()

    End Sub

    ''' <summary>
    ''' Copies coordinates into new Points, so later changes to the arguments do not reach the
    ''' triangle. The property setters, by contrast, store the given reference itself.
    ''' </summary>
    Public Sub New(P0 As Point, P1 As Point, P2 As Point)

        MyBase.New()

        myP0 = New Point(P0.x, P0.y)
        myP1 = New Point(P1.x, P1.y)
        myP2 = New Point(P2.x, P2.y)

    End Sub

    Public Sub New(P0x As Double, P0y As Double, P1x As Double, P1y As Double, P2x As Double, P2y As Double)

        MyBase.New()

        myP0 = New Point(P0x, P0y)
        myP1 = New Point(P1x, P1y)
        myP2 = New Point(P2x, P2y)

    End Sub

    ' #################### Functions ####################

    Public Property P0() As Point

        Get

            Return myP0

        End Get

        Set(Value As Point)

            myP0 = Value

        End Set

    End Property

    Public Property P1() As Point

        Get

            Return myP1

        End Get

        Set(Value As Point)

            myP1 = Value

        End Set

    End Property

    Public Property P2() As Point

        Get

            Return myP2

        End Get

        Set(Value As Point)

            myP2 = Value

        End Set

    End Property

    ''' <summary>
    ''' Passes the stored Point objects to the Line constructor and creates a new Line on each call.
    ''' GetLine12 and GetLine20 complete the closed cycle of edges.
    ''' </summary>
    Public Function GetLine01() As Line

        Return New Line(myP0, myP1)

    End Function

    Public Function GetLine12() As Line

        Return New Line(myP1, myP2)

    End Function

    Public Function GetLine20() As Line

        Return New Line(myP2, myP0)

    End Function

End Class

End Namespace
