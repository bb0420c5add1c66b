Imports Elribex.Foundation.Basics

''' <summary>
''' Norm is the only member here that can be set; the frequency spacing and start frequency are
''' read-only.
''' </summary>
Public Interface IComplexFourierSpectrum
    Inherits IComplexSpectrum
    ''' <summary>
    ''' Returns the scaling of the spectrum.
    ''' </summary>
    Property Norm As Double

    ''' <summary>
    ''' Returns the frequency spacing of the spectrum.
    ''' </summary>
    ReadOnly Property FrequencyDelta As Double

    ''' <summary>
    ''' Returns the frequency at the first index of the spectrum.
    ''' </summary>
    ReadOnly Property FrequencyStart As Double

End Interface
