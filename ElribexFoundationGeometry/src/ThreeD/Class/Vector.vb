' Represents a mutable 3D vector with the same storage and delegation scheme as Point: coordinates
' in one Datastruct field, interface members implemented privately and forwarded to methods ending
' in I, and typed overloads that pass dat fields straight to Datastruct routines. It adds length
' handling (Norm, Normalize, GetNormalized), cross product and scaling helpers, and operators for
' sum, difference, dot product and scalar multiple. Point uses these results when it subtracts
' points and projects onto lines, and Plane uses the cross product and Normalize to build its
' normal.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics

Namespace ThreeD.Class
    ''' <summary>
    ''' An implementation of Vectors in right-sided-cartesian space in 3 Dimensions
    ''' </summary>
    ''' <version>last changed 1.16.10.16 / 14.10.2016</version>
    Public Class Vector
        Implements IVector


#Region "Datstruct block"
        ''' <summary>
        ''' Holds the coordinates. It is Friend, so Point's Add, Subtract, Plus, Minus and operator
        ''' overloads can pass a Vector's field straight to Datastruct.
        ''' </summary>
        Friend dat As Datastruct
#End Region

        Public Sub New()
        End Sub

        Public Sub New(ByVal in_x As Double, ByVal in_y As Double, ByVal in_z As Double)
            dat.x = in_x
            dat.y = in_y
            dat.z = in_z
        End Sub

        ''' <summary>
        ''' Copies the three fields, so the vector stays independent of indat; the normalizing
        ''' methods here and in Point use this constructor to wrap a Datastruct result.
        ''' </summary>
        Public Sub New(ByRef indat As Datastruct)
            dat.x = indat.x
            dat.y = indat.y
            dat.z = indat.z
        End Sub

        ''' <summary>
        ''' Copies from any read-only point or vector, which lets a Point be turned into a Vector.
        ''' </summary>
        Public Sub New(in_v As IPoint_and_Vector_readonly)
            dat.x = in_v.x
            dat.y = in_v.y
            dat.z = in_v.z
        End Sub

#Region "Point and Vector Interface"

#Region "indexing and enumeration"
        ''' <summary>
        ''' the entries of the vector as an array.
        ''' </summary>
        Public Property Data As Double() Implements IVector.Data
            Get
                ' Returns a fresh array on each get, so writing into it leaves the vector
                ' unchanged.
                Return New Double() {dat.x, dat.y, dat.z}
            End Get
            Set(ByVal value As Double())
                ' Reads indexes 0 to 2, so a shorter array throws IndexOutOfRangeException and any
                ' extra entries are ignored.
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
        ''' Index 0, 1 and 2 select x, y and z for reading and writing; any other value throws the
        ''' exception from ExceptionThrower.ForcedException.
        ''' </summary>
        Public Property Val(ByVal index As Integer) As Double Implements IVector.Val
            Get
                Select Case index
                    Case 0 : Return dat.x
                    Case 1 : Return dat.y
                    Case 2 : Return dat.z
                    Case Else : Throw ExceptionThrower.ForcedException("invalid index")
                End Select
            End Get
            Set(value As Double)
                Select Case index
                    Case 0 : dat.x = value
                    Case 1 : dat.y = value
                    Case 2 : dat.z = value
                    Case Else : Throw ExceptionThrower.ForcedException("invalid index")
                End Select
            End Set
        End Property

        ''' <summary>
        ''' returns the number of entries of this vector
        ''' </summary>
        Public ReadOnly Property Count As Integer Implements IVector_readonly.Count
            Get
                Return 3
            End Get
        End Property
        ''' <summary>
        ''' Returns true if no entry contains "NaN"
        ''' </summary>
        Public Function IsValid() As Boolean Implements IVector_readonly.IsValid
            Return Point_and_Vector.IsValid(Me)
        End Function

        ''' <summary>
        ''' Converts with the current culture in the same format as Point.ToString, for example
        ''' "1,5; 2; 3" under a comma decimal separator.
        ''' </summary>
        Public Overrides Function ToString() As String Implements IVector_readonly.ToString
            Return Me.x & "; " & Me.y & "; " & Me.z
        End Function
#End Region

#Region "vector operations"

        Public Property x As Double Implements IVector.x, IPoint_and_Vector_readonly.x
            Get
                Return dat.x
            End Get
            Set(value As Double)
                dat.x = value
            End Set
        End Property

        Public Property y As Double Implements IVector.y, IPoint_and_Vector_readonly.y
            Get
                Return dat.y
            End Get
            Set(value As Double)
                dat.y = value
            End Set
        End Property

        Public Property z As Double Implements IVector.z, IPoint_and_Vector_readonly.z
            Get
                Return dat.z
            End Get
            Set(value As Double)
                dat.z = value
            End Set
        End Property

        ''' <summary>
        ''' Computes the length with Datastruct.Norm; Point.GetLineDistance tests this value for
        ''' exactly zero to catch a degenerate line.
        ''' </summary>
        Public Function Norm() As Double Implements IVector_readonly.Norm
            Return Datastruct.Norm(dat)
        End Function

        ''' <summary>
        ''' Returns a new vector from the Datastruct that Datastruct.Normalized returns.
        ''' GetNormalized does the same but is typed as Vector, while Normalize rescales this
        ''' instance.
        ''' </summary>
        Public Function GetNormalizedVectorI() As IVector
            Dim r = Datastruct.Normalized(dat)
            Return New Vector(r)

        End Function

        Private Function GetNormalizedInterface() As IVector Implements IPoint_and_Vector_readonly.GetNormalized
            Return Me.GetNormalizedVectorI
        End Function

        Public Function GetNormalized() As Vector
            Dim r = Datastruct.Normalized(dat)
            Return New Vector(r)
        End Function

        ''' <summary>
        ''' Changes this vector in place; Plane.Normal calls it on the cross product it has just
        ''' built and then returns that same instance.
        ''' </summary>
        Public Sub Normalize() Implements IVector.Normalize
            Datastruct.Normalize(dat)
        End Sub

        ''' <summary>
        ''' These mirror and scaling routines modify dat in place and return nothing; Scale and
        ''' Multiply call the same Datastruct.MultiplyBy.
        ''' </summary>
        Public Sub MirrorAtOrigin() Implements IVector.MirrorAtOrigin
            Datastruct.MirrorAtOrigin(dat)
        End Sub

        Public Sub MirrorAtXAxis() Implements IVector.MirrorAtXAxis
            Datastruct.MirrorAtXAxis(dat)
        End Sub

        Public Sub MirrorAtYAxis() Implements IVector.MirrorAtYAxis
            Datastruct.MirrorAtYAxis(dat)
        End Sub

        Public Sub MirrorAtZAxis() Implements IVector.MirrorAtZAxis
            Datastruct.MirrorAtZAxis(dat)
        End Sub

        Public Sub Scale(ByVal scaleFactor As Double) Implements IVector.Scale
            Datastruct.MultiplyBy(dat, scaleFactor)
        End Sub

        Public Sub Multiply(ByVal a As Double) Implements IVector.Multiply
            Datastruct.MultiplyBy(dat, a)
        End Sub

        Public Sub Divide(ByVal a As Double) Implements IVector.Divide
            Datastruct.DivideBy(dat, a)
        End Sub

        Public Sub AddI(ByVal a As IVector_readonly)
            Datastruct.AddI(dat, a)
        End Sub

        ''' <summary>
        ''' Reachable only through IPoint_and_Vector; it forwards to AddI, as Subtract forwards to
        ''' SubtractI.
        ''' </summary>
        Private Sub Add(a As IVector_readonly) Implements IPoint_and_Vector.Add
            Me.AddI(a)
        End Sub

        Public Sub Add(ByVal a As Vector)
            Datastruct.Add(dat, a.dat)
        End Sub

        Public Sub SubtractI(ByVal a As IVector_readonly)
            Datastruct.SubtractI(dat, a)
        End Sub

        Private Sub Subtract(a As IVector_readonly) Implements IPoint_and_Vector.Subtract
            Me.SubtractI(a)
        End Sub

        Public Sub Subtract(ByVal a As Vector)
            Datastruct.Subtract(dat, a.dat)
        End Sub

        Public Function PlusI(ByVal a As IVector_readonly) As IPoint_and_Vector
            Dim r As New Vector
            Datastruct.PlusI(dat, a, r.dat)
            Return r
        End Function

        Private Function Plus(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Plus
            Return Me.PlusI(a)
        End Function

        Public Function Plus(ByVal a As Vector) As Vector
            Dim r As New Vector
            Datastruct.Plus(dat, a.dat, r.dat)
            Return r
        End Function

        Public Function MinusI(ByVal a As IVector_readonly) As IPoint_and_Vector
            Dim r As New Vector
            Datastruct.MinusI(dat, a, r.dat)
            Return r
        End Function

        Private Function Minus(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Minus
            Return Me.MinusI(a)
        End Function

        Public Function Minus(ByVal a As Vector) As Vector
            Dim r As New Vector
            Datastruct.Minus(dat, a.dat, r.dat)
            Return r
        End Function

        ''' <summary>
        ''' Times, TimesI and the Double * Vector operator all call Datastruct.Times with the scalar
        ''' first.
        ''' </summary>
        Public Function TimesI(ByVal a As Double) As IPoint_and_Vector
            Dim r As New Vector
            Datastruct.Times(a, dat, r.dat)
            Return r
        End Function

        Private Function TimesInterface(ByVal a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Times
            Return Me.TimesI(a)
        End Function

        Public Function Times(ByVal a As Double) As Vector
            Dim r As New Vector
            Datastruct.Times(a, dat, r.dat)
            Return r
        End Function

        Public Function DividedByI(ByVal a As Double) As IPoint_and_Vector
            Dim r As New Vector
            Datastruct.DividedBy(dat, a, r.dat)
            Return r
        End Function

        Private Function DividedByInterface(ByVal a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.DividedBy
            Return Me.DividedByI(a)
        End Function

        Public Function DividedBy(ByVal a As Double) As Vector
            Dim r As New Vector
            Datastruct.DividedBy(dat, a, r.dat)
            Return r
        End Function

#End Region

#End Region

#Region "Functions"
        ''' <summary>
        ''' Cross-Product of v1 and v2
        ''' </summary>
        ''' <param name="v1">Vector</param>
        ''' <param name="v2">Vector</param>
        ''' <returns>Vector</returns>
        Public Shared Function GetCrossProduct(ByVal v1 As Vector, ByVal v2 As Vector) As Vector
            ' Plane.Normal passes P1 - P0 and P2 - P0 here, so the operand order decides which way
            ' the normal points.
            Dim r As New Vector
            Datastruct.GetCrossProduct(v1.dat, v2.dat, r.dat)
            Return r
        End Function

        ''' <summary>
        ''' scales the vector by the factor f
        ''' </summary>
        ''' <param name="v">Vector</param>
        ''' <param name="f">double</param>
        ''' <returns>Vector</returns>
        Public Shared Function GetScale(ByVal v As Vector, ByVal f As Double) As Vector
            ' Multiplies the components directly, without Datastruct, and leaves v unchanged;
            ' (1,-2,3) with f = 2 gives (2,-4,6).
            Return New Vector(v.x * f, v.y * f, v.z * f)
        End Function

        Public Shared Function GetNorm(ByVal v As Vector) As Double
            Return v.Norm
        End Function

#End Region

#Region "Vector Operators"
        Public Shared Operator +(ByVal a As Vector, ByVal b As IVector_readonly) As Vector
            Dim r As New Vector
            Datastruct.PlusI(a.dat, b, r.dat)
            Return r
        End Operator

        Public Shared Operator +(ByVal a As Vector, ByVal b As Vector) As Vector
            Dim r As New Vector
            Datastruct.Plus(a.dat, b.dat, r.dat)
            Return r
        End Operator


        Public Shared Operator -(ByVal a As Vector, ByVal b As IVector_readonly) As Vector
            Dim r As New Vector
            Datastruct.MinusI(a.dat, b, r.dat)
            Return r
        End Operator

        Public Shared Operator -(ByVal a As Vector, ByVal b As Vector) As Vector
            Dim r As New Vector
            Datastruct.Minus(a.dat, b.dat, r.dat)
            Return r
        End Operator

        ''' <summary>
        ''' Vector * Vector is the dot product, a Double; Point.GetLineDistance uses it for (P0 -
        ''' Me)·v and v·v.
        ''' </summary>
        Public Shared Operator *(ByVal a As Vector, ByVal b As Vector) As Double
            Return Datastruct.Dot(a.dat, b.dat)
        End Operator

        ''' <summary>
        ''' Only the scalar-on-the-left form exists, so write 2.0 * v; GetLineDistance builds Faktor
        ''' * VectorLine this way.
        ''' </summary>
        Public Shared Operator *(ByVal a As Double, ByVal b As Vector) As Vector
            Dim r As New Vector
            Datastruct.Times(a, b.dat, r.dat)
            Return r
        End Operator

        Public Shared Operator /(ByVal a As Vector, ByVal b As Double) As Vector
            Dim r As New Vector
            Datastruct.DividedBy(a.dat, b, r.dat)
            Return r
        End Operator

        ''' <summary>
        ''' Compares all three components exactly. Unlike Point's operator there is no Nothing
        ''' check, so both operands must be non-Nothing, and a vector holding NaN is not equal to
        ''' itself.
        ''' </summary>
        Public Shared Operator =(ByVal P1 As Vector, ByVal P2 As Vector) As Boolean
            Return P1.x = P2.x And P1.y = P2.y And P1.z = P2.z
        End Operator

        ''' <summary>
        ''' Gives the exact opposite of =, including for NaN components, with the same requirement
        ''' that neither operand is Nothing.
        ''' </summary>
        Public Shared Operator <>(ByVal P1 As Vector, ByVal P2 As Vector) As Boolean
            Return P1.x <> P2.x Or P1.y <> P2.y Or P1.z <> P2.z
        End Operator
#End Region
    End Class
End Namespace
