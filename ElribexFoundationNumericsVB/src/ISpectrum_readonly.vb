''' <summary>
''' Read-only view of a spectrum indexed by line. Frequency maps a line index to its frequency
''' and GetBand maps a frequency back to a band index; deep clone and copy come from
''' IDeepCloneAndDeepCopy.
''' </summary>
Public Interface ISpectrum_readonly
    Inherits Foundation.Basics.IDeepCloneAndDeepCopy
    Inherits IDiscreteFunction2D

    ''' <summary>
    ''' Anzahl der Bins/Linien des Spektrums
    ''' </summary>
    ''' <returns>Anzahl der Linien</returns>
    ''' <remarks></remarks>
    Function Number_of_Lines() As Integer

    ''' <summary>
    ''' Frequencenz der Linie
    ''' </summary>
    ''' <param name="index">Index der Linie</param>
    ''' <returns>Frequenz der Linie</returns>
    ''' <remarks></remarks>
    Function Frequency(ByVal index As Integer) As Double

    ''' <summary>
    ''' Gibt den Index der Frequenzbandes an, in dem die Frequenz liegt
    ''' </summary>
    ''' <param name="Frequenz">Frequenz</param>
    ''' <returns>Index des Frequenzbands</returns>
    ''' <remarks></remarks>
    Function GetBand(ByVal Frequenz As Double) As Integer

End Interface

''' <summary>
''' Complex Fourier spectrum whose lines are described by a start frequency and a line spacing.
''' Norm is the only settable member.
''' </summary>
Public Interface IComplexFourierSpectrum_readonly
    Inherits IComplexSpectrum

    ''' <summary>
    ''' Bandweite des Spektrums
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FrequencyDelta() As Double

    ''' <summary>
    ''' Startfrequenz
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FrequencyStart() As Double

    ''' <summary>
    ''' Norm des Spektrums
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Norm() As Double

End Interface
