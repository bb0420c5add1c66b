Imports System.Runtime.CompilerServices


Namespace ThreeD

    Public Structure Datastruct

#Region "Sub New"

        ''' <summary>
        ''' Public mutable fields that all routines below read and write directly.
        ''' </summary>
        Public x, y, z As Double


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Sub New(in_x As Double, in_y As Double, in_z As Double)
            x = in_x
            y = in_y
            z = in_z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Sub New(ByRef in_p As Datastruct)
            x = in_p.x
            y = in_p.y
            z = in_p.z
        End Sub

#End Region ' "Sub New"


#Region "Methods"

        ''' <summary>
        ''' Divides each field by the Euclidean length, e.g. (0,3,4) becomes (0, 0.6, 0.8); a zero
        ''' vector becomes all NaN because each division is 0/0.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Normalize(ByRef a As Datastruct)
            Dim normValue As Double = Math.Sqrt(Math.Pow(a.x, 2) + Math.Pow(a.y, 2) + Math.Pow(a.z, 2))
            a.x /= normValue
            a.y /= normValue
            a.z /= normValue
        End Sub


        Public Shared Sub MirrorAtOrigin(ByRef a As Datastruct)
            a.x = -a.x
            a.y = -a.y
            a.z = -a.z
        End Sub


        ''' <summary>
        ''' Negates the two coordinates other than x, i.e. a half turn about the x axis; the Y and Z
        ''' variants apply the same rule to their own axis.
        ''' </summary>
        Public Shared Sub MirrorAtXAxis(ByRef a As Datastruct)
            a.y = -a.y
            a.z = -a.z
        End Sub


        Public Shared Sub MirrorAtYAxis(ByRef a As Datastruct)
            a.x = -a.x
            a.z = -a.z
        End Sub


        Public Shared Sub MirrorAtZAxis(ByRef a As Datastruct)
            a.x = -a.x
            a.y = -a.y
        End Sub


        ''' <summary>
        ''' b is passed ByRef but only read; every field is multiplied in place.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub MultiplyBy(ByRef a As Datastruct, ByRef b As Double)
            a.x *= b
            a.y *= b
            a.z *= b
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub DivideBy(ByRef a As Datastruct, ByRef b As Double)
            a.x /= b
            a.y /= b
            a.z /= b
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Add(ByRef a As Datastruct, ByRef b As Datastruct)
            a.x += b.x
            a.y += b.y
            a.z += b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub AddI(ByRef a As Datastruct, b As IPoint_and_Vector_readonly)
            a.x += b.x
            a.y += b.y
            a.z += b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Subtract(ByRef a As Datastruct, ByRef b As Datastruct)
            a.x -= b.x
            a.y -= b.y
            a.z -= b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub SubtractI(ByRef a As Datastruct, b As IPoint_and_Vector_readonly)
            a.x -= b.x
            a.y -= b.y
            a.z -= b.z
        End Sub


        ''' <summary>
        ''' Each result field depends only on the matching input fields, so c may be the same
        ''' variable as a or b.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Plus(ByRef a As Datastruct, ByRef b As Datastruct, ByRef c As Datastruct)
            c.x = a.x + b.x
            c.y = a.y + b.y
            c.z = a.z + b.z
        End Sub


        ''' <summary>
        ''' Reads b through the interface, so any point or vector implementation can serve as the
        ''' second operand.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub PlusI(ByRef a As Datastruct, b As IPoint_and_Vector_readonly, ByRef c As Datastruct)
            c.x = a.x + b.x
            c.y = a.y + b.y
            c.z = a.z + b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Minus(ByRef a As Datastruct, ByRef b As Datastruct, ByRef c As Datastruct)
            c.x = a.x - b.x
            c.y = a.y - b.y
            c.z = a.z - b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub MinusI(ByRef a As Datastruct, b As IPoint_and_Vector_readonly, ByRef c As Datastruct)
            c.x = a.x - b.x
            c.y = a.y - b.y
            c.z = a.z - b.z
        End Sub


        ''' <summary>
        ''' The scalar comes first, e.g. 2 and (1,-1,0.5) give (2,-2,1).
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub Times(a As Double, ByRef b As Datastruct, ByRef c As Datastruct)
            c.x = a * b.x
            c.y = a * b.y
            c.z = a * b.z
        End Sub


        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Sub DividedBy(ByRef a As Datastruct, b As Double, ByRef c As Datastruct)
            c.x = a.x / b
            c.y = a.y / b
            c.z = a.z / b
        End Sub


        ''' <summary>
        ''' p3 must be a different variable from p1 and p2, because p3.x is written before p1.x and
        ''' p2.x are read for p3.y and p3.z. Example: (1,0,0) and (0,1,0) give x = 0 - 0, y = 0 - 0,
        ''' z = 1 - 0, i.e. (0,0,1).
        ''' </summary>
        Public Shared Sub GetCrossProduct(ByRef p1 As Datastruct, ByRef p2 As Datastruct, ByRef p3 As Datastruct)

            p3.x = p1.y * p2.z - p1.z * p2.y
            p3.y = p1.z * p2.x - p1.x * p2.z
            p3.z = p1.x * p2.y - p1.y * p2.x

        End Sub


        ''' <summary>
        ''' Square root of the sum of squares; components beyond about 1.3e154 square to Infinity,
        ''' so the norm is Infinity as well.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Function Norm(ByRef a As Datastruct) As Double
            Return Math.Sqrt(Math.Pow(a.x, 2) + Math.Pow(a.y, 2) + Math.Pow(a.z, 2))
        End Function


        ''' <summary>
        ''' Returns a new value and leaves a unchanged; a zero length gives NaN components, as
        ''' Normalize does.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Function Normalized(ByRef a As Datastruct) As Datastruct
            Dim normValue As Double = Datastruct.Norm(a)
            Return New Datastruct(a.x / normValue, a.y / normValue, a.z / normValue)
        End Function


        ''' <summary>
        ''' Euclidean distance, e.g. (1,2,3) and (4,6,3) give sqrt(9 + 16 + 0) = 5.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Function Distance(ByRef a As Datastruct, ByRef b As Datastruct) As Double
            Return Math.Sqrt(Math.Pow(a.x - b.x, 2) +
                             Math.Pow(a.y - b.y, 2) +
                             Math.Pow(a.z - b.z, 2))
        End Function


        ''' <summary>
        ''' Same sum as operator * on two Datastructs, but takes both operands ByRef to avoid
        ''' copies.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Function Dot(ByRef a As Datastruct, ByRef b As Datastruct) As Double
            Return a.x * b.x +
                   a.y * b.y +
                   a.z * b.z
        End Function

