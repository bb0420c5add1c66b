Imports Elribex.Foundation.Geometry.ThreeD


Namespace CoordinateTransformation

    Public Structure PointGeoUTM
        Implements IPoint
        ''' <summary>
        ''' the coordinates can represent Easting, Northing and Height
        ''' </summary>
        Friend dat As Datastruct
        Public Property Easting As Double Implements IPoint_and_Vector.x, IPoint_and_Vector_readonly.x
            Get
                Return dat.x
            End Get
            Set(value As Double)
                dat.x = value
            End Set
        End Property
        Public Property Northing As Double Implements IPoint_and_Vector.y, IPoint_and_Vector_readonly.y
            Get
                Return dat.y
            End Get
            Set(value As Double)
                dat.y = value
            End Set
        End Property
        Public Property Height As Double Implements IPoint_and_Vector.z, IPoint_and_Vector_readonly.z
            Get
                Return dat.z
            End Get
            Set(value As Double)
                dat.z = value
            End Set
        End Property

        '------------------------
        ' Constructors
        '------------------------

        ''' <summary>
        ''' initializes a new PointGeoUTM with values
        ''' </summary>
        Public Sub New(ByVal in_x As Double, ByVal in_y As Double, ByVal in_z As Double)
            dat.x = in_x
            dat.y = in_y
            dat.z = in_z
        End Sub

        ''' <summary>
        ''' Height starts as NaN to mark it as unknown; because NaN never equals itself, = returns
        ''' False when such a point is compared with an identical copy.
        ''' </summary>
        Public Sub New(in_Easting As Double, in_Northing As Double)
            dat.x = in_Easting
            dat.y = in_Northing
            dat.z = Double.NaN
        End Sub

        ''' <summary>
        ''' ByRef only avoids copying the argument; the source is read, not changed.
        ''' </summary>
        Public Sub New(ByRef indat As Datastruct)
            dat.x = indat.x
            dat.y = indat.y
            dat.z = indat.z
        End Sub

        Public Sub New(ByVal in_p As IPoint_and_Vector_readonly)
            dat.x = in_p.x
            dat.y = in_p.y
            dat.z = in_p.z
        End Sub

        '------------------------
        ' Methods
        '------------------------
        Public Property Data() As Double() Implements IPoint_and_Vector.Data
            Get
                Dim Result(0 To 2) As Double
                Result(0) = dat.x
                Result(1) = dat.y
                Result(2) = dat.z
                Return Result
            End Get
            Set(ByVal Value As Double())
                dat.x = Value(0)
                dat.y = Value(1)
                dat.z = Value(2)
            End Set
        End Property

        Private Function CheckValidIndex(ByVal index As Integer) As Boolean
            If index < 0 Then
                Return False
            ElseIf index > 2 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Index 0, 1 and 2 map to Easting, Northing and Height; any other index throws the forced
        ''' exception on both get and set.
        ''' </summary>
        Public Property Val(ByVal index As Integer) As Double Implements IPoint_and_Vector.Val
            Get
                Select Case index
                    Case 0
                        Return dat.x
                    Case 1
                        Return dat.y
                    Case 2
                        Return dat.z
                    Case Else
                        Throw Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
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
                        Throw Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
                End Select
            End Set
        End Property
        Public ReadOnly Property Count As Integer Implements IPoint_and_Vector.Count
            Get
                Return 3
            End Get
        End Property
        Public Function IsValid() As Boolean Implements IPoint_base_readonly.IsValid
            Return Point_and_Vector.IsValid(Me)
        End Function

        Public Overrides Function ToString() As String Implements IPoint_and_Vector_readonly.ToString
            Return "Easting = " & Easting.ToString() & ", Northing = " & Northing.ToString() & ", H = " & Height.ToString()
        End Function

        Public Function GetOriginDistance() As Double Implements IPoint_readonly.GetOriginDistance
            Return Datastruct.Norm(dat)
        End Function

        ''' <summary>
        ''' Both GetNormalized variants compute the same normalized vector; this one returns it
        ''' through the IVector interface, and the shadowing one returns a Struct.Vector.
        ''' </summary>
        Public Function GetNormalizedI() As IVector Implements IPoint_and_Vector_readonly.GetNormalized
            Return New Struct.Vector(Datastruct.Normalized(dat))
        End Function

        Public Shadows Function GetNormalized() As Struct.Vector
            Return New Struct.Vector(Datastruct.Normalized(dat))
        End Function

        ''' <summary>
        ''' Mirroring and scaling change this instance: when called on a copy, such as a value
        ''' returned from a property or held in a ReadOnly field, the change is lost with that copy.
        ''' </summary>
        Public Sub MirrorAtOrigin() Implements IPoint.MirrorAtOrigin
            Datastruct.MirrorAtOrigin(dat)
        End Sub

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
        ''' Scale and Multiply both multiply all three components, Height included, by the same
        ''' factor.
        ''' </summary>
        Public Sub Scale(ByVal scaleFactor As Double) Implements IPoint.Scale
            Datastruct.MultiplyBy(dat, scaleFactor)
        End Sub

        Public Sub Multiply(ByVal a As Double) Implements IPoint.Multiply
            Datastruct.MultiplyBy(dat, a)
        End Sub

        Public Sub Divide(ByVal a As Double) Implements IPoint.Divide
            Datastruct.DivideBy(dat, a)
        End Sub

        Public Sub AddI(ByVal a As IVector_readonly) Implements IPoint_and_Vector.Add
            Datastruct.AddI(dat, a)
        End Sub

        Public Sub Add(ByVal a As Struct.Vector)
            Datastruct.Add(dat, a.dat)
        End Sub

        Public Sub SubtractI(ByVal a As IVector_readonly) Implements IPoint_and_Vector.Subtract
            Datastruct.SubtractI(dat, a)
        End Sub

        Public Sub Subtract(ByVal a As Struct.Vector)
            Datastruct.Subtract(dat, a.dat)
        End Sub

        ''' <summary>
        ''' Adds component-wise here rather than through Datastruct.
        ''' </summary>
        Public Sub Translate(ByVal translation As IVector_readonly) Implements IPoint.Translate
            dat.x += translation.x
            dat.y += translation.y
            dat.z += translation.z
        End Sub

        ''' <summary>
        ''' Delegates to the point-minus-point operator for interface points, so the result is a
        ''' Struct.Vector seen as IVector_readonly.
        ''' </summary>
        Public Function Difference(ByVal a As Foundation.Geometry.ThreeD.IPoint_readonly) As Foundation.Geometry.ThreeD.IVector_readonly Implements Foundation.Geometry.ThreeD.IPoint.Difference
            Return Me - a
        End Function

        ''' <summary>
        ''' Distance is the length of the difference vector over all three components, Height
        ''' included.
        ''' </summary>
        Public Function GetPointDistanceI(ByVal point As IPoint_readonly) As Double Implements IPoint_readonly.GetPointDistance
            Return (Me - point).Norm
        End Function

        ''' <summary>
        ''' ByRef spares a copy of the argument; it is only read.
        ''' </summary>
        Public Function GetPointDistance(ByRef point As PointGeoUTM) As Double
            Return Datastruct.Distance(dat, point.dat)
        End Function

        ''' <summary>
        ''' Result starts as a zero point and is filled by the helper; the same holds for the
        ''' overloads below that declare Result without New, since a structure variable is
        ''' zero-initialized either way.
        ''' </summary>
        Public Function PlusI(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Plus
            Dim Result As New PointGeoUTM
            Datastruct.PlusI(dat, a, Result.dat)
            Return Result
        End Function

        Public Overloads Function Plus(ByVal a As Struct.Vector) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Plus(dat, a.dat, Result.dat)
            Return Result
        End Function

        Public Function MinusI(ByVal a As IVector_readonly) As IPoint_and_Vector Implements IPoint_and_Vector_readonly.Minus
            Dim Result As New PointGeoUTM
            Datastruct.MinusI(dat, a, Result.dat)
            Return Result
        End Function

        Public Overloads Function Minus(ByVal a As Struct.Vector) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Minus(dat, a.dat, Result.dat)
            Return Result
        End Function

        Public Function TimesI(ByVal a As Double) As Foundation.Geometry.ThreeD.IPoint_and_Vector Implements Foundation.Geometry.ThreeD.IPoint_and_Vector_readonly.Times
            Dim Result As New PointGeoUTM
            Datastruct.Times(a, dat, Result.dat)
            Return Result
        End Function

        Public Overloads Function Times(ByVal a As Double) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Times(a, dat, Result.dat)
            Return Result
        End Function

        Public Function DividedByI(ByVal a As Double) As Foundation.Geometry.ThreeD.IPoint_and_Vector Implements Foundation.Geometry.ThreeD.IPoint_and_Vector_readonly.DividedBy
            Dim Result As New PointGeoUTM
            Datastruct.DividedBy(dat, a, Result.dat)
            Return Result
        End Function

        Public Overloads Function DividedBy(ByVal a As Double) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.DividedBy(dat, a, Result.dat)
            Return Result
        End Function

        Public Shared Function Distance(ByVal a As PointGeoUTM, ByVal b As PointGeoUTM) As Double
            Return Datastruct.Distance(a.dat, b.dat)
        End Function

        ''' <summary>
        ''' Treats both points as vectors from the origin and returns their cross product in point
        ''' form.
        ''' </summary>
        Public Shared Function GetCrossProduct(ByVal p1 As PointGeoUTM, ByVal p2 As PointGeoUTM) As PointGeoUTM
            Dim result As PointGeoUTM
            Datastruct.GetCrossProduct(p1.dat, p2.dat, result.dat)
            Return result
        End Function

        '------------------------
        ' Operators
        '------------------------

        Public Shared Operator +(ByVal a As PointGeoUTM, ByVal b As IVector_readonly) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.PlusI(a.dat, b, Result.dat)
            Return Result
        End Operator

        Public Shared Operator +(ByVal a As PointGeoUTM, ByVal b As Struct.Vector) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Plus(a.dat, b.dat, Result.dat)
            Return Result
        End Operator

        Public Shared Operator -(ByVal a As PointGeoUTM, ByVal b As IVector_readonly) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.MinusI(a.dat, b, Result.dat)
            Return Result
        End Operator

        Public Shared Operator -(ByVal a As PointGeoUTM, ByVal b As Struct.Vector) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Minus(a.dat, b.dat, Result.dat)
            Return Result
        End Operator

        ''' <summary>
        ''' Subtracting a point gives the vector from b to a; with a PointGeoUTM on the right, the
        ''' overload below is chosen instead of this interface version.
        ''' </summary>
        Public Shared Operator -(ByVal a As PointGeoUTM, ByVal b As IPoint_readonly) As Struct.Vector
            Dim Result As Struct.Vector
            Datastruct.MinusI(a.dat, b, Result.dat)
            Return Result
        End Operator

        Public Shared Operator -(ByVal a As PointGeoUTM, ByVal b As PointGeoUTM) As Struct.Vector
            Dim Result As Struct.Vector
            Datastruct.Minus(a.dat, b.dat, Result.dat)
            Return Result
        End Operator

        ''' <summary>
        ''' Multiplying two points returns the dot product of their coordinates as a scalar; only a
        ''' leading Double scales a point, since there is no point-times-Double operator.
        ''' </summary>
        Public Shared Operator *(ByVal a As PointGeoUTM, ByVal b As PointGeoUTM) As Double
            Return Datastruct.Dot(a.dat, b.dat)
        End Operator

        Public Shared Operator *(ByVal a As Double, ByVal b As PointGeoUTM) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.Times(a, b.dat, Result.dat)
            Return Result
        End Operator

        Public Shared Operator /(ByVal a As PointGeoUTM, ByVal b As Double) As PointGeoUTM
            Dim Result As PointGeoUTM
            Datastruct.DividedBy(a.dat, b, Result.dat)
            Return Result
        End Operator

        ''' <summary>
        ''' Exact comparison of all three components with non-short-circuit And; a NaN component,
        ''' such as the one from the two-argument constructor, makes the result False.
        ''' </summary>
        Public Shared Operator =(ByVal P1 As PointGeoUTM, ByVal P2 As PointGeoUTM) As Boolean
            Return P1.dat.x = P2.dat.x And P1.dat.y = P2.dat.y And P1.dat.z = P2.dat.z
        End Operator

        ''' <summary>
        ''' The De Morgan negation of =, so exactly one of the two is True for any pair, NaN
        ''' included.
        ''' </summary>
        Public Shared Operator <>(ByVal P1 As PointGeoUTM, ByVal P2 As PointGeoUTM) As Boolean
            Return Not (P1.dat.x = P2.dat.x) Or Not (P1.dat.y = P2.dat.y) Or Not (P1.dat.z = P2.dat.z)
        End Operator

    End Structure


End Namespace
