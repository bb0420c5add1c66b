' Read-only attenuation results: one Double total plus three spectrum views, whose types come from
' the imported Numerics namespace.
Imports Elribex.Foundation.Numerics.VB

Public Interface IResults_attenuation

    ReadOnly Property attenuation_total_A As Double
    ReadOnly Property attenuation_spek_A As ILogarithmicSpectrum
    ReadOnly Property attenuation_spek_A_ThirdOctave As IThirdOctaveSpectrum
    ReadOnly Property attenuation_spek_A_Octave As IOctaveSpectrum

End Interface
