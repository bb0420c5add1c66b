' Describes event-noise results as a sound exposure and an exposure level, each under Z, A and C
' weighting. The writable interface re-declares the six members with setters. Schallprognose
' implements both interfaces and maps each member onto a field of its own.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Public Interface IResult_Levels_Event_readonly
    ReadOnly Property EZ As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly
    ReadOnly Property EA As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
    ReadOnly Property EC As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly

    ''' <summary>
    ''' Levels are independent members, so setting an exposure does not update its level through
    ''' this contract.
    ''' </summary>
    ReadOnly Property L_EZ As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
    ReadOnly Property L_EA As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
    ReadOnly Property L_EC As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly

End Interface

Public Interface IResult_Levels_Event
    Inherits IResult_Levels_Event_readonly

    Overloads Property EZ As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly
    Overloads Property EA As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
    Overloads Property EC As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly

    Overloads Property L_EZ As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
    Overloads Property L_EA As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
    Overloads Property L_EC As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly

End Interface
