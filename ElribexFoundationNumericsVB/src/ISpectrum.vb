Imports Elribex.Foundation.Basics

''' <summary>
''' Frequency maps a line index to its frequency, and GetBand maps a frequency back to a line
''' index, so the two lookups run in opposite directions.
''' </summary>
Public Interface ISpectrum
    Inherits IDiscreteFunction2D
    Inherits Elribex.Foundation.Basics.IDeepCloneAndDeepCopy
    ''' <summary>
    ''' Returns the number of spectral lines (independent spectral amplitudes).
    ''' </summary>
    Function Number_of_Lines() As Integer

    ''' <summary>
    ''' Frequency value of the spectral line with the given index. The independent variable is the index.
    ''' </summary>
    Function Frequency(ByVal index As Integer) As Double

    ''' <summary>
    ''' Returns the index of the spectral line that belongs to the given frequency.
    ''' </summary>
    Function GetBand(ByVal frequency As Double) As Integer

End Interface
