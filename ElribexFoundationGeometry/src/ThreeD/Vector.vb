' Defines a mutable value type for a 3D direction or displacement that mirrors Struct.Point. Its
' coordinates sit in one public Datastruct field, and its properties, in-place methods,
' value-returning functions and operators forward to Datastruct's shared routines. Operations
' again come as an I-suffixed version mapped to an IVector or IPoint_and_Vector member plus a
' concrete overload working on dat directly. The members Point does not have are Norm, in-place
' Normalize, the Vector cross product and the shared GetScale; Vector times Vector is the dot
' product. As a Structure, it is copied on assignment, so a mutating call affects only the copy it
' runs on, or the box when reached through an interface.
#Region "Imports"

Imports Elribex.Foundation.Basics

#End Region ' "Imports"

Namespace ThreeD


Namespace Struct

#Region "Vector_struct"

    Public Structure Vector
        Implements IVector

#Region "Declarations" ' Subs and Functions"

        ''' <summary>
        ''' Public, so Point and other code can pass it ByRef to Datastruct routines; the struct
        ''' holds no other state, so this field is the whole value.
        ''' </summary>
        Public dat As Geometry.ThreeD.Datastruct

#Region "Concrete Interface Implementation"


        ''' <summary>
        ''' Each coordinate property passes straight through to dat without validation, so
        ''' non-finite values are stored as given and only IsValid flags them.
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
        ''' Copies the fields of a Datastruct; the GetNormalized functions use it to wrap the result
        ''' of Datastruct.Normalized.
        ''' </summary>
        Public Sub New(ByRef indat As Datastruct)
            dat.x = indat.x
            dat.y = indat.y
            dat.z = indat.z
        End Sub


        ''' <summary>
        ''' Takes the read-write interface, so a Point held as IPoint_and_Vector converts to a
        ''' Vector with equal components.
        ''' </summary>
        Public Sub New(in_v As IPoint_and_Vector)
            dat.x = in_v.x
            dat.y = in_v.y
            dat.z = in_v.z
        End Sub

#End Region ' "Declarations" ' Subs and Functions"

