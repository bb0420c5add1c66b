''' <summary>
''' A spectrum of logarithmic levels that reduces to a single total.
''' </summary>
Public Interface ILogLevelSpectrum

    Function Total() As Double

End Interface
