' Represents a mutable point in 3D cartesian space whose coordinates sit in one Datastruct field,
' with most arithmetic handed to shared Datastruct routines. Each interface member is implemented
' privately and forwards to a public method ending in I, while parallel public overloads take a
' Point or Vector and read its dat field directly. Scale, Add, Translate and the Mirror routines
' change this point in place, whereas Plus, Minus, Times, DividedBy and the operators put their
' result in a new instance. Subtracting two points yields a Vector, and adding or subtracting a
' Vector yields a Point, which GetLineDistance relies on.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Maths
Imports Elribex.Foundation.Numerics
Imports System.Runtime.Serialization

Namespace ThreeD.Class
    ''' <summary>
    ''' Defines a Point in 3d space in terms of classic right-hand-sided cartesian space
    ''' </summary>
    ''' <version>last changed: 1.16.10.16 / 14.10.2016</version>
    <DataContract(Namespace:="http://elribex.de/foundation/geometry/threed/class",
                  Name:="Point")>
    Public Class Point
        Implements IPoint

#Region "Datastruct block"
        ''' <summary>
        ''' Holds the three coordinates that every member below reads or writes. It is Friend, so
        ''' other classes in the assembly can reach it, just as this class reads Vector's field in
        ''' Add(Vector) and the operators.
        ''' </summary>
        Friend dat As Datastruct
#End Region

        Public Sub New()
        End Sub

        Public Sub New(in_x As Double, in_y As Double, in_z As Double)
            dat.x = in_x
            dat.y = in_y
            dat.z = in_z
        End Sub

        ''' <summary>
        ''' Copies x, y and z one by one, so the point stays independent of later writes to indat.
        ''' </summary>
        Public Sub New(ByRef indat As Datastruct)
            dat.x = indat.x
            dat.y = indat.y
            dat.z = indat.z
        End Sub

        Public Sub New(in_p As IPoint_and_Vector_readonly)
            dat.x = in_p.x
            dat.y = in_p.y
            dat.z = in_p.z
        End Sub

#Region "Point and Vector Interface"

