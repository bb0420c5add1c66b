' Represents a mutable 2D point whose x and y can also be read as a two-element array or by index.
' It combines with Vector through operators: subtracting two points gives a Vector, and adding a
' Vector gives a Point. The in-place members (Add, Scale, Rotate, the mirrors) change only the
' copy they are called on, because this is a structure; a point read from a property or a list
' must be written back. Plus, Minus, Times and DividedBy copy Me first and return the changed
' copy. Angle and validity queries go to shared helpers in Point_and_Vector and
' Geometry.TwoD.Point.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Element.Struct.Tupel

Namespace TwoD.Struct

Public Structure Point
    Implements IPoint


    Public Property x As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x
    Public Property y As Double Implements IPoint_and_Vector_readonly.y, IPoint_and_Vector.y

#Region "Konstruktoren"

    Public Sub New(in_x As Double, in_y As Double)
        x = in_x
        y = in_y
    End Sub

    Public Sub New(in_p As IPoint_and_Vector)
        x = in_p.x
        y = in_p.y
    End Sub

#End Region

#Region "Typumwandlung"

    ''' <summary>
    ''' The getter builds a new array on each call, so writing into it leaves the point unchanged;
    ''' the setter reads only elements 0 and 1, so a shorter array throws and extra elements are
    ''' ignored.
    ''' </summary>
    Public Property Data As Double() Implements IPoint.Data, IPoint_and_Vector_readonly.Data
        Get
            Return {x, y}
        End Get
        Set(value As Double())
            x = value(0)
            y = value(1)
        End Set
    End Property

    Private Function CheckValidIndex(index As Integer) As Boolean
        If index < 0 Then Return False
        If index > 2 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Index 0 is x and 1 is y; any other index throws through ExceptionThrower in both get and
    ''' set.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IPoint.Val, IPoint_and_Vector_readonly.Val
        Get
            Select Case index
                Case 0
                    Return x
                Case 1
                    Return y
                Case Else
                    Throw ExceptionThrower.ForcedException("invalid index")
            End Select
        End Get
        Set(value As Double)
            Select Case index
                Case 0
                    x = value
                Case 1
                    y = value
                Case Else
                    Throw ExceptionThrower.ForcedException("invalid index")
            End Select
        End Set
    End Property

    Public ReadOnly Property Count As Integer Implements IPoint.Count, IPoint_and_Vector_readonly.Count
        Get
            Return 2
        End Get
    End Property

#End Region

#Region "Operatoren"
    Public Shared Operator +(a As Point, b As Vector) As Point
        Return New Point(a.x + b.x, a.y + b.y)
    End Operator
    ''' <summary>
    ''' Together with the + operator above, P + (Q - P) gives back Q.
    ''' </summary>
    Public Shared Operator -(a As Point, b As Point) As Vector
        Return New Vector(a.x - b.x, a.y - b.y)
    End Operator
    ''' <summary>
    ''' Dot product of the two position vectors, e.g. (1, 2) * (3, 4) = 3 + 8 = 11.
    ''' </summary>
    Public Shared Operator *(a As Point, b As Point) As Double
        Return (a.x * b.x) + (a.y * b.y)
    End Operator

    ''' <summary>
    ''' Comparison is exact, with no tolerance; a point holding NaN is unequal even to itself,
    ''' because NaN &lt;&gt; NaN is True.
    ''' </summary>
    Public Shared Operator =(P1 As Point, P2 As Point) As Boolean
        Return Not P1 <> P2
    End Operator
    Public Shared Operator <>(P1 As Point, P2 As Point) As Boolean
        Return P1.x <> P2.x OrElse Not P1.y = P2.y
    End Operator

    Public Shared Function Distance(a As Point, b As Point) As Double
        Return (a - b).Norm()
    End Function
    Public Function GetOriginDistance() As Double Implements IPoint.GetOriginDistance
        ' Distance from (0, 0), e.g. (3, 4) gives 5.
        Return ((Me.x ^ 2) + (Me.y ^ 2)) ^ 0.5
    End Function
    Public Function GetPointDistance(Point As IPoint_readonly) As Double Implements IPoint.GetPointDistance
        Return (((Me.x - Point.x) ^ 2) + (Me.y - Point.y) ^ 2) ^ 0.5
    End Function
#End Region

#Region "Manipulation"
    Public Overrides Function ToString() As String
        Return x & "; " & y
    End Function


    Public Sub MirrorAtOrigin() Implements IPoint.MirrorAtOrigin
        x = -x
        y = -y
    End Sub

    Public Sub MirrorAtXAxis()
        y = -y
    End Sub
    Public Sub MirrorAtYAxis()
        x = -x
    End Sub
    Public Sub Scale(ScaleFactor As Double) Implements IPoint.Scale
        x = x * ScaleFactor
        y = y * ScaleFactor
    End Sub


