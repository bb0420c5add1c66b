' Models a one-dimensional point and vector as reference types that each hold a single coordinate
' x. Data, Val and Value all expose that coordinate: Data as a one-element array, and Val only at
' index 0. In-place methods mutate x. Plus, Minus, Times and DividedBy construct a new instance
' from Me and apply the matching in-place method to it. Point subtraction produces a Vector, and
' its Norm (absolute value) gives the distance between points.
Namespace OneD
    Namespace [Class]
        ''' <summary>
        ''' As a class, assignment shares the instance, so Scale, Translate or Add are visible
        ''' through every reference to the same Point.
        ''' </summary>
        Public Class Point
            Implements IPoint_readonly, IPoint
            ''' <summary>
            ''' The single stored coordinate, shared by Data, Val and Value.
            ''' </summary>
            Property x As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x

            Sub New(in_x As Double)
                x = in_x
            End Sub

            ''' <summary>
            ''' Copies x into a new object, so later changes to in_p do not affect this Point; a
            ''' Nothing argument throws NullReferenceException.
            ''' </summary>
            Sub New(in_p As IPoint_and_Vector)
                x = in_p.x
            End Sub

            Public Property Data As Double() Implements IPoint_and_Vector_readonly.Data, IPoint_and_Vector.Data
                Get
                    ' Each read returns a fresh array, so writes to it are not reflected in x.
                    Return {x}
                End Get
                Set(value As Double())
                    ' Reads only element 0 and ignores the rest; an empty array throws
                    ' IndexOutOfRangeException.
                    x = value(0)
                End Set
            End Property
            ''' <summary>
            ''' Accepts only index 0, the one component a 1D object has.
            ''' </summary>
            Private Function CheckValidIndex(index As Integer) As Boolean
                If index < 0 Then Return False
                If index > 0 Then Return False
                Return True
            End Function
            ''' <summary>
            ''' Index 0 reads or writes x; any other index throws the exception from ForcedException
            ''' before anything is written.
            ''' </summary>
            Public Property Val(index As Integer) As Double Implements IPoint_and_Vector_readonly.val, IPoint_and_Vector.val
                Get
                    If CheckValidIndex(index) Then Return x
                    Throw Basics.ExceptionThrower.ForcedException("invalid index")
                End Get
                Set(value As Double)
                    If CheckValidIndex(index) Then
                        x = value
                    Else
                        Throw Basics.ExceptionThrower.ForcedException("invalid index")
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Always 1, consistent with Data's length and with the single index Val accepts.
            ''' </summary>
            Public ReadOnly Property Count As Integer Implements IPoint_and_Vector_readonly.Count, IPoint_and_Vector.Count
                Get
                    Return 1
                End Get
            End Property

            ''' <summary>
            ''' _x backs the auto-implemented property x, so Value and x are the same number.
            ''' </summary>
            Public Property Value As Double Implements IPower_readonly(Of Double).Value, IPower(Of Double).Value
                Get
                    Return _x
                End Get
                Set(value As Double)
                    _x = value
                End Set
            End Property

            ''' <summary>
            ''' Both operands are dereferenced, so passing Nothing throws NullReferenceException.
            ''' Example: 7 minus 4 gives Vector(3).
            ''' </summary>
            Public Shared Operator -(a As Point, b As Point) As Vector
                Return New Vector(a.x - b.x)
            End Operator
            Public Overloads Shared Function Distance(a As Point, b As Point) As Double
                ' The difference can be negative; Norm below turns it into a non-negative
                ' distance, e.g. 4 and 7 give 3.
                Dim v As Vector = a - b
                Return v.Norm
            End Function

            ''' <summary>
            ''' Example: x = -4 gives 4.
            ''' </summary>
            Public Function GetOriginDistance() As Double
                Return Math.Abs(x)
            End Function
            ''' <summary>
            ''' Casts the argument to IPoint_and_Vector_readonly; arguments that do not implement it
            ''' throw InvalidCastException.
            ''' </summary>
            Public Function GetPointDistance(Point As IPoint_readonly) As Double
                Return Math.Abs(x - CType(Point, IPoint_and_Vector_readonly).x)
            End Function
            Public Overrides Function ToString() As String
                ' The Double result is converted implicitly to text.
                Return x
            End Function
            ''' <summary>
            ''' Example: x = 3 scaled by 0.5 gives 1.5; a factor of 0 moves the point to the origin.
            ''' </summary>
            Public Sub Scale(ScaleFactor As Double) Implements IPoint.Scale
                x *= ScaleFactor
            End Sub
            Public Sub Translate(Translation As IVector) Implements IPoint.Translate
                ' Only x of the translation is used; the argument must also implement
                ' IPoint_and_Vector.
                x += CType(Translation, IPoint_and_Vector).x
            End Sub
            Public Sub Add(a As IVector) Implements IPoint_and_Vector.Add
                x += CType(a, IPoint_and_Vector).x
            End Sub
            Public Sub Subtract(a As IVector) Implements IPoint_and_Vector.Subtract
                x -= CType(a, IPoint_and_Vector).x
            End Sub
            Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
                x *= a
            End Sub
            Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
                ' Division by zero follows Double semantics (Infinity or NaN) and does not throw.
                x /= a
            End Sub
            Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
                ' A new Point receives Me's coordinate and the addition is applied to it, so this
                ' instance is not modified; Minus, Times and DividedBy below follow the same
                ' pattern.
                Dim R As New Point(CType(Me, IPoint_and_Vector))
                R.Add(a)
                Return R
            End Function
            Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
                Dim R As New Point(CType(Me, IPoint_and_Vector))
                R.Subtract(a)
                Return R
            End Function
            Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
                Dim R As New Point(CType(Me, IPoint_and_Vector))
                R.Multiply(a)
                Return R
            End Function
            Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
                Dim R As New Point(CType(Me, IPoint_and_Vector))
                R.Divide(a)
                Return R
            End Function
            Public Function IsValid() As Boolean Implements IPoint_and_Vector.IsValid
                Throw New NotImplementedException
            End Function
            ''' <summary>
            ''' Equivalent to Multiply(-1).
            ''' </summary>
            Public Sub MirrorAtOrigin() Implements IPoint_and_Vector.MirrorAtOrigin
                x = -x
            End Sub
        End Class
        ''' <summary>
        ''' Holds one coordinate with the same index, Count and Data rules as Point. It implements
        ''' only IVector, adds Norm, and has no Translate or subtraction operator.
        ''' </summary>
        Public Class Vector
            Implements IVector
            Property x As Double Implements IPoint_and_Vector.x

            Sub New(in_x As Double)
                x = in_x
            End Sub

            ''' <summary>
            ''' Creates the vector from the origin to a point, or copies another vector; the source
            ''' is not shared afterwards.
            ''' </summary>
            Sub New(in_obj As IPoint_and_Vector)
                x = in_obj.x
            End Sub

#Region "IVector interface"
            Public Property Data As Double() Implements IPoint_and_Vector.Data
                Get
                    Return {x}
                End Get
                Set(value As Double())
                    x = value(0)
                End Set
            End Property
            Private Function CheckValidIndex(index As Integer) As Boolean
                If index < 0 Then Return False
                If index > 0 Then Return False
                Return True
            End Function
            ''' <summary>
            ''' Only index 0 is valid; other indexes throw, and a rejected set changes nothing.
            ''' </summary>
            Public Property Val(index As Integer) As Double Implements IPoint_and_Vector.val
                Get
                    If CheckValidIndex(index) Then Return x
                    Throw Basics.ExceptionThrower.ForcedException("invalid index")
                End Get
                Set(value As Double)
                    If CheckValidIndex(index) Then
                        x = value
                    Else
                        Throw Basics.ExceptionThrower.ForcedException("invalid index")
                    End If
                End Set
            End Property
            Public ReadOnly Property Count As Integer Implements IPoint_and_Vector.Count
                Get
                    Return 1
                End Get
            End Property
            ''' <summary>
            ''' Same storage as x, through its backing field _x.
            ''' </summary>
            Public Property Value As Double Implements IPower(Of Double).Value
                Get
                    Return _x
                End Get
                Set(value As Double)
                    _x = value
                End Set
            End Property
            Public Overrides Function ToString() As String
                Return x
            End Function
            ''' <summary>
            ''' Multiplies the component, e.g. 2 scaled by -3 gives -6.
            ''' </summary>
            Public Sub Scale(ScaleFactor As Double) Implements IVector.Scale
                x *= ScaleFactor
            End Sub
            Public Sub Add(a As IVector) Implements IPoint_and_Vector.Add
                x += CType(a, IPoint_and_Vector).x
            End Sub
            Public Sub Subtract(a As IVector) Implements IPoint_and_Vector.Subtract
                x -= CType(a, IPoint_and_Vector).x
            End Sub
            Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
                x *= a
            End Sub
            Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
                x /= a
            End Sub
            ''' <summary>
            ''' Builds a new Vector, so the original keeps its value; for example 2 plus 5 returns a
            ''' Vector of 7.
            ''' </summary>
            Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
                Dim R As New Vector(CType(Me, IPoint_and_Vector))
                R.Add(a)
                Return R
            End Function
            Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
                Dim R As New Vector(CType(Me, IPoint_and_Vector))
                R.Subtract(a)
                Return R
            End Function
            Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
                Dim R As New Vector(CType(Me, IPoint_and_Vector))
                R.Multiply(a)
                Return R
            End Function
            Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
                Dim R As New Vector(CType(Me, IPoint_and_Vector))
                R.Divide(a)
                Return R
            End Function
            ''' <summary>
            ''' Absolute value of the only component; Point.Distance uses this to turn a difference
            ''' into a distance.
            ''' </summary>
            Public Function Norm() As Double Implements IVector.Norm
                Return Math.Abs(x)
            End Function
            Public Function IsValid() As Boolean Implements IPoint_and_Vector.IsValid
                Throw New NotImplementedException
            End Function
            Public Sub MirrorAtOrigin() Implements IPoint_and_Vector.MirrorAtOrigin
                x = -x
            End Sub
            Public Sub Normalize() Implements IVectorCreator.Normalize
                Throw New NotImplementedException
            End Sub
#End Region
        End Class
    End Namespace
End Namespace
