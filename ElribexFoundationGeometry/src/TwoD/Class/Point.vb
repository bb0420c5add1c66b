' Wraps a two-dimensional point structure in a reference type so it can be used through the point
' interfaces and serialized. Nearly every member forwards to the protected datastruct. Angles,
' rotation about a center and the validity check go instead to the TwoD Point and Point_and_Vector
' modules, which read back through this object's x and y. Add, Subtract, Multiply, Divide, Scale
' and the mirror methods change this instance in place, whereas Plus, Minus, Times, DividedBy, the
' operators and the shared Get helpers return a new Point. The lower-case helpers below implement
' orientation and ordering tests built on the cross product and the Manhattan norm.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization


Namespace TwoD.Class

<DataContract(Name:="Point", [Namespace]:="http://elribex.de/foundation/geometry/twod/class"), XmlType([Namespace]:="Point2D")>
Public Class Point
    Implements Elribex.Foundation.Geometry.IPoint

    '############################################################################
    '############ structur data, use direct access for best performance ##########
    '############################################################################
    Protected datastruct As Elribex.Foundation.Geometry.TwoD.Struct.Point

    ''' <summary>
    ''' Every constructor must assign datastruct, because all properties and in-place operations
    ''' read and write through it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Point()
    End Sub

    ''' <summary>
    ''' Takes its coordinates from any point or vector. Plus, Minus, Times and DividedBy call this
    ''' constructor on Me, so their changes go to the new instance and not to Me.
    ''' </summary>
    Public Sub New(in_p As Elribex.Foundation.Geometry.IPoint_and_Vector)
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Point(in_p)
    End Sub

    Public Sub New(in_x As Double, in_y As Double)
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Point(in_x, in_y)
    End Sub

#Region "IPoint"
    Public Property x As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.x, IPoint_and_Vector_readonly.x
        Get
            Return datastruct.x
        End Get
        Set(value As Double)
            datastruct.x = value
        End Set
    End Property

    Public Property y As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.y, IPoint_and_Vector_readonly.y
        Get
            Return datastruct.y
        End Get
        Set(value As Double)
            datastruct.y = value
        End Set
    End Property

    ''' <summary>
    ''' The getter builds a fresh two-element array on each call, so writing into the returned array
    ''' does not move the point. The setter reads only the first two elements. An array with one
    ''' element sets x and then raises an index error on the second element.
    ''' </summary>
    Public Property Data As Double() Implements IPoint_and_Vector.Data, IPoint_and_Vector_readonly.Data
        Get
            Return New Double() {x, y}
        End Get
        Set(value As Double())
            x = value(0)
            y = value(1)
        End Set
    End Property

    ''' <summary>
    ''' Maps index 0 to x and 1 to y, matching Count = 2. Any other index, including a negative one,
    ''' throws in both the getter and the setter.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IPoint_and_Vector.Val, IPoint_and_Vector_readonly.Val
        Get
            Select Case index
                Case 0
                    Return x
                Case 1
                    Return y
                Case Else
                    Throw Elribex.Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
            End Select
        End Get
        Set
            Select Case index
                Case 0
                    x = Value
                Case 1
                    y = Value
                Case Else
                    Throw Elribex.Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
            End Select
        End Set
    End Property

    Public ReadOnly Property Count As Integer Implements IPoint_and_Vector.Count, IPoint_and_Vector_readonly.Count
        Get
            Return 2
        End Get
    End Property

    Public Function GetPointDistance(Point As Elribex.Foundation.Geometry.IPoint_readonly) As Double Implements Elribex.Foundation.Geometry.IPoint_readonly.GetPointDistance
        Return datastruct.GetPointDistance(Point)
    End Function

    Public Function GetOriginDistance() As Double Implements Elribex.Foundation.Geometry.IPoint_readonly.GetOriginDistance
        Return datastruct.GetOriginDistance()
    End Function

    Public Overrides Function ToString() As String
        Return datastruct.ToString()
    End Function

    Public Sub MirrorAtOrigin() Implements Elribex.Foundation.Geometry.IPoint_and_Vector.MirrorAtOrigin
        datastruct.MirrorAtOrigin()
    End Sub

    Public Sub MirrorAtXAxis()
        datastruct.MirrorAtXAxis()
    End Sub

    Public Sub MirrorAtYAxis()
        datastruct.MirrorAtYAxis()
    End Sub

    Public Sub Scale(ScaleFactor As Double) Implements Elribex.Foundation.Geometry.IPoint_and_Vector_base.Scale
        datastruct.Scale(ScaleFactor)
    End Sub

    ''' <summary>
    ''' Builds a Vector from the current coordinates and returns its normalized form, so the point
    ''' itself is left unchanged.
    ''' </summary>
    Public Function GetNormalized() As IVector Implements IPoint_and_Vector.GetNormalized
        Dim result = New Vector(x, y)
        Return result.GetNormalized()
    End Function

    ''' <summary>
    ''' Through the module this evaluates Atan2(y - Point.y, x - Point.x), the direction of this
    ''' point seen from the argument. Example: argument (0,0) and this (0,1) give Atan2(1, 0) = π/2.
    ''' </summary>
    Public Function GetAngleRePoint(Point As Elribex.Foundation.Geometry.IPoint) As Double Implements Elribex.Foundation.Geometry.IPoint_readonly.GetAngleRePoint
        Return Elribex.Foundation.Geometry.TwoD.Point.GetAngleRePoint(Point, Me)
    End Function

    ''' <summary>
    ''' Atan2(y, x), so the result lies between -π and π. Example: (-1, 0) gives π.
    ''' </summary>
    Public Function GetAngleReOrigin() As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.GetAngleReOrigin
        Return Elribex.Foundation.Geometry.TwoD.Point_and_Vector.GetAngleReOrigin(Me)
    End Function

    ''' <summary>
    ''' The module shifts this point by the negated Center, calls Rotate, then shifts it back, so
    ''' Center is only read.
    ''' </summary>
    Public Sub RotateAroundPoint(Center As Elribex.Foundation.Geometry.IPoint, RotationAngle As Double) Implements Elribex.Foundation.Geometry.IPoint.RotateAroundPoint
        Foundation.Geometry.TwoD.Point.RotateAroundPoint(Me, Center, RotationAngle)
    End Sub

    Public Sub Translate(Translation As Elribex.Foundation.Geometry.IVector) Implements Elribex.Foundation.Geometry.IPoint.Translate
        datastruct.Translate(Translation)
    End Sub

    ''' <summary>
    ''' Returns False when either coordinate is NaN or infinite, for example after the / operator
    ''' with divisor 0.
    ''' </summary>
    Public Function IsValid() As Boolean Implements Elribex.Foundation.Geometry.IPoint_and_Vector.IsValid, IPoint.IsValid
        Return Elribex.Foundation.Geometry.TwoD.Point_and_Vector.IsValid(Me)
    End Function