#End Region

#Region "BezugOrigin"

    ''' <summary>
    ''' At the origin Norm is 0, so the unit vector comes out as NaN in both components rather than
    ''' as an exception.
    ''' </summary>
    Public Function GetNormalized() As IVector Implements IPoint.GetNormalized
        Dim vec As New Vector(Me.x, Me.y)
        Return vec.GetNormalized()
    End Function
    Public Function GetAngleRePoint(Point As IPoint) As Double Implements IPoint.GetAngleRePoint
        ' The other point goes first and Me second.
        Return Geometry.TwoD.Point.GetAngleRePoint(Point, Me)
    End Function
    Public Function GetAngleReOrigin() As Double Implements IPoint.GetAngleReOrigin
        Return Point_and_Vector.GetAngleReOrigin(Me)
    End Function
    Public Sub Translate(Translation As IVector) Implements IPoint.Translate
        Me.x += Translation.x
        Me.y += Translation.y
    End Sub

    Public Sub Rotate(RotationAngle As Double) Implements IPoint.Rotate
        'On the Mathematics of Rotating Objects
        Dim s As Double = Math.Sin(RotationAngle)
        Dim c As Double = Math.Cos(RotationAngle)
        ' The angle is in radians, and nx and ny are both computed before assignment because ny
        ' still needs the original x. Example: (1, 0) rotated by pi/2 gives s = 1 and c = 0, so
        ' the result is (0, -1).
        Dim nx As Double = c * Me.x + s * Me.y
        Dim ny As Double = -s * Me.x + c * Me.y
        Me.x = nx
        Me.y = ny
    End Sub
    Public Sub RotateAroundPoint(Center As IPoint, RotationAngle As Double) Implements IPoint.RotateAroundPoint
        ' Always throws NotImplementedException; callers that need this must rotate some other
        ' way.
        Throw New NotImplementedException("Dieser Auruf hat nicht den gewünschten Effekt, weil nicht mit der Referenz des Strukts gearbeitet wird.")
    End Sub

#End Region

#Region "Operatoren"
    Public Function IsValid() As Boolean Implements IPoint.IsValid, IPoint_and_Vector.IsValid
        Return Point_and_Vector.IsValid(Me)
    End Function
    Public Sub Add(a As IVector) Implements IPoint_and_Vector.Add
        Me.x += a.x
        Me.y += a.y
    End Sub
    Public Sub Subtract(a As IVector) Implements IPoint_and_Vector.Subtract
        Me.x -= a.x
        Me.y -= a.y
    End Sub
    Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
        Me.x *= a
        Me.y *= a
    End Sub
    Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
        Me.x /= a
        Me.y /= a
    End Sub

    Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
        ' The copy goes through the IPoint_and_Vector constructor, so Me is left unchanged and the
        ' result is returned boxed.
        Dim vec As New Point(Me)
        vec.Add(a)
        Return vec
    End Function
    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
        Dim vec As New Point(Me)
        vec.Subtract(a)
        Return vec
    End Function
    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
        Dim vec As New Point(Me)
        vec.Multiply(a)
        Return vec
    End Function
    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
        Dim vec As New Point(Me)
        vec.Divide(a)
        Return vec
    End Function

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' Even-odd test: a horizontal ray from the point is cast to the right, and the flag flips at
    ''' each polygon edge it crosses. An odd count leaves it True, meaning inside.
    ''' </summary>
    Public Shared Function IsPointInsidePolygon(Polygon() As IPoint, Point As IPoint) As Boolean
        Dim LocationOutside As Boolean = False
        ' P2 trails P1 by one vertex and starts at the last one, so the first edge checked is the
        ' closing edge from the last vertex to the first. An empty polygon skips the loop and
        ' returns False.
        Dim P2 As Integer = Polygon.Length - 1
        Dim x As Double = Point.x
        Dim y As Double = Point.y
        For P1 As Integer = 0 To Polygon.Length - 1
            Dim Bx As Double = Polygon(P2).x
            Dim By As Double = Polygon(P2).y
            Dim ax As Double = Polygon(P1).x
            Dim ay As Double = Polygon(P1).y

            ' The half-open test counts a vertex lying exactly at height y for only one of its two
            ' edges. It also skips horizontal edges, so By - ay is never zero in the division,
            ' which AndAlso reaches only afterwards. For the square (0,0),(2,0),(2,2),(0,2) and
            ' the point (1,1), only the edge at x = 2 lies to the right, so the result is True.
            If ((ay <= y AndAlso y < by) OrElse
                (by <= y AndAlso y < ay)) AndAlso
                    (x < (Bx - ax) * (y - ay) / (By - ay) + ax) Then
                LocationOutside = Not LocationOutside
            End If
            P2 = P1
        Next
        Return LocationOutside

    End Function

#End Region

End Structure



End Namespace
