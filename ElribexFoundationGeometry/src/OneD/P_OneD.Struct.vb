' Models a one-dimensional point and vector as value types whose only state is the coordinate x.
' Data, Val and Value are further views of that same coordinate: Data is a one-element array and
' Val accepts only index 0. In-place methods such as Add, Scale and Divide change x directly.
' Plus, Minus, Times and DividedBy copy the instance first and apply the matching in-place method
' to the copy. Subtracting two Points gives a Vector, and the Vector's Norm (the absolute value)
' turns that difference into a distance.
Namespace OneD
    Namespace Struct
        ''' <summary>
        ''' Because this is a structure, assigning a Point copies its coordinate, so Scale or Add
        ''' change only the variable they are called on. A call made through an interface reference
        ''' changes the boxed copy, not the original variable.
        ''' </summary>
        Public Structure Point
            Implements IPoint_readonly, IPoint
            ''' <summary>
            ''' This is the only stored value; every other member reads or writes it.
            ''' </summary>
            Property x As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x
            Sub New(in_x As Double)
                x = in_x
            End Sub
            ''' <summary>
            ''' Copies the coordinate from any IPoint_and_Vector, so a Vector can be turned into a
            ''' Point at the same position; a Nothing argument throws NullReferenceException.
            ''' </summary>
            Sub New(in_p As IPoint_and_Vector)
                x = in_p.x
            End Sub
            Public Property Data As Double() Implements IPoint_and_Vector_readonly.Data, IPoint_and_Vector.Data
                Get
                    ' A new array is built on each read, so changing the returned array leaves x
                    ' untouched.
                    Return {x}
                End Get
                Set(value As Double())
                    ' Only the first element is used and any extra elements are ignored; an empty
                    ' array throws IndexOutOfRangeException and Nothing throws
                    ' NullReferenceException.
                    x = value(0)
                End Set
            End Property
            ''' <summary>
            ''' With a single component, 0 is the only accepted index; for example -1 and 1 both
            ''' return False.
            ''' </summary>
            Private Function CheckValidIndex(index As Integer) As Boolean
                If index < 0 Then Return False
                If index > 0 Then Return False
                Return True
            End Function
            ''' <summary>
            ''' Index 0 maps to x. Any other index throws the exception built by ForcedException, in
            ''' both the getter and the setter, so a rejected set leaves x unchanged.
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
            ''' Fixed at 1, which matches the length of Data and the single index that Val accepts.
            ''' </summary>
            Public ReadOnly Property Count As Integer Implements IPoint_and_Vector_readonly.Count, IPoint_and_Vector.Count
                Get
                    Return 1
                End Get
            End Property

            ''' <summary>
            ''' _x is the backing field of the auto-implemented property x, so Value is another name
            ''' for the same coordinate.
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
            ''' The difference of two points is a displacement. For example, 5 minus 2 gives
            ''' Vector(3) and 2 minus 5 gives Vector(-3).
            ''' </summary>
            Public Shared Operator -(a As Point, b As Point) As Vector
                Return New Vector(a.x - b.x)
            End Operator
            ''' <summary>
            ''' Because Norm takes the absolute value, the order of the arguments does not matter:
            ''' Distance(2, 5) and Distance(5, 2) both give 3.
            ''' </summary>
            Public Overloads Shared Function Distance(a As Point, b As Point) As Double
                Return (a - b).Norm
            End Function

            Public Function GetOriginDistance() As Double
                Return Math.Abs(x)
            End Function
            ''' <summary>
            ''' The argument is cast to IPoint_and_Vector_readonly, so an object that does not
            ''' implement that interface throws InvalidCastException. The result is the absolute
            ''' difference, e.g. 1 and -3 give 4.
            ''' </summary>
            Public Function GetPointDistance(Point As IPoint_readonly) As Double
                Return Math.Abs(x - CType(Point, IPoint_and_Vector_readonly).x)
            End Function
            ''' <summary>
            ''' The Double is converted implicitly to its string form.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return x
            End Function
            ''' <summary>
            ''' For example, x = 3 with factor -2 gives -6. A factor of 0 moves the point to the
            ''' origin.
            ''' </summary>
            Public Sub Scale(ScaleFactor As Double) Implements IPoint.Scale
                x *= ScaleFactor
            End Sub
            ''' <summary>
            ''' Only the x of the vector is used, and the vector must also implement
            ''' IPoint_and_Vector or the cast fails; Add below does the same.
            ''' </summary>
            Public Sub Translate(Translation As IVector) Implements IPoint.Translate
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
            ''' <summary>
            ''' Follows Double rules, so dividing by zero gives Infinity (or NaN for 0/0) instead of
            ''' throwing.
            ''' </summary>
            Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
                x /= a
            End Sub
            ''' <summary>
            ''' CType(Me, ...) boxes a copy and R is built from it, so Me keeps its value. For
            ''' example, x = 3 plus a vector of 2 returns a new Point at 5 while this one stays at
            ''' 3.
            ''' </summary>
            Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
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
            ''' Same effect as Multiply(-1): 4 becomes -4.
            ''' </summary>
            Public Sub MirrorAtOrigin() Implements IPoint_and_Vector.MirrorAtOrigin
                x = -x
            End Sub
        End Structure
        ''' <summary>
        ''' Stores one coordinate under the same index and Data rules as Point, but implements only
        ''' IVector. It adds Norm, has no Translate and no subtraction operator, and is also copied
        ''' on assignment.
        ''' </summary>
        Public Structure Vector
            Implements IVector
            Property x As Double Implements IPoint_and_Vector.x

            Sub New(in_x As Double)
                x = in_x
            End Sub

            ''' <summary>
            ''' Lets a Point be turned into a Vector: the vector from the origin to that point has
            ''' the same x.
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
            ''' Index 0 is the only valid index. Any other value throws in both directions and
            ''' leaves x unchanged.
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
            ''' Reads and writes the backing field of x, so it always equals x.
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
            ''' Same effect as Multiply; a negative factor reverses the direction.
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
            ''' Returns a Vector, not a Point, built from a boxed copy of Me, so the original is
            ''' unchanged.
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
            ''' The length of a one-dimensional vector is its absolute value, e.g. -3 gives 3;
            ''' Point.Distance relies on this.
            ''' </summary>
            Public Function Norm() As Double Implements IVectorCreator.Norm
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
        End Structure
    End Namespace
End Namespace
