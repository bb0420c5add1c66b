' Holds a width and height pair used as the extent of AlignedRectangle, while implementing the
' same point interfaces as Point with width as x and height as y. Component-wise arithmetic and
' scaling work as on a point, and Plus, Minus, Times and DividedBy return new Size copies. Members
' with no meaning for an extent throw: GetPointDistance, Translate and RotateAroundPoint. Rotate
' turns the pair like a position vector through Point.Rotate.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Element.Struct.Tupel

Namespace TwoD.Struct

Public Structure Size
    Implements IPoint


    Public Property width As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x
    Public Property height As Double Implements IPoint_and_Vector_readonly.y, IPoint_and_Vector.y

#Region "Konstruktoren"

    Public Sub New(in_width As Double, in_height As Double)
        width = in_width
        height = in_height
    End Sub

    ''' <summary>
    ''' Reads x into width and y into height, so any point or vector can become a size.
    ''' </summary>
    Public Sub New(in_p As IPoint_and_Vector)
        Me.width = in_p.x
        Me.height = in_p.y
    End Sub

#End Region

#Region "Typumwandlung"

    ''' <summary>
    ''' The getter returns a fresh {width, height} array; the setter needs at least two elements.
    ''' </summary>
    Public Property Data As Double() Implements IPoint.Data, IPoint_and_Vector_readonly.Data
        Get
            Return {width, height}
        End Get
        Set(value As Double())
            width = value(0)
            height = value(1)
        End Set
    End Property

    Private Function CheckValidIndex(index As Integer) As Boolean
        If index < 0 Then Return False
        If index > 2 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Index 0 is width and 1 is height; any other index throws through ExceptionThrower.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IPoint.Val, IPoint_and_Vector_readonly.Val
        Get
            Select Case index
                Case 0
                    Return width
                Case 1
                    Return height
                Case Else
                    Throw ExceptionThrower.ForcedException("invalid index")
            End Select
        End Get
        Set(value As Double)
            Select Case index
                Case 0
                    width = value
                Case 1
                    height = value
                Case Else
                    Throw ExceptionThrower.ForcedException("invalid index")
            End Select
        End Set
    End Property

    Public ReadOnly Property Count As Integer Implements IPoint.Count, IPoint_and_Vector_readonly.Count
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' True only when both sides are exactly zero; a 0 by 5 size is not empty, and
    ''' AlignedRectangle.MapConformal relies on this test before dividing.
    ''' </summary>
    Public Function IsEmpty() As Boolean
        Return width = 0 AndAlso height = 0
    End Function
    Public Overrides Function ToString() As String
        Return "Width " & Me.width.ToString & " Height " & Me.height.ToString
    End Function

#End Region

#Region "Manipulation"

    Public Sub MirrorAtOrigin() Implements IPoint.MirrorAtOrigin
        width = -width
        height = -height
    End Sub
    Public Sub MirrorAtXAxis()
        height = -height
    End Sub
    Public Sub MirrorAtYAxis()
        width = -width
    End Sub
    ''' <summary>
    ''' A negative factor flips both signs, which leaves a negative extent.
    ''' </summary>
    Public Sub Scale(ScaleFactor As Double) Implements IPoint.Scale
        width = width * ScaleFactor
        height = height * ScaleFactor
    End Sub
#End Region

#Region "BezugOrigin"
    Public Function GetNormalized() As IVector Implements IPoint.GetNormalized
        Dim vec As New Vector(Me.width, Me.height)
        Return vec.GetNormalized()
    End Function
    Public Function GetOriginDistance() As Double Implements IPoint.GetOriginDistance
        ' Length of the diagonal, e.g. 3 by 4 gives 5.
        Return ((Me.width ^ 2) + (Me.height ^ 2)) ^ 0.5
    End Function
    Public Function GetPointDistance(Point As IPoint_readonly) As Double Implements IPoint.GetPointDistance
        ' Always throws.
        Throw New Exception("not defined")
    End Function

    Public Function GetAngleRePoint(Point As IPoint) As Double Implements IPoint.GetAngleRePoint
        Return Geometry.TwoD.Point.GetAngleRePoint(Point, Me)
    End Function
    Public Function GetAngleReOrigin() As Double Implements IPoint.GetAngleReOrigin
        Return Point_and_Vector.GetAngleReOrigin(Me)
    End Function

    Public Sub RotateAroundPoint(Center As IPoint, RotationAngle As Double) Implements IPoint.RotateAroundPoint
        Throw New NotImplementedException("Dieser Auruf hat nicht den gewünschten Effekt, weil nicht mit der Referenz des Strukts gearbeitet wird.")
    End Sub
    Public Sub Translate(Translation As IVector) Implements IPoint.Translate
        ' Always throws.
        Throw New Exception("sinnlos")
    End Sub

    Public Function IsValid() As Boolean Implements IPoint.IsValid, IPoint_and_Vector.IsValid
        Return Point_and_Vector.isvalid(Me)
    End Function

    Public Sub Rotate(RotationAngle As Double) Implements IPoint.Rotate
        'Wegen Übergabe by Reference
        Dim vec As New Point(Me.width, Me.height)
        ' Point.Rotate turns (4, 0) by pi/2 into (0, -4), so the resulting height can be negative.
        vec.Rotate(RotationAngle)
        Me.width = vec.x
        Me.height = vec.y
    End Sub

#End Region

#Region "Operatoren"
    Public Sub Add(a As IVector) Implements IPoint_and_Vector.Add
        Me.width += a.x
        Me.height += a.y
    End Sub
    Public Sub Subtract(a As IVector) Implements IPoint_and_Vector.Subtract
        Me.width -= a.x
        Me.height -= a.y
    End Sub
    Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
        Me.width *= a
        Me.height *= a
    End Sub
    Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
        ' Dividing by zero gives infinite or NaN sides rather than an exception.
        Me.width /= a
        Me.height /= a
    End Sub

    Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
        ' Built through the IPoint_and_Vector constructor, so the copy takes width and height from
        ' x and y and Me stays unchanged.
        Dim vec As New Size(Me)
        vec.Add(a)
        Return vec
    End Function
    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
        Dim vec As New Size(Me)
        vec.Subtract(a)
        Return vec
    End Function
    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
        Dim vec As New Size(Me)
        vec.Multiply(a)
        Return vec
    End Function
    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
        Dim vec As New Size(Me)
        vec.Divide(a)
        Return vec
    End Function

#End Region

End Structure

End Namespace
