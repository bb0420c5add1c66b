' Models a line through two 3D endpoints and derives its length, its midpoint and the distance of
' a point from it. The instance methods forward to the shared functions, which call Point.Distance
' and Point.GetLineDistance, so the actual geometry is computed in Point.
Namespace ThreeD.Class

    ''' <version>changed 1.16.10.16 / 13.10.2016</version>
    Public Class Line
        Protected myP0 As Point
        Protected myP1 As Point

        Public Sub New()
            myP0 = New Point
            myP1 = New Point
        End Sub

        ''' <summary>
        ''' Copies the coordinates, so later changes to the passed points do not move this line.
        ''' </summary>
        Public Sub New(ByVal P0 As Point, ByVal P1 As Point)
            myP0 = New Point(P0.x, P0.y, P0.z)
            myP1 = New Point(P1.x, P1.y, P1.z)
        End Sub

        Public Sub New(ByVal P0X As Double, ByVal P0Y As Double, ByVal P0Z As Double, ByVal P1X As Double, ByVal P1Y As Double, ByVal P1Z As Double)
            myP0 = New Point(P0X, P0Y, P0Z)
            myP1 = New Point(P1X, P1Y, P1Z)
        End Sub

        ''' <summary>
        ''' Unlike the constructors, the setter stores the given instance itself, so changing that
        ''' point afterwards also moves this endpoint.
        ''' </summary>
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

        Public Function Length() As Double
            Return GetLineLength(Me)
        End Function

        Public Function Middle() As Point
            Return GetLineMiddle(Me)
        End Function

        ''' <summary>
        ''' FootPoint receives the perpendicular foot computed by Point.GetLineDistance, which lies
        ''' on the infinite line through P0 and P1 and may fall outside the segment.
        ''' </summary>
        Public Function GetPointDistance(ByVal Point As Point, ByRef FootPoint As Point) As Double
            Return Point.GetLineDistance(Me, FootPoint)
        End Function

#Region "Functions"

        Public Shared Function GetLineLength(ByVal Line As Line) As Double
            Return GetLineLength(Line.P0, Line.P1)
        End Function

        Public Shared Function GetLineLength(ByVal P0 As Point, ByVal P1 As Point) As Double
            Return Point.Distance(P0, P1)
        End Function

        Public Shared Function GetLineMiddle(ByVal Line As Line) As Point
            Return GetLineMiddle(Line.P0, Line.P1)
        End Function

        ''' <summary>
        ''' Each coordinate is halved before adding, so two coordinates near Double.MaxValue do not
        ''' overflow to infinity; for example (2,4,6) and (4,0,-2) give (3,2,2).
        ''' </summary>
        Public Shared Function GetLineMiddle(ByVal P0 As Point, ByVal P1 As Point) As Point
            Return New Point(P0.x / 2 + P1.x / 2, P0.y / 2 + P1.y / 2, P0.z / 2 + P1.z / 2)
        End Function

#End Region

    End Class
End Namespace
