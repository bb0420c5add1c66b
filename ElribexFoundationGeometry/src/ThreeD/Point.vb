' Defines a mutable value type for a 3D position whose coordinates live in a single Datastruct
' field. Its properties, in-place methods, value-returning functions and operators read or write
' that field and hand the arithmetic to Datastruct's shared routines. Most operations come in
' pairs: an I-suffixed version mapped to an IPoint or IPoint_and_Vector member that takes any
' readonly vector, and a concrete overload that takes a Vector and reaches its dat field directly.
' Point minus Point yields a Vector, Point plus or minus a vector yields a Point, and Point times
' Point is the dot product. Because Point is a Structure, assignment copies the coordinates, and a
' mutating call changes only the copy it runs on, or the boxed instance when reached through an
' interface.
#Region "Imports"

Imports Elribex.Foundation.Basics

#End Region ' "Imports"

Namespace ThreeD


Namespace Struct


#Region "Public Types"

    Public Structure Point
        Implements IPoint

#Region "Sub New"

        ''' <summary>
        ''' Sole storage of the three coordinates; Friend access lets code in the assembly pass it
        ''' ByRef to Datastruct routines, as the methods below do.
        ''' </summary>
        Friend dat As Geometry.ThreeD.Datastruct

#Region "Concrete Interface Implementation"


        ''' <summary>
        ''' Each coordinate property passes straight through to dat with no validation, so NaN or
        ''' Infinity can be stored and only IsValid reports it.
        ''' </summary>
        Public Property x As Double Implements IPoint_and_Vector.x, IPoint_and_Vector_readonly.x
            Set(value As Double)
                dat.x = value
            End Set
            Get
                Return dat.x
            End Get
        End Property


        Public Property y As Double Implements IPoint_and_Vector.y, IPoint_and_Vector_readonly.y
            Set(value As Double)
                dat.y = value
            End Set
            Get
                Return dat.y
            End Get
        End Property


        Public Property z As Double Implements IPoint_and_Vector.z, IPoint_and_Vector_readonly.z
            Set(value As Double)
                dat.z = value
            End Set
            Get
                Return dat.z
            End Get
        End Property

#End Region


        Public Sub New(in_x As Double, in_y As Double, in_z As Double)
            dat.x = in_x
            dat.y = in_y
            dat.z = in_z
        End Sub


        ''' <summary>
        ''' Copies the three fields of indat; ByRef avoids copying the argument, and indat is only
        ''' read.
        ''' </summary>
        Public Sub New(ByRef indat As Datastruct)
            dat.x = indat.x
            dat.y = indat.y
            dat.z = indat.z
        End Sub


        ''' <summary>
        ''' Copies coordinates from any readonly point or vector, so a Vector can become a Point
        ''' with the same components.
        ''' </summary>
        Public Sub New(in_p As IPoint_and_Vector_readonly)
            dat.x = in_p.x
            dat.y = in_p.y
            dat.z = in_p.z
        End Sub

#End Region ' "Sub New"



#Region "Properties"

        ''' <summary>
        ''' The getter returns a fresh 3-element array, so writing into it does not change the
        ''' point. The setter reads indices 0 to 2 and ignores any further elements, and a shorter
        ''' array raises IndexOutOfRangeException.
        ''' </summary>
        Public Property Data() As Double() Implements IPoint_base.Data
            Get
                Dim ret(2) As Double
                ret(0) = dat.x
                ret(1) = dat.y
                ret(2) = dat.z
                Return ret
            End Get
            Set(value As Double())
                dat.x = value(0)
                dat.y = value(1)
                dat.z = value(2)
            End Set
        End Property


        Private Function CheckValidIndex(ByVal index As Integer) As Boolean
            If index < 0 Then Return False
            If index > 2 Then Return False
            Return True
        End Function


        ''' <summary>
        ''' Index 0, 1 or 2 maps to x, y or z; any other index throws the exception produced by
        ''' ExceptionThrower.ForcedException, on get and on set alike.
        ''' </summary>
        Public Property Val(ByVal index As Integer) As Double Implements IPoint_base.Val
            Get
                Select Case index
                    Case 0
                        Return dat.x
                    Case 1
                        Return dat.y
                    Case 2
                        Return dat.z
                    Case Else
                        Throw ExceptionThrower.ForcedException("invalid index")
                End Select
            End Get
            Set(value As Double)
                Select Case index
                    Case 0
                        dat.x = value
                    Case 1
                        dat.y = value
                    Case 2
                        dat.z = value
                    Case Else
                        Throw ExceptionThrower.ForcedException("invalid index")
                End Select
            End Set
        End Property


        ''' <summary>
        ''' Fixed at 3, matching the valid Val indices 0 to 2.
        ''' </summary>
        Public ReadOnly Property Count As Integer Implements IPoint_base_readonly.Count
            Get
                Return 3
            End Get
        End Property