#Region "indexing and enumeration"
        ''' <summary>
        ''' The getter builds a new array on each call, so writing into it leaves the point
        ''' unchanged. The setter reads indexes 0 to 2, so an array shorter than three throws
        ''' IndexOutOfRangeException, Nothing throws NullReferenceException, and extra entries are
        ''' ignored.
        ''' </summary>
        Public Property Data As Double() Implements IPoint_and_Vector.Data
            Get
                Return New Double() {dat.x, dat.y, dat.z}
            End Get
            Set(ByVal value As Double())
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
        ''' Index 0, 1 and 2 map to x, y and z for both reading and writing; any other index,
        ''' including a negative one, throws the exception built by
        ''' ExceptionThrower.ForcedException.
        ''' </summary>
        Public Property Val(ByVal index As Integer) As Double Implements IPoint_and_Vector.Val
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

        Public ReadOnly Property Count As Integer Implements IPoint_and_Vector_readonly.Count
            Get
                Return 3
            End Get
        End Property

        Public Function IsValid() As Boolean Implements IPoint_and_Vector_readonly.IsValid
            Return Point_and_Vector.IsValid(Me)
        End Function

        ''' <summary>
        ''' Each coordinate is converted with the current culture, so under a comma decimal
        ''' separator (1.5, 2, 3) prints as "1,5; 2; 3", and the "; " separator keeps the three
        ''' values apart.
        ''' </summary>
        Public Overrides Function ToString() As String Implements IPoint_and_Vector_readonly.ToString
            Return Me.x & "; " & Me.y & "; " & Me.z
        End Function
#End Region

#Region "vector operations"
        Public Property x As Double Implements IPoint_and_Vector.x, IPoint_and_Vector_readonly.x
            Get
                Return dat.x
            End Get
            Set(value As Double)
                dat.x = value
            End Set
        End Property

        Public Property y As Double Implements IPoint_and_Vector.y, IPoint_and_Vector_readonly.y
            Get
                Return dat.y
            End Get
            Set(value As Double)
                dat.y = value
            End Set
        End Property

        Public Property z As Double Implements IPoint_and_Vector.z, IPoint_and_Vector_readonly.z
            Get
                Return dat.z
            End Get
            Set(value As Double)
                dat.z = value
            End Set
        End Property

        Public Function GetOriginDistance() As Double Implements IPoint_readonly.GetOriginDistance
            Return Datastruct.Norm(dat)
        End Function

        ''' <summary>
        ''' Returns a new Vector rather than a Point, built from the Datastruct that
        ''' Datastruct.Normalized returns; GetNormalized does the same but is typed as Vector.
        ''' </summary>
        Public Function GetNormalizedI() As IVector
            Dim r As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(r)
        End Function

        Private Function GetNormalizedInterface() As IVector Implements IPoint_and_Vector_readonly.GetNormalized
            Return Me.GetNormalizedI()
        End Function

        Public Function GetNormalized() As Vector
            Dim r As Datastruct = Datastruct.Normalized(dat)
            Return New Vector(r)
        End Function

        ''' <summary>
        ''' The mirror, scale, multiply and divide routines change this point in place and return
        ''' nothing; Scale and Multiply call the same Datastruct.MultiplyBy. Use Times or DividedBy
        ''' to get a new point instead.
        ''' </summary>
        Public Sub MirrorAtOrigin() Implements IPoint_and_Vector.MirrorAtOrigin
            Datastruct.MirrorAtOrigin(dat)
        End Sub

        Public Sub MirrorAtXAxis() Implements IPoint_and_Vector.MirrorAtXAxis
            Datastruct.MirrorAtXAxis(dat)
        End Sub

        Public Sub MirrorAtYAxis() Implements IPoint_and_Vector.MirrorAtYAxis
            Datastruct.MirrorAtYAxis(dat)
        End Sub

        Public Sub MirrorAtZAxis() Implements IPoint_and_Vector.MirrorAtZAxis
            Datastruct.MirrorAtZAxis(dat)
        End Sub

        Public Sub Scale(ByVal scaleFactor As Double) Implements IPoint_and_Vector.Scale
            Datastruct.MultiplyBy(dat, scaleFactor)
        End Sub

        Public Sub Multiply(ByVal a As Double) Implements IPoint_and_Vector.Multiply
            Datastruct.MultiplyBy(dat, a)
        End Sub

        Public Sub Divide(ByVal a As Double) Implements IPoint_and_Vector.Divide
            Datastruct.DivideBy(dat, a)
        End Sub

        Public Sub AddI(ByVal a As IVector_readonly)
            Datastruct.AddI(dat, a)
        End Sub

        ''' <summary>
        ''' Reachable only through IPoint_and_Vector; it forwards to AddI, as Subtract forwards to
        ''' SubtractI, so both routes share one implementation.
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

        ''' <summary>
        ''' Moves the point through its x, y and z properties; (1,2,3) translated by (0,0,-3)
        ''' becomes (1,2,0).
        ''' </summary>
        Public Sub Translate(ByVal translation As IVector_readonly) Implements IPoint.Translate
            x += translation.x
            y += translation.y
            z += translation.z
        End Sub

        Public Function GetPointDistanceI(ByVal point As IPoint_readonly) As Double
            Return (Me - point).Norm()
        End Function

        Private Function GetPointDistance(point As IPoint_readonly) As Double Implements IPoint_readonly.GetPointDistance
            Return Me.GetPointDistanceI(point)
        End Function

        ''' <summary>
        ''' ByRef only passes the reference, and the method never reassigns it. Unlike
        ''' GetPointDistanceI, it hands both dat fields to Datastruct.Distance without building an
        ''' intermediate Vector.
        ''' </summary>
        Public Function GetPointDistance(ByRef point As Point) As Double
            Return Datastruct.Distance(dat, point.dat)
        End Function
