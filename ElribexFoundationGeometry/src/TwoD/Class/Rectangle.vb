' Axis-aligned rectangle stored as two corner points: Left and Bottom come from the lower-left
' one, Right and Top from the upper-right one. The instance tests forward to shared functions that
' read only these four properties. The constructor and setters store values as given without
' reordering them, while the tests assume Left <= Right and Bottom <= Top.
Namespace TwoD.Class

Public Class Rectangle

    ''' <summary>
    ''' ReadOnly fixes only the references; the setters below still change the corners' coordinates.
    ''' </summary>
    Protected ReadOnly iPointLL As Point
    Protected ReadOnly iPointUR As Point

    Public Sub New()

        iPointLL = New Elribex.Foundation.Geometry.TwoD.Class.Point(0, 0)
        iPointUR = New Elribex.Foundation.Geometry.TwoD.Class.Point(0, 0)

    End Sub

    ''' <summary>
    ''' Arguments come in x-then-y order (Left, Right, Bottom, Top), not as two corner points.
    ''' </summary>
    Public Sub New(Left As Double, Right As Double, Bottom As Double, Top As Double)

        iPointLL = New Elribex.Foundation.Geometry.TwoD.Class.Point(0, 0)
        iPointUR = New Elribex.Foundation.Geometry.TwoD.Class.Point(0, 0)

        iPointLL.x = Left
        iPointUR.x = Right
        iPointLL.y = Bottom
        iPointUR.y = Top

    End Sub

    Public Property Left() As Double

        Get
            Return iPointLL.x
        End Get

        Set(Value As Double)
            iPointLL.x = Value
        End Set

    End Property

    Public Property Right() As Double

        Get
            Return iPointUR.x
        End Get

        Set(Value As Double)
            iPointUR.x = Value
        End Set

    End Property

    Public Property Bottom() As Double

        Get
            Return iPointLL.y
        End Get

        Set(Value As Double)
            iPointLL.y = Value
        End Set

    End Property

    Public Property Top() As Double

        Get
            Return iPointUR.y
        End Get

        Set(Value As Double)
            iPointUR.y = Value
        End Set

    End Property

    Public Function IsPointInside(Point As Elribex.Foundation.Geometry.IPoint) As Boolean

        Return Rectangle.IsPointInRectangle(Point, Me)

    End Function

    Public Function IntersectRectangles(Rectangle As Rectangle) As Boolean

        Return Rectangle.IntersectRectangles(Rectangle, Me)

    End Function

    ''' <summary>
    ''' Inclusive on all four sides, so a point on an edge counts as inside. The default rectangle
    ''' (0,0,0,0) contains only the origin.
    ''' </summary>
    Public Shared Function IsPointInRectangle(Point As Elribex.Foundation.Geometry.IPoint, Rectangle As Rectangle) As Boolean

        Return ((Point.x >= Rectangle.Left) AndAlso (Point.x <= Rectangle.Right) AndAlso (Point.y >= Rectangle.Bottom) AndAlso (Point.y <= Rectangle.Top))

    End Function

    ''' <summary>
    ''' Uses strict comparisons, so rectangles that only share an edge do not intersect. Example:
    ''' x-ranges 0..1 and 1..2 fail on 1 &gt; 1. The test is symmetric, so the instance method's
    ''' argument order does not matter.
    ''' </summary>
    Public Shared Function IntersectRectangles(Rectangle1 As Rectangle, Rectangle2 As Rectangle) As Boolean

        Return ((Rectangle1.Right > Rectangle2.Left) AndAlso (Rectangle1.Left < Rectangle2.Right) AndAlso (Rectangle1.Top > Rectangle2.Bottom) AndAlso (Rectangle1.Bottom < Rectangle2.Top))

    End Function

End Class

End Namespace
