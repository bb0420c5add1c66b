' Represents a mutable 2D displacement with a length, normalisation, dot and perp-dot products,
' and the same interface arithmetic as the point types. Point subtraction produces it and Point +
' Vector consumes it. Normalize scales in place by 1 / Norm, while both GetNormalized versions
' copy first and normalise the copy. Rotate routes through Point.Rotate and copies the result
' back.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Geometry.TwoD

Namespace TwoD.Struct

Public Structure Vector
    Implements IVector


    Public Property x As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x
    Public Property y As Double Implements IPoint_and_Vector_readonly.y, IPoint_and_Vector.y

#Region "Konstruktoren"

    Public Sub New(in_x As Double, in_y As Double)
        x = in_x
        y = in_y
    End Sub

    Public Sub New(in_obj As IPoint_and_Vector)
        x = in_obj.x
        y = in_obj.y
    End Sub

#End Region

#Region "Typumwandlung"

    ''' <summary>
    ''' The getter returns a fresh {x, y} array; the setter needs at least two elements.
    ''' </summary>
    Public Property Data As Double() Implements IPoint_and_Vector_readonly.Data, IPoint_and_Vector.Data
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
    ''' Index 0 is x and 1 is y; any other index throws through ExceptionThrower.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IPoint_and_Vector_readonly.Val, IPoint_and_Vector.Val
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

    Public ReadOnly Property Count As Integer Implements IPoint_and_Vector_readonly.Count, IPoint_and_Vector.Count
        Get
            Return 2
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return x & "; " & y
    End Function

#End Region

#Region "Manipulation"

    Public Sub MirrorAtOrigin() Implements IVector.MirrorAtOrigin
        x = -x
        y = -y
    End Sub

    Public Sub MirrorAtXAxis()
        y = -y
    End Sub
    Public Sub MirrorAtYAxis()
        x = -x
    End Sub
    Public Sub Scale(ScaleFactor As Double) Implements IVector.Scale
        x = x * ScaleFactor
        y = y * ScaleFactor
    End Sub

#End Region

#Region "BezugOrigin"

    Public Function Norm() As Double Implements IVector.Norm
        ' Euclidean length, e.g. (3, 4) gives 5.
        Return (x * x + y * y) ^ 0.5
    End Function
    Public Function GetNormalized() As IVector Implements IVector.GetNormalized
        Dim vec As New Vector(Me.x, Me.y)
        vec.Normalize()
        Return vec
    End Function
    Public Sub Normalize() Implements IVector.Normalize
        ' For (3, 4) this multiplies by 1 / 5 and gives (0.6, 0.8). A zero vector gives 1 / 0 =
        ' Infinity, and 0 * Infinity = NaN, so both components become NaN and nothing throws.
        Me.Scale(1 / Norm)
    End Sub


    Public Function GetAngleReOrigin() As Double Implements IVector.GetAngleReOrigin
        Return Point_and_Vector.GetAngleReOrigin(Me)
    End Function

    Public Function IsValid() As Boolean Implements IVector.IsValid
        Return Point_and_Vector.IsValid(Me)
    End Function

    Public Sub Rotate(RotationAngle As Double) Implements IVector.Rotate
        'Wegen Übergabe by Reference
        Dim vec As New Point(Me.x, Me.y)
        ' Same turn as Point: radians, with (1, 0) going to (0, -1) at pi/2.
        vec.Rotate(RotationAngle)
        Me.x = vec.x
        Me.y = vec.y
    End Sub

#End Region

#Region "Operatoren"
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
        ' Copies Me through the interface constructor, so the sum is a new Vector and Me stays
        ' unchanged.
        Dim vec As New Vector(Me)
        vec.Add(a)
        Return vec
    End Function
    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
        Dim vec As New Vector(Me)
        vec.Subtract(a)
        Return vec
    End Function
    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
        Dim vec As New Vector(Me)
        vec.Multiply(a)
        Return vec
    End Function
    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
        Dim vec As New Vector(Me)
        vec.Divide(a)
        Return vec
    End Function

    Public Shared Function GetNormalized(v As Vector) As Vector
        Dim VectorAsNormalized As New Vector(v)
        VectorAsNormalized.Normalize()
        Return VectorAsNormalized
    End Function

    ''' <summary>
    ''' Returns a new vector and leaves v unchanged, unlike the instance method Scale, e.g. (1, 2)
    ''' with f = 3 gives (3, 6).
    ''' </summary>
    Public Shared Function GetScale(v As Vector, f As Double) As Vector
        Return New Vector(v.x * f, v.y * f)
    End Function


    Public Shared Function Dot(a As Vector, b As Vector) As Double
        ' Uses the * operator defined below.
        Return a * b
    End Function
    Public Shared Function PerpDot(a As Vector, b As Vector) As Double
        ' The z component of the 3D cross product; it is positive when b turns counterclockwise
        ' from a, e.g. a = (1, 0) and b = (0, 1) give 1, and 0 means the two are parallel.
        Return (a.x * b.y - a.y * b.x)
    End Function
    Public Shared Operator *(a As Vector, b As Vector) As Double
        Return (a.x * b.x) + (a.y * b.y)
    End Operator
    ''' <summary>
    ''' Exact comparison of both components; NaN components make a vector unequal to itself.
    ''' </summary>
    Public Shared Operator =(V1 As Vector, V2 As Vector) As Boolean
        Return Not V1 <> V2
    End Operator
    Public Shared Operator <>(V1 As Vector, V2 As Vector) As Boolean
        Return V1.x <> V2.x OrElse Not V1.y = V2.y
    End Operator
#End Region


End Structure

End Namespace