#End Region

#Region "Operators"
        Public Function PlusI(ByVal a As IVector_readonly) As IPoint_and_Vector
            Dim r As New Point
            Datastruct.PlusI(dat, a, r.dat)
            Return r
        End Function

        Private Function Plus(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Plus
            Return Me.PlusI(a)
        End Function

        Public Function Plus(ByVal a As Vector) As Point
            Dim r As New Point
            Datastruct.Plus(dat, a.dat, r.dat)
            Return r
        End Function

        Public Function MinusI(ByVal a As IVector_readonly) As IPoint_and_Vector
            Dim r As New Point
            Datastruct.MinusI(dat, a, r.dat)
            Return r
        End Function

        Private Function Minus(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Minus
            Return Me.MinusI(a)
        End Function

        Public Function Minus(ByVal a As Vector) As Point
            Dim r As New Point
            Datastruct.Minus(dat, a.dat, r.dat)
            Return r
        End Function

        Public Function TimesI(ByVal a As Double) As IPoint_and_Vector
            Dim r As New Point
            Datastruct.Times(a, dat, r.dat)
            Return r
        End Function

        Private Function TimesInterface(ByVal a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Times
            Return Me.TimesI(a)
        End Function

        Public Function Times(ByVal a As Double) As Point
            Dim r As New Point
            Datastruct.Times(a, dat, r.dat)
            Return r
        End Function

        Public Function DividedByI(ByVal a As Double) As IPoint_and_Vector
            Dim r As New Point
            Datastruct.DividedBy(dat, a, r.dat)
            Return r
        End Function

        Private Function DividedByInterface(ByVal a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.DividedBy
            Return Me.DividedByI(a)
        End Function

        Public Function DividedBy(ByVal a As Double) As Point
            Dim r As New Point
            Datastruct.DividedBy(dat, a, r.dat)
            Return r
        End Function
#End Region

#End Region

        ''' <summary>
        ''' Projects this point onto the infinite line through Line.P0 and Line.P1. With v = P1 -
        ''' P0, Faktor = ((P0 - Me)·v)/(v·v) is the negated line parameter, so P0 - Faktor·v is the
        ''' foot. Faktor is not limited, so the foot can fall outside the segment: for P0 (0,0,0),
        ''' P1 (2,0,0) and this point (5,1,0), Faktor is -2.5 and the foot is (5,0,0).
        ''' </summary>
        Public Function GetLineDistance(ByVal Line As Line, ByRef FootPoint As Point) As Double
            Dim VectorLine = Line.P1 - Line.P0
            ' Only a length of exactly zero takes this branch, which avoids dividing by v·v = 0.
            ' In that case FootPoint refers to the line's own P0 instance, not to a copy.
            If VectorLine.Norm() = 0 Then
                FootPoint = Line.P0
            Else
                ' Example: P0 (0,0,0), P1 (2,0,0) and point (1,1,0) give (P0 - Me)·v = -2 and v·v
                ' = 4, so Faktor = -0.5, the foot is (1,0,0), and the distance is 1.
                Dim Faktor = ((Line.P0 - Me) * VectorLine) / (VectorLine * VectorLine)
                FootPoint = Line.P0 - Faktor * VectorLine
            End If
            Return ThreeD.Point.GetDistanceBetweenPoints(FootPoint, Me)
        End Function

        ''' <summary>
        ''' Me - a resolves to the Point/IPoint_readonly operator, which returns a Vector from a to
        ''' this point.
        ''' </summary>
        Public Function Difference(ByVal a As IPoint_readonly) As IVector_readonly Implements IPoint_readonly.Difference
            Return Me - a
        End Function

#Region "Functions"

        Public Shared Function Distance(ByVal a As Point, ByVal b As Point) As Double
            Return Datastruct.Distance(a.dat, b.dat)
        End Function

        Public Shared Function GetCrossProduct(ByVal p1 As Point, ByVal p2 As Point) As Point
            Dim r As New Point
            Datastruct.GetCrossProduct(p1.dat, p2.dat, r.dat)
            Return r
        End Function

#End Region

#Region "Point Operators"
        Public Shared Operator +(ByVal a As Point, ByVal b As Point) As Point
            Dim r As New Point
            Datastruct.Plus(a.dat, b.dat, r.dat)
            Return r
        End Operator

        Public Shared Operator +(ByVal a As Point, ByVal b As IVector_readonly) As Point
            Dim r As New Point
            Datastruct.PlusI(a.dat, b, r.dat)
            Return r
        End Operator

        Public Shared Operator +(ByVal a As Point, ByVal b As Vector) As Point
            Dim r As New Point
            Datastruct.Plus(a.dat, b.dat, r.dat)
            Return r
        End Operator

        Public Shared Operator -(ByVal a As Point, ByVal b As IVector_readonly) As Point
            Dim r As New Point
            Datastruct.MinusI(a.dat, b, r.dat)
            Return r
        End Operator

        Public Shared Operator -(ByVal a As Point, ByVal b As Vector) As Point
            Dim r As New Point
            Datastruct.Minus(a.dat, b.dat, r.dat)
            Return r
        End Operator

        ''' <summary>
        ''' Subtracting any read-only point returns a Vector; GetPointDistanceI and Difference both
        ''' rely on this overload.
        ''' </summary>
        Public Shared Operator -(ByVal a As Point, ByVal b As IPoint_readonly) As Vector
            Dim r As New Vector
            Datastruct.MinusI(a.dat, b, r.dat)
            Return r
        End Operator

        Public Shared Operator -(ByVal a As Point, ByVal b As Point) As Vector
            Dim r As New Vector
            Datastruct.Minus(a.dat, b.dat, r.dat)
            Return r
        End Operator

        Public Shared Operator *(ByVal a As Point, ByVal b As Point) As Double
            Return Datastruct.Dot(a.dat, b.dat)
        End Operator

        ''' <summary>
        ''' Only the scalar-on-the-left form is declared, so write 2.0 * p; this class has no Point
        ''' * Double operator.
        ''' </summary>
        Public Shared Operator *(ByVal a As Double, ByVal b As Point) As Point
            Dim r As New Point
            Datastruct.Times(a, b.dat, r.dat)
            Return r
        End Operator

        Public Shared Operator /(ByVal a As Point, ByVal b As Double) As Point
            Dim r As New Point
            Datastruct.DividedBy(a.dat, b, r.dat)
            Return r
        End Operator

        ''' <summary>
        ''' Two Nothing operands are equal, a single Nothing operand is unequal, and otherwise all
        ''' three coordinates must match exactly. So (0.1 + 0.2, 0, 0) does not equal (0.3, 0, 0),
        ''' and a point holding NaN is not equal to itself.
        ''' </summary>
        Public Shared Operator =(ByVal P1 As Point, ByVal P2 As Point) As Boolean
            If P1 Is Nothing And P2 Is Nothing Then Return True
            If P1 Is Nothing Or P2 Is Nothing Then Return False
            Return P1.x = P2.x And P1.y = P2.y And P1.z = P2.z
        End Operator

        ''' <summary>
        ''' Gives the exact opposite of = in every case, including NaN coordinates, because NaN
        ''' &lt;&gt; NaN is True.
        ''' </summary>
        Public Shared Operator <>(ByVal P1 As Point, ByVal P2 As Point) As Boolean
            If P1 Is Nothing And P2 Is Nothing Then Return False
            If P1 Is Nothing OrElse P2 Is Nothing Then Return True
            Return P1.x <> P2.x Or P1.y <> P2.y Or P1.z <> P2.z
        End Operator
#End Region

    End Class
End Namespace
