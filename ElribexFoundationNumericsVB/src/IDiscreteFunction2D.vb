''' <summary>
''' Base for sampled functions. Valid indices run from GetLowerBound to GetUpperBound inclusive.
''' The bounds come from the implementer, so callers should not assume the first index is zero.
''' </summary>
Public Interface IDiscreteFunction2D
    Inherits IVectorBaseType_readonly
    Inherits IFunction_or_Series_in_2D_readonly

    ''' <summary>
    ''' Return the lowest index of the sampled points
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetLowerBound() As Integer

    ''' <summary>
    ''' Return the highest index of the sampled points
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetUpperBound() As Integer

End Interface

''' <summary>
''' Real-valued sampled function. The default property gives the abscissa at an index and
''' Ordinate gives the matching value, both within GetLowerBound to GetUpperBound.
''' </summary>
Public Interface IDiscreteFunctionOfDoubles2D_readonly
    Inherits IDiscreteFunction2D
    Inherits IVectorOfDoubles_readonly

    ''' <summary>
    ''' Return x(index), that is the abscissa of the sampled point 
    ''' with the specified index
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default ReadOnly Property Abscissa(ByVal index As Integer) As Double

    ''' <summary>
    ''' Return y(index), that is the ordinate of the sampled point 
    ''' with the specified index
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Ordinate(ByVal index As Integer) As Double

End Interface

''' <summary>
''' Same shape as the real-valued variant, but the ordinates are Complex.Cartesian while the
''' abscissa stays Double.
''' </summary>
Public Interface IDiscreteFunctionOfComplex2D_readonly
    Inherits IDiscreteFunction2D
    Inherits IVectorOfComplex_readonly

    ''' <summary>
    ''' Return x(index) that is the abscissa of the sampled point
    ''' with the sepcified index
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default ReadOnly Property Abscissa(ByVal index As Integer) As Double

    ''' <summary>
    ''' Return y(index) that is the ordinate of the sampled point
    ''' with the specified index
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property Ordinate(ByVal index As Integer) As Complex.Cartesian

End Interface
