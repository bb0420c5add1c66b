''' <summary>
''' A polar function of one angle that repeats every full turn (the directivities of Acoustics).
''' </summary>
Public Interface IContinuousPeriodicPolarFunctionOfDouble1D_readonly
    Inherits IContinuousPolarFunctionOfDouble1D_readonly
End Interface

''' <summary>
''' Anything that holds a number of values.
''' </summary>
Public Interface IVectorBaseType_readonly
    ReadOnly Property Count As Integer
End Interface

Public Interface IVectorOfDoubles_readonly
    Inherits IVectorBaseType_readonly
    ReadOnly Property Val(ByVal index As Integer) As Double
End Interface

''' <summary>
''' A writable discrete function y(x) over doubles; ReadonlyVal reads an ordinate without the setter.
''' </summary>
Public Interface IDiscreteFunctionOfDoubles2D
    Inherits IDiscreteFunctionOfDoubles2D_readonly, IVectorOfDoubles
    ReadOnly Property ReadonlyVal(ByVal index As Integer) As Double
End Interface

Public Interface IDiscreteFunctionOfComplex2D
    Inherits IDiscreteFunctionOfComplex2D_readonly, IVectorOfComplex
End Interface

Public Interface IDiscreteFunction3D
    Inherits IDiscreteFunction2D, IFunction_or_Series_in_3D_readonly
End Interface

''' <summary>
''' A spectrum of real values over its frequency lines.
''' </summary>
Public Interface IRealSpectrum
    Inherits ISpectrum_readonly, IDiscreteFunctionOfDoubles2D_readonly, IVectorOfDoubles
End Interface

''' <summary>
''' A spectrum of complex values over its frequency lines.
''' </summary>
Public Interface IComplexSpectrum
    Inherits ISpectrum_readonly, IDiscreteFunctionOfComplex2D_readonly, IVectorOfComplex
End Interface

''' <summary>
''' A function of one continuous variable.
''' </summary>
Public Interface IContinuousFunction1D_readonly
End Interface