#End Region

#Region "IPoint_and_Vector_base"
    Public Sub Rotate(RotationAngle As Double) Implements IPoint_and_Vector.Rotate
        datastruct.Rotate(RotationAngle)
    End Sub

    Public Sub Add(a As Elribex.Foundation.Geometry.IVector) Implements IPoint_and_Vector_base.Add
        datastruct.Add(a)
    End Sub

    Public Sub Subtract(a As Elribex.Foundation.Geometry.IVector) Implements IPoint_and_Vector_base.Subtract
        datastruct.Subtract(a)
    End Sub

    Public Sub Multiply(a As Double) Implements IPoint_and_Vector_base.Multiply
        datastruct.Multiply(a)
    End Sub

    Public Sub Divide(a As Double) Implements IPoint_and_Vector_base.Divide
        datastruct.Divide(a)
    End Sub

    ''' <summary>
    ''' Returns the copy through the interface type, so callers need a cast to reach members that
    ''' only Point has.
    ''' </summary>
    Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector_base.Plus
        Dim result = New Point(Me)
        result.Add(a)
        Return result
    End Function

    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector_base.Minus
        Dim result = New Point(Me)
        result.Subtract(a)
        Return result
    End Function

    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_base.Times
        Dim result = New Point(Me)
        result.Multiply(a)
        Return result
    End Function

    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_base.DividedBy
        Dim result = New Point(Me)
        result.Divide(a)
        Return result
    End Function
