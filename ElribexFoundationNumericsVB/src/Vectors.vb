''' <summary>
''' The namespace constains the interfaces.
''' </summary>
''' <summary>
''' The interface of compiled vector
''' </summary>
Public Interface IVectorOfComplex
    Inherits IVectorOfComplex_readonly

    ''' <summary>
    ''' Gets or sets a vector with the Data.
    ''' </summary>
    Property Data As Complex.Cartesian()

    ''' <summary>
    ''' Gets or sets the real value.
    ''' </summary>
    Shadows Property Real(index As Integer) As Double
    ''' <summary>
    ''' Gets or sets the imagineary value.
    ''' </summary>
    Shadows Property Imaginary(index As Integer) As Double
    ''' <summary>
    ''' Gets or sets two values representing real and imagineary.
    ''' </summary>
    Shadows Property Cartesian(index As Integer) As Complex.Cartesian
    ''' <summary>
    ''' Gets or sets two values representing radius and argument.
    ''' </summary>
    Shadows Property Polar(index As Integer) As Complex.Polar

    ''' <summary>
    ''' Sets the real and imagineary value.
    ''' </summary>
    Sub SetVal(index As Integer, in_r As Double, in_i As Double)
End Interface

''' <summary>
''' The readonly version of IVectorOfComplex.
''' </summary>
Public Interface IVectorOfComplex_readonly
    Inherits IVectorBaseType_readonly

    ''' <summary>
    ''' Gets the real value.
    ''' </summary>
    ReadOnly Property Real(index As Integer) As Double
    ''' <summary>
    ''' Gets the imagineary value.
    ''' </summary>
    ReadOnly Property Imaginary(index As Integer) As Double
    ''' <summary>
    ''' Gets the real and imagineary value.
    ''' </summary>
    ReadOnly Property Cartesian(index As Integer) As Complex.Cartesian
    ''' <summary>
    ''' Gets the radius and argument.
    ''' </summary>
    ReadOnly Property Polar(index As Integer) As Complex.Polar
    ReadOnly Property Magnitude(index As Integer) As Double
    ReadOnly Property Phase(index As Integer) As Double
End Interface


''' <summary>
''' The interface of compiled vector.
''' </summary>
Public Interface IVectorOfDoubles
    Inherits IVectorOfDoubles_readonly

    ''' <summary>
    ''' Gets a vector with the Data.
    ''' </summary>
    Overloads Property Data As Double()

End Interface
