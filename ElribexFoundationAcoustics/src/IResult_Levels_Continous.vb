' Describes continuous-noise results as an equivalent sound pressure and its level, each under Z,
' A and C weighting. The read-only interface offers only getters. The writable one re-declares the
' same six members with Overloads so implementers can add setters, while the values stay typed as
' read-only quantities.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Public Interface IResult_Levels_Continous_readonly
    ReadOnly Property pZeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
    ReadOnly Property pAeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
    ReadOnly Property pCeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly

    ''' <summary>
    ''' The levels are separate members from the pressures, and nothing here derives one from the
    ''' other, so an implementer must keep each pair consistent.
    ''' </summary>
    ReadOnly Property L_pZeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
    ReadOnly Property L_pAeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
    ReadOnly Property L_pCeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
End Interface

Public Interface IResult_Levels_Continous
    Inherits IResult_Levels_Continous_readonly

    Overloads Property pZeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
    Overloads Property pAeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
    Overloads Property pCeq As IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly

    Overloads Property L_pZeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
    Overloads Property L_pAeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
    Overloads Property L_pCeq As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly

End Interface
