''' <summary>
''' Read access shared by two-dimensional points and vectors.
''' </summary>
Public Interface IPoint_and_Vector_readonly
    ReadOnly Property x As Double
    ReadOnly Property y As Double
    ReadOnly Property Data As Double()
    ReadOnly Property Val(index As Integer) As Double
    ReadOnly Property Count As Integer
End Interface

''' <summary>
''' Arithmetic shared by points and vectors: in place (Add .. Scale) and on a copy (Plus .. DividedBy).
''' </summary>
Public Interface IPoint_and_Vector_base
    Sub Scale(ScaleFactor As Double)
    Sub Add(a As IVector)
    Sub Subtract(a As IVector)
    Sub Multiply(a As Double)
    Sub Divide(a As Double)
    Function Plus(a As IVector) As IPoint_and_Vector
    Function Minus(a As IVector) As IPoint_and_Vector
    Function Times(a As Double) As IPoint_and_Vector
    Function DividedBy(a As Double) As IPoint_and_Vector
End Interface

Public Interface IPoint_and_Vector
    Inherits IPoint_and_Vector_readonly, IPoint_and_Vector_base
    Shadows Property x As Double
    Shadows Property y As Double
    Shadows Property Data As Double()
    Shadows Property Val(index As Integer) As Double
    Shadows ReadOnly Property Count As Integer
    Sub MirrorAtOrigin()
    Function GetNormalized() As IVector
    Function GetAngleReOrigin() As Double
    Function IsValid() As Boolean
    Sub Rotate(RotationAngle As Double)
End Interface

Public Interface IPoint_readonly
    Inherits IPoint_and_Vector_readonly
    Function GetPointDistance(Point As IPoint_readonly) As Double
    Function GetOriginDistance() As Double
    Function GetAngleRePoint(Point As IPoint) As Double
End Interface

Public Interface IPoint
    Inherits IPoint_and_Vector, IPoint_readonly
    Shadows Function IsValid() As Boolean
    Sub RotateAroundPoint(Center As IPoint, RotationAngle As Double)
    Sub Translate(Translation As IVector)
End Interface

Public Interface IVector_base_readonly
    Function Norm() As Double
End Interface

Public Interface IVector
    Inherits IPoint_and_Vector, IVector_base_readonly
    Sub Normalize()
End Interface

''' <summary>
''' A point of a vertical section: distance x along the section and height h.
''' </summary>
Public Interface IPoint2D_vertical_section_readonly
    Inherits IPoint_and_Vector_readonly
    ReadOnly Property h As Double
End Interface