#End Region ' "Methods"

#Region "Operators"

        ''' <summary>
        ''' The arithmetic operators return new instances and leave both operands untouched, unlike
        ''' the ByRef routines above.
        ''' </summary>
        <MethodImpl(MethodImplOptions.AggressiveInlining)>
        Public Shared Operator +(a As Datastruct, b As Datastruct) As Datastruct
            Dim res As New Datastruct(a.x + b.x,
                                      a.y + b.y,
                                      a.z + b.z)
            Return res

        End Operator


        Public Shared Operator -(a As Datastruct, b As Datastruct) As Datastruct

            Dim res As New Datastruct(a.x - b.x,
                                      a.y - b.y,
                                      a.z - b.z)
            Return res

        End Operator


        ''' <summary>
        ''' Multiplying two Datastructs gives the dot product, not a component-wise product; scaling
        ''' uses the Double-first overload below.
        ''' </summary>
        Public Shared Operator *(a As Datastruct, b As Datastruct) As Double
            Return a.x * b.x +
                   a.y * b.y +
                   a.z * b.z

        End Operator


        Public Shared Operator *(a As Double, b As Datastruct) As Datastruct
            Dim res As New Datastruct(a * b.x,
                                      a * b.y,
                                      a * b.z)
            Return res
        End Operator


        Public Shared Operator /(a As Datastruct, b As Double) As Datastruct
            Dim res As New Datastruct(a.x / b,
                                      a.y / b,
                                      a.z / b)
            Return res

        End Operator


        ''' <summary>
        ''' Uses non-short-circuit And, so all three comparisons run; equality is exact, and any NaN
        ''' field makes = False, while &lt;&gt; then returns True.
        ''' </summary>
        Public Shared Operator =(p1 As Datastruct, p2 As Datastruct) As Boolean

            Return p1.x = p2.x And
                   p1.y = p2.y And
                   p1.z = p2.z
        End Operator


        Public Shared Operator <>(p1 As Datastruct, p2 As Datastruct) As Boolean

            Return p1.x <> p2.x Or
                   p1.y <> p2.y Or
                   p1.z <> p2.z

        End Operator

#End Region ' "Operators"

    End Structure


End Namespace
