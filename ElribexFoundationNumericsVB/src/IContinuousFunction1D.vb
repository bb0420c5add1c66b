''' <summary>
''' Continuous real function: the default property evaluates y at any Double abscissa, not only
''' at sampled points.
''' </summary>
Public Interface IContinuousFunctionOfDouble1D_readonly
    Inherits IContinuousFunction1D_readonly

    ''' <summary>
    ''' Return y(x), that is the ordinate of the function at the abscissa x
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default ReadOnly Property Ordinate(ByVal x As Double) As Double

End Interface

''' <summary>
''' Polar form, where x is an angle and the value is the radius r(x).
''' </summary>
Public Interface IContinuousPolarFunctionOfDouble1D_readonly
    Inherits IContinuousFunction1D_readonly

    ''' <summary>
    ''' Return r(x), that is the ordinate of the polar function at the angle x
    ''' </summary>
    ''' <param name="x"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default ReadOnly Property Ordinate(ByVal x As Double) As Double

End Interface
