Imports System.Xml.Serialization


Namespace TwoD.Class

''' <summary>
''' Only an XmlType attribute is declared, so XML serialization places Vector in the "Vector2D"
''' namespace; changing that string changes the serialized form.
''' </summary>
<XmlType([Namespace]:="Vector2D")>
Public Class Vector
    Implements Elribex.Foundation.Geometry.IVector


    '############################################################################
    '############ structur data, use direct access for best performance ##########
    '############################################################################
    Protected datastruct As Elribex.Foundation.Geometry.TwoD.Struct.Vector

    ''' <summary>
    ''' Every member reads and writes the wrapped datastruct, so this object's state is exactly that
    ''' field's x and y.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Vector()
    End Sub

    ''' <summary>
    ''' Builds a new Struct.Vector from in_v's values. Plus, Minus, Times, DividedBy and
    ''' GetRotatedVector pass Me here to get a separate object they can change.
    ''' </summary>
    Public Sub New(in_v As Elribex.Foundation.Geometry.IPoint_and_Vector)
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Vector(in_v)
    End Sub

    Public Sub New(in_x As Double, in_y As Double)
        MyBase.New()
        datastruct = New Elribex.Foundation.Geometry.TwoD.Struct.Vector(in_x, in_y)
    End Sub

#Region "IPoint"
    Public Property x As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.x, IPoint_and_Vector_readonly.x
        Get
            Return datastruct.x
        End Get
        Set(value As Double)
            datastruct.x = value
        End Set
    End Property

    Public Property y As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.y, IPoint_and_Vector_readonly.y
        Get
            Return datastruct.y
        End Get
        Set(value As Double)
            datastruct.y = value
        End Set
    End Property

    Public Property Data As Double() Implements IVector.Data, IPoint_and_Vector_readonly.Data
        Get
            ' Returns a new array on every call; writing into it does not change the vector.
            Return New Double() {x, y}
        End Get
        Set(value As Double())
            ' Only elements 0 and 1 are read. A one-element array sets x and then throws on y,
            ' leaving the vector half updated.
            x = value(0)
            y = value(1)
        End Set
    End Property

    ''' <summary>
    ''' Valid indices are 0 (x) and 1 (y) only, matching Count = 2.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IVector.Val, IPoint_and_Vector_readonly.Val
        Get
            Select Case index
                Case 0
                    Return x
                Case 1
                    Return y
                Case Else
                    Throw Elribex.Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
            End Select
        End Get
        Set
            Select Case index
                Case 0
                    x = Value
                Case 1
                    y = Value
                Case Else
                    Throw Elribex.Foundation.Basics.ExceptionThrower.ForcedException("invalid index")
            End Select
        End Set
    End Property

    Public ReadOnly Property Count As Integer Implements IVector.Count, IPoint_and_Vector_readonly.Count
        Get
            Return 2
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Component-wise sum into a new Vector; neither operand changes. A Nothing operand throws,
    ''' because its x is read.
    ''' </summary>
    Public Shared Operator +(v1 As Vector, v2 As Vector) As Vector

        Return New Vector(v1.x + v2.x, v1.y + v2.y)

    End Operator

    ''' <summary>
    ''' Example: (5,3) - (2,1) = (3,2).
    ''' </summary>
    Public Shared Operator -(v1 As Vector, v2 As Vector) As Vector

        Return New Vector(v1.x - v2.x, v1.y - v2.y)

    End Operator

    ''' <summary>
    ''' Only the vector-first order is declared here, so the factor must stand on the right.
    ''' </summary>
    Public Shared Operator *(v1 As Vector, Factor As Double) As Vector

        Return New Vector(Factor * v1.x, Factor * v1.y)

    End Operator

    ''' <summary>
    ''' Vector * Vector is the dot product and returns a Double; Vector * Double scales. Example:
    ''' (1,2)*(3,4) = 11.
    ''' </summary>
    Public Shared Operator *(v1 As Vector, v2 As Vector) As Double

        Return (v1.x * v2.x + v1.y * v2.y)

    End Operator

    Public Shared Operator /(v1 As Vector, divisor As Double) As Vector

        ' A zero divisor gives Infinity or NaN components, not an exception.
        Return New Vector(v1.x / divisor, v1.y / divisor)

    End Operator

    Public Shared Operator =(V1 As Vector, V2 As Vector) As Boolean

        ' Defined through <>, so only <> holds the comparison logic.
        Return Not (V1 <> V2)

    End Operator

    Public Shared Operator <>(V1 As Vector, V2 As Vector) As Boolean

        ' Exact comparison. NaN compares unequal to everything, so a vector with a NaN component
        ' is never equal to itself.
        Return ((V1.x <> V2.x) OrElse (Not (V1.y = V2.y)))

    End Operator

    ''' <summary>
    ''' The text format comes from datastruct.ToString.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return datastruct.tostring()
    End Function

    ''' <summary>
    ''' Negates both components in place, changing Me.
    ''' </summary>
    Public Sub MirrorAtOrigin() Implements Elribex.Foundation.Geometry.IPoint_and_Vector.MirrorAtOrigin
        datastruct.MirrorAtOrigin()
    End Sub

    Public Sub MirrorAtXAxis()
        datastruct.MirrorAtXAxis()
    End Sub

    Public Sub MirrorAtYAxis()
        datastruct.MirrorAtYAxis()
    End Sub

    ''' <summary>
    ''' Changes Me in place. GetScale and the * operator give a scaled copy instead.
    ''' </summary>
    Public Sub Scale(ScaleFactor As Double) Implements Elribex.Foundation.Geometry.IPoint_and_Vector_base.Scale
        datastruct.Scale(ScaleFactor)
    End Sub

    ''' <summary>
    ''' The length is computed by datastruct; this class adds no caching.
    ''' </summary>
    Public Function Norm() As Double Implements IVector_base_readonly.Norm
        Return datastruct.Norm
    End Function

    Public Function GetNormalized() As IVector Implements IPoint_and_Vector.GetNormalized
        ' Normalizes a copy so Me keeps its length.
        Dim result = New Vector(x, y)
        ' Calls Normalize on the copy's own field, so only the new object is changed.
        result.datastruct.Normalize()
        Return result
    End Function

    ''' <summary>
    ''' In-place form of GetNormalized; Me itself gets the new components.
    ''' </summary>
    Public Sub Normalize() Implements IVector.Normalize
        datastruct.Normalize()
    End Sub

    ''' <summary>
    ''' Delegates to datastruct, unlike Point, which goes through the Point_and_Vector module.
    ''' </summary>
    Public Function GetAngleReOrigin() As Double Implements Elribex.Foundation.Geometry.IPoint_and_Vector.GetAngleReOrigin
        Return datastruct.GetAngleReOrigin()
    End Function

    ''' <summary>
    ''' Uses the same shared check as Point, so both classes treat the same coordinates as valid.
    ''' </summary>
    Public Function IsValid() As Boolean Implements Elribex.Foundation.Geometry.IPoint_and_Vector.IsValid
        Return Elribex.Foundation.Geometry.TwoD.Point_and_Vector.IsValid(Me)
    End Function

    ''' <summary>
    ''' Rotates Me in place. The direction convention is the one datastruct uses.
    ''' </summary>
    Public Sub Rotate(RotationAngle As Double) Implements IPoint_and_Vector.Rotate
        datastruct.Rotate(RotationAngle)
    End Sub

    Public Function GetRotatedVector(RotationAngle As Double) As Vector

        ' Rotates a copy; Me is unchanged.
        Dim RotateVector As Vector = New Vector(Me)

        RotateVector.Rotate(RotationAngle)

        Return RotateVector

    End Function

    ''' <summary>
    ''' Add, Subtract, Multiply and Divide change Me in place; the copying forms are Plus, Minus,
    ''' Times and DividedBy.
    ''' </summary>
    Public Sub Add(a As Elribex.Foundation.Geometry.IVector) Implements IPoint_and_Vector_base.Add
        datastruct.Add(a)
    End Sub

    Public Sub Subtract(a As Elribex.Foundation.Geometry.IVector) Implements IPoint_and_Vector_base.Subtract
        datastruct.Subtract(a)
    End Sub

    Public Sub Multiply(a As Double) Implements IPoint_and_Vector_base.Multiply
        datastruct.Multiply(a)
    End Sub

    Public Sub Divide(a As Double) Implements IPoint_and_Vector_base.Divide
        datastruct.Divide(a)
    End Sub

    ''' <summary>
    ''' The result is typed as IPoint_and_Vector, so a caller must cast it back to Vector to use the
    ''' operators of this class.
    ''' </summary>
    Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector_base.Plus
        Dim result = New Vector(Me)
        result.Add(a)
        Return result
    End Function

    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector_base.Minus
        Dim result = New Vector(Me)
        result.Subtract(a)
        Return result
    End Function

    ''' <summary>
    ''' Example: (1,2).Times(3) returns a new (3,6) and leaves Me as (1,2).
    ''' </summary>
    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_base.Times
        Dim result = New Vector(Me)
        result.Multiply(a)
        Return result
    End Function

    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector_base.DividedBy
        Dim result = New Vector(Me)
        result.Divide(a)
        Return result
    End Function

    Public Shared Function GetSwappedVector(v As Vector) As Vector

        ' Swaps the components, which mirrors at the line y = x. Example: (1,2) gives (2,1).
        Return New Vector(v.y, v.x)

    End Function

    ''' <summary>
    ''' Same result as the v * f operator, as a new Vector with v unchanged. Example: (1,2) with f =
    ''' 3 gives (3,6).
    ''' </summary>
    Public Shared Function GetScale(v As Vector, f As Double) As Vector

        Return New Vector(v.x * f, v.y * f)

    End Function


    ''' <summary>
    ''' Delegates to the Vector * Vector operator, so the dot product is computed in that one place.
    ''' </summary>
    Public Shared Function Dot(a As Vector, b As Vector) As Double
        Return a * b
    End Function

    Public Shared Function PerpDot(a As Vector, b As Vector) As Double
        ' Positive when b lies counter-clockwise from a, zero when they are parallel. Example:
        ' a=(1,0), b=(0,1) gives 1.
        Return a.x * b.y - a.y * b.x
    End Function

End Class

End Namespace
