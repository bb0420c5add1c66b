Namespace Global.Elribex.Foundation.Numerics.VB

    ''' <summary>
    ''' A logarithmic spectrum in octave bands (band n has its middle at 10^(0.3·n) Hz).
    ''' </summary>
    Public Interface IOctaveSpectrum
        Inherits ILogarithmicSpectrum
        Function DeepCopy() As Global.Elribex.Foundation.Signals.OctaveSpectrum
        Sub DeepCopyInPlace(ByVal target As Global.Elribex.Foundation.Signals.OctaveSpectrum)
    End Interface

    ''' <summary>
    ''' A logarithmic spectrum in third-octave bands (band n has its middle at 10^(n/10) Hz).
    ''' </summary>
    Public Interface IThirdOctaveSpectrum
        Inherits ILogarithmicSpectrum
        Function DeepCopy() As Global.Elribex.Foundation.Signals.ThirdOctaveSpectrum
        Sub DeepCopyInPlace(ByVal target As Global.Elribex.Foundation.Signals.ThirdOctaveSpectrum)
    End Interface

    Namespace OfPhysicalQuantity
        ''' <summary>
        ''' Octave band values of the physical quantity T.
        ''' </summary>
        Public Interface IOctaveSpectrum(Of T)
        End Interface

        ''' <summary>
        ''' Third-octave band values of the physical quantity T.
        ''' </summary>
        Public Interface IThirdOctaveSpectrum(Of T)
        End Interface
    End Namespace

End Namespace