#Region "Properties" ' Subs and Functions"

        ''' <summary>
        ''' The getter builds a new 3-element array each call, so editing it leaves the vector
        ''' unchanged. The setter uses elements 0 to 2 only and raises IndexOutOfRangeException for
        ''' a shorter array.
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


        ''' <summary>
        ''' Indices 0, 1 and 2 select x, y and z; every other index throws the exception from
        ''' ExceptionThrower.ForcedException for both reading and writing.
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
        ''' Always 3, the number of indices Val accepts.
        ''' </summary>
        Public ReadOnly Property Count As Integer Implements IPoint_base_readonly.Count
            Get
                Return 3
            End Get
        End Property


        ''' <summary>
        ''' Boxes Me for Point_and_Vector.IsValid; the result is False if any component is NaN or
        ''' infinite.
        ''' </summary>
        Public Function IsValid() As Boolean Implements IPoint_base_readonly.IsValid
            Return Point_and_Vector.IsValid(Me)
        End Function


        ''' <summary>
        ''' Uses culture-dependent CStr, e.g. (0.5, 1, 2) prints as "0.5; 1; 2", or "0,5; 1; 2" with
        ''' a comma decimal separator.
        ''' </summary>
        Public Overrides Function ToString() As String Implements IPoint_and_Vector_readonly.ToString
            Return CStr(x) & "; " & CStr(y) & "; " & CStr(z)
        End Function


        ''' <summary>
        ''' Euclidean length, e.g. (1,2,2) gives sqrt(1 + 4 + 4) = 3.
        ''' </summary>
        Public Function Norm() As Double Implements IVector_base_readonly.Norm
            Return Datastruct.Norm(dat)
        End Function


        ''' <summary>
        ''' Returns a unit-length copy boxed as IVector, e.g. (1,2,2) gives (1/3, 2/3, 2/3); a zero
        ''' vector gives NaN in all three components, since 0/0 is NaN.
        ''' </summary>
        Public Function GetNormalizedVectorI() As IVector Implements IPoint_and_Vector_readonly.GetNormalized
            Dim temp As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(temp)
        End Function


        Public Function GetNormalized() As Vector
            Dim temp As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(temp)

        End Function


        ''' <summary>
        ''' Rescales in place through Datastruct.Normalize, which does not test the norm, so a zero
        ''' vector becomes (NaN, NaN, NaN) instead of raising an exception.
        ''' </summary>
        Public Sub Normalize() Implements IVector.Normalize
            Datastruct.Normalize(dat)
        End Sub


        Public Sub MirrorAtOrigin() Implements IVector.MirrorAtOrigin
            Datastruct.MirrorAtOrigin(dat)
        End Sub


        ''' <summary>
        ''' Keeps x and negates y and z, a half turn about the x axis, e.g. (1,2,3) becomes
        ''' (1,-2,-3); the Y and Z variants keep their own axis instead.
        ''' </summary>
        Public Sub MirrorAtXAxis() Implements IVector.MirrorAtXAxis
            Datastruct.MirrorAtXAxis(dat)
        End Sub


        Public Sub MirrorAtYAxis() Implements IVector.MirrorAtYAxis
            Datastruct.MirrorAtYAxis(dat)
        End Sub


        Public Sub MirrorAtZAxis() Implements IVector.MirrorAtZAxis
            Datastruct.MirrorAtZAxis(dat)
        End Sub


        ''' <summary>
        ''' Scale and Multiply are the same in-place multiplication. Divide uses IEEE division, so a
        ''' divisor of 0 gives ±Infinity or NaN components.
        ''' </summary>
        Public Sub Scale(scaleFactor As Double) Implements IVector.Scale
            Datastruct.MultiplyBy(dat, scaleFactor)
        End Sub


        Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
            Datastruct.MultiplyBy(dat, a)
        End Sub


        Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
            Datastruct.DivideBy(dat, a)
        End Sub


        ''' <summary>
        ''' Reads the operand through the interface so any point or vector implementation can be
        ''' added; Add below uses the Vector's field directly.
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
        ''' res starts as a zeroed Vector whose three fields Datastruct.PlusI overwrites through
        ''' ByRef, so Me stays unchanged; the Minus, Times and DividedBy pairs work the same way.
        ''' </summary>
        Public Function PlusI(a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Plus
            Dim res As Vector
            Datastruct.PlusI(Me.dat, a, res.dat)
            Return res
        End Function


        Public Function Plus(a As Vector) As Vector
            Dim res As Vector
            Datastruct.Plus(Me.dat, a.dat, res.dat)
            Return res
        End Function


        Public Function MinusI(a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Minus
            Dim res As Vector
            Datastruct.MinusI(Me.dat, a, res.dat)
            Return res
        End Function


        Public Function Minus(a As Vector) As Vector
            Dim res As Vector
            Datastruct.Minus(Me.dat, a.dat, res.dat)
            Return res
        End Function


        Public Function TimesI(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Times
            Dim res As Vector
            Datastruct.Times(a, Me.dat, res.dat)
            Return res
        End Function


        Public Function Times(a As Double) As Vector
            Dim res As Vector
            Datastruct.Times(a, Me.dat, res.dat)
            Return res
        End Function


        ''' <summary>
        ''' A zero divisor does not throw; it leaves Infinity or NaN components for IsValid to
        ''' detect.
        ''' </summary>
        Public Function DividedByI(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.DividedBy
            Dim res As Vector
            Datastruct.DividedBy(dat, a, res.dat)
            Return res
        End Function


        Public Function DividedBy(a As Double) As Vector
            Dim res As Vector
            Datastruct.DividedBy(Me.dat, a, res.dat)
            Return res
        End Function

#End Region ' "Sub New"

#Region "Shared Methods"

        ''' <summary>
        ''' Cross product, e.g. (0,1,0) and (0,0,1) give (1,0,0). Swapping the arguments negates the
        ''' result, and parallel vectors give (0,0,0).
        ''' </summary>
        Public Shared Function GetCrossProduct(v1 As Vector, v2 As Vector) As Vector
            Dim res As Vector
            Datastruct.GetCrossProduct(v1.dat, v2.dat, res.dat)
            Return res
        End Function


        ''' <summary>
        ''' Shared form of GetNormalized, with the same NaN result for a zero-length input.
        ''' </summary>
        Public Shared Function GetNormalized(v As Vector) As Vector
            Dim temp As Datastruct = Datastruct.Normalized(v.dat)
            Return New Vector(temp)
        End Function


        ''' <summary>
        ''' Builds the scaled copy from the properties, leaving v as it is, e.g. (1,2,3) with f = 2
        ''' gives (2,4,6).
        ''' </summary>
        Public Shared Function GetScale(v As Vector, f As Double) As Vector
            Return New Vector(v.x * f, v.y * f, v.z * f)
        End Function


#End Region ' "Shared Methods"

#Region "Operators"

        ''' <summary>
        ''' Vector plus vector; the interface overload reads b through its properties, while the
        ''' Vector overload below uses b.dat.
        ''' </summary>
        Public Shared Operator +(a As Vector, b As IVector_readonly) As Vector
            Dim res As Vector
            Datastruct.PlusI(a.dat, b, res.dat)
            Return res
        End Operator

        Public Shared Operator +(a As Vector, b As Vector) As Vector
            Dim res As Vector
            Datastruct.Plus(a.dat, b.dat, res.dat)
            Return res
        End Operator

        Public Shared Operator -(a As Vector, b As IVector_readonly) As Vector
            Dim res As Vector
            Datastruct.MinusI(a.dat, b, res.dat)
            Return res
        End Operator

        Public Shared Operator -(a As Vector, b As Vector) As Vector
            Dim res As Vector
            Datastruct.Minus(a.dat, b.dat, res.dat)
            Return res
        End Operator

        ''' <summary>
        ''' Dot product rather than a component-wise product, e.g. (1,0,2) * (3,5,1) = 3 + 0 + 2 =
        ''' 5.
        ''' </summary>
        Public Shared Operator *(a As Vector, b As Vector) As Double
            Return Datastruct.Dot(a.dat, b.dat)
        End Operator

        ''' <summary>
        ''' Scalar on the left only, e.g. 3 * (1,2,0) gives (3,6,0).
        ''' </summary>
        Public Shared Operator *(a As Double, b As Vector) As Vector
            Dim res As Vector
            Datastruct.Times(a, b.dat, res.dat)
            Return res
        End Operator

        Public Shared Operator /(a As Vector, b As Double) As Vector
            Dim res As Vector
            Datastruct.DividedBy(a.dat, b, res.dat)
            Return res
        End Operator

        ''' <summary>
        ''' Defined as the negation of &lt;&gt;, so the two operators always agree; coordinates are
        ''' compared exactly, and a NaN component makes two vectors unequal.
        ''' </summary>
        Public Shared Operator =(V1 As Vector, V2 As Vector) As Boolean
            Return Not (V1 <> V2)
        End Operator

        Public Shared Operator <>(V1 As Vector, V2 As Vector) As Boolean
            If V1.x <> V2.x Then Return True
            If V1.y <> V2.y Then Return True
            If V1.z <> V2.z Then Return True
            Return False
        End Operator

#End Region ' "Operators"

    End Structure


#End Region ' "Vector_struct"


    End Namespace

End Namespace
