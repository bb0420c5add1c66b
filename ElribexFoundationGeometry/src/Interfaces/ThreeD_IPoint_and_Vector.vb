Namespace ThreeD

    ''' <summary>
    ''' Read access shared by all three-dimensional points and vectors.
    ''' </summary>
    Public Interface IPoint_base_readonly
        ''' <summary>
        ''' The read-only base declares Count and IsValid only. Write access through Data and Val is
        ''' added in IPoint_base, so a read-only reference exposes no setters.
        ''' </summary>
        ReadOnly Property Count As Integer
        Function IsValid() As Boolean
    End Interface

    Public Interface IPoint_base
        Inherits IPoint_base_readonly
        Property Data As Double()
        Property Val(index As Integer) As Double
    End Interface

    Public Interface IPoint_and_Vector_readonly
        Inherits IPoint_base_readonly
        ReadOnly Property x As Double
        ReadOnly Property y As Double
        ReadOnly Property z As Double
        Function ToString() As String
        Function GetNormalized() As IVector
        ''' <summary>
        ''' Plus, Minus, Times and DividedBy return a new object, which is why they sit on the
        ''' read-only interface. The in-place Add and Subtract appear only in IPoint_and_Vector.
        ''' </summary>
        Function Plus(a As IVector_readonly) As IPoint_and_Vector
        Function Minus(a As IVector_readonly) As IPoint_and_Vector
        Function Times(a As Double) As IPoint_and_Vector
        Function DividedBy(a As Double) As IPoint_and_Vector
    End Interface

    Public Interface IPoint_and_Vector
        Inherits IPoint_and_Vector_readonly, IPoint_base
        ''' <summary>
        ''' Shadows redeclares x, y and z with setters over the read-only versions. An implementing
        ''' type must map both, as the OneD types do with two names in each Implements clause.
        ''' </summary>
        Shadows Property x As Double
        Shadows Property y As Double
        Shadows Property z As Double
        Sub MirrorAtOrigin()
        Sub MirrorAtXAxis()
        Sub MirrorAtYAxis()
        Sub MirrorAtZAxis()
        Sub Scale(scaleFactor As Double)
        Sub Multiply(a As Double)
        Sub Divide(a As Double)
        Sub Add(a As IVector_readonly)
        Sub Subtract(a As IVector_readonly)
    End Interface

    Public Interface IPoint_readonly
        Inherits IPoint_and_Vector_readonly
        Function GetOriginDistance() As Double
        Function GetPointDistance(point As IPoint_readonly) As Double
        ''' <summary>
        ''' The difference of two points is typed as a read-only vector, not as a point.
        ''' </summary>
        Function Difference(a As IPoint_readonly) As IVector_readonly
    End Interface

    Public Interface IPoint
        Inherits IPoint_and_Vector, IPoint_readonly
        Sub Translate(translation As IVector_readonly)
    End Interface

    Public Interface IVector_base_readonly
        Inherits IPoint_and_Vector_readonly
        Function Norm() As Double
    End Interface

    ''' <summary>
    ''' IVector_readonly adds no members. It serves as the argument type of Plus, Minus, Add,
    ''' Subtract and Translate, and as the result type of Difference.
    ''' </summary>
    Public Interface IVector_readonly
        Inherits IVector_base_readonly
    End Interface

    Public Interface IVector
        Inherits IPoint_and_Vector, IVector_readonly
        ''' <summary>
        ''' Normalize changes the vector itself, while GetNormalized returns a new vector.
        ''' </summary>
        Sub Normalize()
    End Interface

End Namespace