#End Region ' "Properties"

#Region "Methods"

        ''' <summary>
        ''' Me is boxed as IPoint_and_Vector for the shared check, which only reads the coordinates.
        ''' </summary>
        Public Function IsValid() As Boolean Implements IPoint_base_readonly.IsValid
            Return Point_and_Vector.IsValid(Me)
        End Function


        ''' <summary>
        ''' CStr formats with the current culture, e.g. (1.5, 2, 3) gives "1.5; 2; 3", or "1,5; 2;
        ''' 3" under a comma-decimal culture; the "; " separator keeps the numbers apart in both
        ''' cases.
        ''' </summary>
        Public Overrides Function ToString() As String Implements IPoint_and_Vector_readonly.ToString
            Return CStr(x) & "; " & CStr(y) & "; " & CStr(z)
        End Function


        ''' <summary>
        ''' Euclidean length of the position vector, e.g. (3,4,0) gives 5.
        ''' </summary>
        Public Function GetOriginDistance() As Double Implements IPoint_readonly.GetOriginDistance
            Return Datastruct.Norm(dat)
        End Function


        ''' <summary>
        ''' Returns the position vector scaled to length 1 as a new Vector boxed in IVector, leaving
        ''' the point unchanged. A point at the origin yields NaN components because
        ''' Datastruct.Normalized divides by a zero norm.
        ''' </summary>
        Public Function GetNormalizedI() As IVector Implements IPoint_and_Vector_readonly.GetNormalized
            Dim temp As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(temp)
        End Function


        ''' <summary>
        ''' Same result as GetNormalizedI, but typed as Vector so no boxing occurs.
        ''' </summary>
        Public Function GetNormalized() As Vector
            Dim temp As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(temp)
        End Function


        Public Sub MirrorAtOrigin() Implements IPoint.MirrorAtOrigin
            Datastruct.MirrorAtOrigin(dat)
        End Sub


        ''' <summary>
        ''' Keeps x and negates y and z, e.g. (1,2,3) becomes (1,-2,-3); the Y and Z variants
        ''' likewise keep only their own axis, and MirrorAtOrigin negates all three.
        ''' </summary>
        Public Sub MirrorAtXAxis() Implements IPoint.MirrorAtXAxis
            Datastruct.MirrorAtXAxis(dat)
        End Sub


        Public Sub MirrorAtYAxis() Implements IPoint.MirrorAtYAxis
            Datastruct.MirrorAtYAxis(dat)
        End Sub


        Public Sub MirrorAtZAxis() Implements IPoint.MirrorAtZAxis
            Datastruct.MirrorAtZAxis(dat)
        End Sub


        ''' <summary>
        ''' Scale and Multiply both multiply every coordinate in place by the factor. Divide divides
        ''' instead, so a zero divisor leaves ±Infinity or NaN rather than throwing.
        ''' </summary>
        Public Sub Scale(scaleFactor As Double) Implements IPoint.Scale
            Datastruct.MultiplyBy(dat, scaleFactor)
        End Sub


        Public Sub Multiply(a As Double) Implements IPoint.Multiply
            Datastruct.MultiplyBy(dat, a)
        End Sub


        Public Sub Divide(a As Double) Implements IPoint.Divide
            Datastruct.DivideBy(dat, a)
        End Sub

        ''' <summary>
        ''' The interface overload reads the argument through its x, y and z properties; the Vector
        ''' overload below adds the other struct's dat field directly.
        ''' </summary>
        Public Sub AddI(a As IVector_readonly) Implements IPoint_and_Vector.Add
            Datastruct.AddI(dat, a)
        End Sub


        Public Sub Add(a As Vector)
            Datastruct.Add(dat, a.dat)
        End Sub


        Public Sub SubtractI(a As IVector_readonly) Implements IPoint_and_Vector.Subtract
            Datastruct.SubtractI(dat, a)
        End Sub


        Public Sub Subtract(a As Vector)
            Datastruct.Subtract(dat, a.dat)
        End Sub


        ''' <summary>
        ''' Adds the translation component-wise through the property setters, giving the same result
        ''' as AddI.
        ''' </summary>
        Public Sub Translate(translation As IVector_readonly) Implements IPoint.Translate
            x += translation.x
            y += translation.y
            z += translation.z
        End Sub


        ''' <summary>
        ''' Resolves to the Point-minus-IPoint_readonly operator, so the result is the vector from a
        ''' to Me, boxed as IVector_readonly.
        ''' </summary>
        Public Function Difference(a As IPoint_readonly) As IVector_readonly Implements IPoint_readonly.Difference
            Return Me - a
        End Function


        ''' <summary>
        ''' Length of Me minus point, e.g. (1,2,3) to (4,6,3) gives sqrt(9 + 16 + 0) = 5.
        ''' </summary>
        Public Function GetPointDistanceI(point As IPoint_readonly) As Double Implements IPoint_readonly.GetPointDistance
            Return (Me - point).Norm
        End Function


        ''' <summary>
        ''' Computes the same distance on the raw fields; ByRef avoids copying the argument, which
        ''' is only read.
        ''' </summary>
        Public Function GetPointDistance(ByRef point As Point) As Double
            Return Datastruct.Distance(dat, point.dat)
        End Function


        ''' <summary>
        ''' res starts zeroed, Datastruct.PlusI overwrites all three fields through ByRef, and the
        ''' new Point is then boxed as IPoint_and_Vector; Me is left unchanged. The Minus, Times and
        ''' DividedBy pairs below follow the same pattern.
        ''' </summary>
        Public Function PlusI(a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Plus
            Dim res As Point
            Datastruct.PlusI(Me.dat, a, res.dat)
            Return res
        End Function


        Public Function Plus(a As Vector) As Point
            Dim res As Point
            Datastruct.Plus(Me.dat, a.dat, res.dat)
            Return res
        End Function


        Public Function MinusI(a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Minus
            Dim res As Point
            Datastruct.MinusI(Me.dat, a, res.dat)
            Return res
        End Function


        Public Function Minus(a As Vector) As Point
            Dim res As Point
            Datastruct.Minus(Me.dat, a.dat, res.dat)
            Return res
        End Function


        Public Function TimesI(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Times
            Dim res As Point
            Datastruct.Times(a, dat, res.dat)
            Return res
        End Function


        Public Function Times(a As Double) As Point
            Dim res As Point
            Datastruct.Times(a, Me.dat, res.dat)
            Return res
        End Function


        ''' <summary>
        ''' Dividing by 0 does not throw: nonzero components become ±Infinity and zero components
        ''' become NaN, which IsValid then reports.
        ''' </summary>
        Public Function DividedByI(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.DividedBy
            Dim res As Point
            Datastruct.DividedBy(dat, a, res.dat)
            Return res
        End Function


        Public Function DividedBy(a As Double) As Point
            Dim res As Point
            Datastruct.DividedBy(dat, a, res.dat)
            Return res
        End Function

#End Region ' "Methods"

#Region "Shared" 'Methods"

        ''' <summary>
        ''' Shared form of the field-level distance, so neither point has to be the receiver.
        ''' </summary>
        Public Shared Function Distance(a As Point, b As Point) As Double
            Return Datastruct.Distance(a.dat, b.dat)
        End Function


        Public Shared Function GetNormalized(p As Point) As Vector
            Return New Vector(Datastruct.Normalized(p.dat))
        End Function


        ''' <summary>
        ''' Treats both points as position vectors and returns their cross product as a Point, e.g.
        ''' (1,0,0) and (0,1,0) give (0,0,1).
        ''' </summary>
        Public Shared Function GetCrossProduct(p1 As Point, p2 As Point) As Point

            Dim res As Point
            Datastruct.GetCrossProduct(p1.dat, p2.dat, res.dat)
            Return res

        End Function

