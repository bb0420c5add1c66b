' Read-only view of A-weighted attenuation results: a total level bonus, and the same attenuation
' as a logarithmic, third-octave and octave spectrum.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Numerics.VB

Public Interface IResults_attenuation_readonly
    ReadOnly Property attenuation_total_A As IPhysicalQuantityOfDouble_LogLevelbonus_readonly
    ReadOnly Property attenuation_spek_A As ILogarithmicSpectrum
    ReadOnly Property attenuation_spek_A_ThirdOctave As OfPhysicalQuantity.IThirdOctaveSpectrum(Of LogLevelbonus)
    ReadOnly Property attenuation_spek_A_Octave As OfPhysicalQuantity.IOctaveSpectrum(Of LogLevelbonus)

End Interface
