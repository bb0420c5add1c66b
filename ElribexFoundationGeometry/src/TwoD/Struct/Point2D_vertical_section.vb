' Holds a mutable 2D point whose second coordinate is named h and also serves as y for the shared
' point interfaces, so generic code reading y sees h. Its members match Point's: index and array
' views, mirrors, scaling, and in-place arithmetic on the structure copy. Rotation and
' normalisation build a temporary Point or Vector, work there and copy the values back. Plus,
' Minus, Times and DividedBy return a Point, not this type, with h carried as y.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Geometry.TwoD
Imports Elribex.Foundation.Element.Struct.Tupel

Namespace TwoD.Struct

Public Structure Point2D_vertical_section
    Implements IPoint, IPoint2D_vertical_section_readonly

    Public Property x As Double Implements IPoint_and_Vector_readonly.x, IPoint_and_Vector.x
    Public Property h As Double Implements IPoint2D_vertical_section_readonly.h, IPoint_and_Vector_readonly.y, IPoint_and_Vector.y

#Region "Konstruktoren"

    Public Sub New(in_x As Double, in_h As Double)
        x = in_x
        h = in_h
    End Sub

    ''' <summary>
    ''' Reads the generic y into h; the next overload reads h directly from a vertical-section
    ''' source.
    ''' </summary>
    Public Sub New(in_p As IPoint_and_Vector)
        x = in_p.x
        h = in_p.y
    End Sub

    Public Sub New(in_p As IPoint2D_vertical_section_readonly)
        x = in_p.x
        h = in_p.h
    End Sub

#End Region

#Region "Typumwandlung"

    ''' <summary>
    ''' The getter returns a fresh {x, h} array; the setter needs at least two elements and ignores
    ''' any beyond them.
    ''' </summary>
    Public Property Data As Double() Implements IPoint.Data, IPoint_and_Vector_readonly.Data
        Get
            Return {x, h}
        End Get
        Set(value As Double())
            x = value(0)
            h = value(1)
        End Set
    End Property

    Private Function CheckValidIndex(index As Integer) As Boolean
        If index < 0 Then Return False
        If index > 2 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Index 0 is x and 1 is h; any other index throws through ExceptionThrower.
    ''' </summary>
    Public Property Val(index As Integer) As Double Implements IPoint.Val, IPoint_and_Vector_readonly.Val
        Get
            Select Case index
                Case 0
                    Return x
                Case 1
                    Return h
                Case Else
                    Throw ExceptionThrower.ForcedException("invalid index")
            End Select
        End Get
        Set(value As Double)
            Select Case index
                Case 0
                    x = value
                Case 1
                    h = value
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

    Public Overrides Function ToString() As String
        Return x & "; " & h
    End Function

#End Region

#Region "Manipulation"

    Public Sub MirrorAtOrigin() Implements IPoint.MirrorAtOrigin
        x = -x
        h = -h
    End Sub

    Public Sub MirrorAtXAxis()
        h = -h
    End Sub
    Public Sub MirrorAtYAxis()
        x = -x
    End Sub
    Public Sub Scale(ScaleFactor As Double) Implements IPoint.Scale
        x = x * ScaleFactor
        h = h * ScaleFactor
    End Sub

#End Region

#Region "BezugOrigin"
    Public Function GetAngleReOrigin() As Double Implements IPoint.GetAngleReOrigin
        Return Point_and_Vector.GetAngleReOrigin(Me)
    End Function
    Public Function GetAngleRePoint(Point As IPoint) As Double Implements IPoint.GetAngleRePoint
        Return Geometry.TwoD.Point.GetAngleRePoint(Point, Me)
    End Function

    Public Function GetNormalized() As IVector Implements IPoint.GetNormalized
        Dim vec As New Vector(Me.x, Me.h)
        Return vec.GetNormalized()
    End Function


    Public Function GetOriginDistance() As Double Implements IPoint.GetOriginDistance
        ' Distance from (0, 0), e.g. x = 3, h = 4 gives 5.
        Return ((Me.x ^ 2) + (Me.h ^ 2)) ^ 0.5
    End Function
    Public Function GetPointDistance(Point As IPoint_readonly) As Double Implements IPoint.GetPointDistance
        ' The other point's y is compared with h, so any IPoint_readonly can be measured against
        ' this one.
        Return (((Me.x - Point.x) ^ 2) + (Me.h - Point.y) ^ 2) ^ 0.5
    End Function
    Public Sub Rotate(RotationAngle As Double) Implements IPoint.Rotate
        ' Uses Point.Rotate on a copy and writes the copy back, so the turn is the same as
        ' Point's: angle in radians, with (1, 0) turning to (0, -1) at pi/2.
        Dim p As New Point(Me.x, Me.h)
        p.Rotate(RotationAngle)
        Me.x = p.x
        Me.h = p.y
    End Sub
    Public Sub RotateAroundPoint(Center As IPoint, RotationAngle As Double) Implements IPoint.RotateAroundPoint
        ' Always throws NotImplementedException.
        Throw New NotImplementedException("Dieser Auruf hat nicht den gewünschten Effekt, weil nicht mit der Referenz des Strukts gearbeitet wird.")
    End Sub
#End Region

#Region "Operatoren"
    Public Function IsValid() As Boolean Implements IPoint.IsValid, IPoint_and_Vector.IsValid
        Return Point_and_Vector.IsValid(Me)
    End Function

    Public Sub Translate(Translation As IVector) Implements IPoint.Translate
        Me.x += Translation.x
        Me.h += Translation.y
    End Sub
    Public Sub Add(a As IVector) Implements IPoint_and_Vector.Add
        Me.x += a.x
        Me.h += a.y
    End Sub
    Public Sub Subtract(a As IVector) Implements IPoint_and_Vector.Subtract
        Me.x -= a.x
        Me.h -= a.y
    End Sub
    Public Sub Multiply(a As Double) Implements IPoint_and_Vector.Multiply
        Me.x *= a
        Me.h *= a
    End Sub
    Public Sub Divide(a As Double) Implements IPoint_and_Vector.Divide
        Me.x /= a
        Me.h /= a
    End Sub

    Public Function Plus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Plus
        ' The copy is a Point built from Me, so the sum comes back as a Point and Me itself is not
        ' changed.
        Dim vec As New Point(Me)
        vec.Add(a)
        Return vec
    End Function
    Public Function Minus(a As IVector) As IPoint_and_Vector Implements IPoint_and_Vector.Minus
        Dim vec As New Point(Me)
        vec.Subtract(a)
        Return vec
    End Function
    Public Function Times(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.Times
        Dim vec As New Point(Me)
        vec.Multiply(a)
        Return vec
    End Function
    Public Function DividedBy(a As Double) As IPoint_and_Vector Implements IPoint_and_Vector.DividedBy
        Dim vec As New Point(Me)
        vec.Divide(a)
        Return vec
    End Function
#End Region

#Region "Statische Klasse"

    ''' <summary>
    ''' gibt die entfernung zweier punkte aus
    ''' </summary>
    ''' <param name="P1"></param>
    ''' <param name="P2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPunktAbstand(P1 As Point2D_vertical_section, P2 As Point2D_vertical_section) As Double
        ' Same result as GetPointDistance with the squares in the other order, e.g. (0, 0) and (3,
        ' 4) give 5.
        Return ((P1.h - P2.h) ^ 2 + (P1.x - P2.x) ^ 2) ^ 0.5
    End Function

#End Region

End Structure

End Namespace