#End Region ' "Sub New"

#Region "Operators"

        ''' <summary>
        ''' Point plus vector is a Point; an interface operand is read through its properties, while
        ''' a Vector operand is read through its dat field.
        ''' </summary>
        Public Shared Operator +(a As Point, b As IVector_readonly) As Point
            Dim res As Point
            Datastruct.PlusI(a.dat, b, res.dat)
            Return res
        End Operator

        Public Shared Operator +(a As Point, b As Vector) As Point
            Dim res As Point
            Datastruct.Plus(a.dat, b.dat, res.dat)
            Return res
        End Operator

        Public Shared Operator -(a As Point, b As IVector_readonly) As Point
            Dim res As Point
            Datastruct.MinusI(a.dat, b, res.dat)
            Return res
        End Operator

        Public Shared Operator -(a As Point, b As Vector) As Point
            Dim res As Point
            Datastruct.Minus(a.dat, b.dat, res.dat)
            Return res
        End Operator

        ''' <summary>
        ''' Point minus any readonly point is a Vector; Difference and GetPointDistanceI resolve to
        ''' this overload.
        ''' </summary>
        Public Shared Operator -(a As Point, b As IPoint_readonly) As Vector
            Dim res As Vector
            Datastruct.MinusI(a.dat, b, res.dat)
            Return res
        End Operator

        Public Shared Operator -(a As Point, b As Point) As Vector
            Dim res As Vector
            Datastruct.Minus(a.dat, b.dat, res.dat)
            Return res
        End Operator

        ''' <summary>
        ''' Dot product of the two position vectors, not a component-wise product, e.g. (1,2,3) *
        ''' (4,5,6) = 32.
        ''' </summary>
        Public Shared Operator *(a As Point, b As Point) As Double
            Return Datastruct.Dot(a.dat, b.dat)
        End Operator

        ''' <summary>
        ''' Only the scalar-on-the-left form is declared here, so 2 * p is available as an operator,
        ''' e.g. 2 * (1,-1,0) gives (2,-2,0).
        ''' </summary>
        Public Shared Operator *(a As Double, b As Point) As Point
            Dim res As Point
            Datastruct.Times(a, b.dat, res.dat)
            Return res
        End Operator

        Public Shared Operator /(a As Point, b As Double) As Point
            Dim res As Point
            Datastruct.DividedBy(a.dat, b, res.dat)
            Return res
        End Operator

        ''' <summary>
        ''' Both = and &lt;&gt; compare coordinates exactly with no tolerance, e.g. (0.1 + 0.2, 0,
        ''' 0) is not equal to (0.3, 0, 0); a NaN component makes = False and &lt;&gt; True.
        ''' </summary>
        Public Shared Operator =(P1 As Point, P2 As Point) As Boolean
            If P1.x <> P2.x Then Return False
            If P1.y <> P2.y Then Return False
            If P1.z <> P2.z Then Return False
            Return True
        End Operator

        Public Shared Operator <>(P1 As Point, P2 As Point) As Boolean
            If P1.x <> P2.x Then Return True
            If P1.y <> P2.y Then Return True
            If P1.z <> P2.z Then Return True
            Return False
        End Operator

#End Region ' "Operators"

    End Structure

#End Region ' "Point"

End Namespace

End Namespace
