''' <summary>
''' Adds a third coordinate, the applicate z(index), for each sampled point, indexed like the
''' abscissa and ordinate.
''' </summary>
Public Interface IDiscreteFunctionOfDoubles3D
    Inherits IDiscreteFunctionOfDoubles2D
    Inherits IDiscreteFunction3D

    ''' <summary>
    ''' Return z(index), that is the applicate of the sampled point
    ''' with the sepcified index 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Overloads ReadOnly Property Applicate(ByVal index As Integer) As Double

End Interface

''' <summary>
''' Complex counterpart, where the applicate is Complex.Cartesian.
''' </summary>
Public Interface IDiscreteFunctionOfComplex3D
    Inherits IDiscreteFunctionOfComplex2D
    Inherits IDiscreteFunction3D

    ''' <summary>
    ''' Return z(index), that is the applicate of the sampled point
    ''' with the sepcified index 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Overloads ReadOnly Property Applicate(ByVal index As Integer) As Complex.Cartesian

End Interface