#End Region

    ''' <summary>
    ''' Each of the shared Get helpers copies x and y into a new Point before changing it, so the
    ''' Point passed in is not modified.
    ''' </summary>
    Public Shared Function GetScaledPoint(Point As Point, ScaleFactor As Double) As Point

        Dim ScaledPoint As Point = New Point(Point.x, Point.y)

        ScaledPoint.Scale(ScaleFactor)

        Return ScaledPoint

    End Function

    Public Shared Function GetRotatedPoint(Point As Point, RotationAngle As Double) As Point

        Dim RotatedPoint As Point = New Point(Point.x, Point.y)

        RotatedPoint.Rotate(RotationAngle)

        Return RotatedPoint

    End Function

    Public Shared Function GetRotatedPoint(Point As Point, Center As Point, RotationAngle As Double) As Point

        Dim RotatedPoint As Point = New Point(Point.x, Point.y)

        RotatedPoint.RotateAroundPoint(Center, RotationAngle)

        Return RotatedPoint

    End Function

    Public Shared Function GetDistanceBetweenPoints(P0 As Point, P1 As Point) As Double

        Return P0.GetPointDistance(P1)

    End Function

'From Sedgewick:
    'division free, but possibility of over/underflow
    Function relTo(p As Point) As Point
        ' Example: (5,3).relTo((2,1)) = (3,2). area2 uses this to move a triangle so that Me sits
        ' at the origin.
        Return New Point(x - p.x, y - p.y)
    End Function

    '-- division free, but possibility of over/underflow
    Sub makeRelTo(p As Point)
        ' Unlike relTo, this changes the point itself.
        x -= p.x
        y -= p.y
    End Sub

    Function moved(x0 As Double, y0 As Double) As Point
        Return New Point(x + x0, y + y0)
    End Function

    Function reversed() As Point
        Return New Point(-x, -y)
    End Function

    Function isLower(p As Point) As Boolean
        ' Orders by y first and breaks ties with x. Example: (0,0).isLower((1,0)) is True because
        ' the y values are equal and 0 < 1.
        Return (y < p.y) Or (y = p.y And x < p.x)
    End Function

    '-- Manhattan or 1-norm
    Function mdist() As Double
        ' Example: (-3,4) gives 7.
        Return Math.Abs(x) + Math.Abs(y)
    End Function

    Function mdist(p As Point) As Double
        Return relTo(p).mdist
    End Function

    Function isFurther(p As Point) As Boolean
        ' Compares Manhattan lengths, not Euclidean ones. Example: (2,2) counts as further than
        ' (3,0) because 4 > 3, even though its Euclidean length, about 2.83, is shorter.
        Return mdist() > p.mdist
    End Function

    '-- true if this is ononline segment p0--p1
    Function isBetween(p0 As Point, p1 As Point) As Boolean
        ' Compares the Manhattan distance between the ends with the sum of the distances from this
        ' point to each end. The test holds whenever this point lies in the axis-aligned box
        ' spanned by p0 and p1, which matches the segment when the points are collinear, as in
        ' isConvex. Example: p0=(0,0), p1=(4,2), this=(2,1) gives 6 >= 3 + 3.
        Return p0.mdist(p1) >= mdist(p0) + mdist(p1)
    End Function

    '-- true if this makes a left turn from p0 to p1
    Function cross(p As Point) As Double
        ' Returns the z-component of the cross product: positive when p lies counterclockwise of
        ' this vector, zero when the two are collinear. Example: (1,0) and (0,1) give 1.
        Return x * p.y - p.x * y
    End Function

    Function isLess(p As Point) As Boolean
        ' This point counts as less when p lies counterclockwise of it, or when both are collinear
        ' (including opposite directions) and this point is further in Manhattan length.
        Dim a = cross(p)
        Return (a > 0) Or (a = 0 And isFurther(p))
    End Function

    '-- twice area of triangle p0---p1---this
    Function area2(p0 As Point, p1 As Point) As Double
        ' Shifts p0 and p1 so that this point is the origin, then takes the cross product of the
        ' shifted vectors. Example: this=(0,0), p0=(1,0), p1=(0,1) gives 1, a counterclockwise
        ' triangle of area 0.5.
        Return p0.relTo(Me).cross(p1.relTo(Me))
    End Function

    Function area2(g As Line) As Double
        ' Builds new Points from the line's endpoints before delegating.
        Return area2(New Point(g.P0), New Point(g.P1))
    End Function

    '-- true if this is strictly right of ray p0-->p1
    Function isRightOf(g As Line) As Boolean
        ' Example: ray (0,0)->(1,0) and this=(0,-1) give area2 = -1, so the point is right of the
        ' ray. Points on the ray's line give 0 and return False.
        Return area2(g) < 0
    End Function

    '-- true if strictly convex in the order p0-->this-->p1
    Function isConvex(p0 As Point, p1 As Point) As Boolean
        ' A negative area2 means the path p0 -> this -> p1 turns left at this point. Example:
        ' (0,0), (1,0), (1,1) gives -1. Collinear points count only when this point lies outside
        ' the box of p0 and p1.
        Dim a = area2(p0, p1)
        Return a < 0 Or (a = 0 And Not isBetween(p0, p1))
    End Function

    ''' <summary>
    ''' Polygon's point-in-polygon checks reach the structure's test through this function.
    ''' </summary>
    Public Shared Function IsPointInsidePolygon(Polygon() As Elribex.Foundation.Geometry.IPoint, Point As Elribex.Foundation.Geometry.IPoint) As Boolean

        Return Elribex.Foundation.Geometry.TwoD.Struct.Point.IsPointInsidePolygon(Polygon, Point)

    End Function

    Public Shared Operator +(p1 As Point, v2 As Vector) As Point

        Return New Point(p1.x + v2.x, p1.y + v2.y)

    End Operator

    Public Shared Operator -(p1 As Point, v2 As Vector) As Point

        Return New Point(p1.x - v2.x, p1.y - v2.y)

    End Operator

    ''' <summary>
    ''' Subtracting two points gives the Vector from p2 to p1, while subtracting a Vector from a
    ''' Point gives a Point.
    ''' </summary>
    Public Shared Operator -(p1 As Point, p2 As Point) As Vector

        Return New Vector(p1.x - p2.x, p1.y - p2.y)

    End Operator

    ''' <summary>
    ''' Compares exact Double values with no tolerance. Example: (0.1 + 0.2, 0) and (0.3, 0) are
    ''' unequal.
    ''' </summary>
    Public Shared Operator =(P1 As Point, P2 As Point) As Boolean

        Return ((P1.x = P2.x) AndAlso (P1.y = P2.y))

    End Operator

    Public Shared Operator <>(P1 As Point, P2 As Point) As Boolean

        Return Not (P1 = P2)

    End Operator

    Public Shared Operator *(P As Point, Factor As Double) As Point

        Return New Point(Factor * P.x, Factor * P.y)

    End Operator

    ''' <summary>
    ''' Divisor 0 gives infinities or NaN rather than an exception. Example: (3,0)/0 = (+∞, NaN),
    ''' which IsValid reports as False.
    ''' </summary>
    Public Shared Operator /(P As Point, Divisor As Double) As Point

        Return New Point(P.x / Divisor, P.y / Divisor)

    End Operator

End Class


End Namespace
