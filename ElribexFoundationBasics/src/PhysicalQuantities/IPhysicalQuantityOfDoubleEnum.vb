' Defines the enumerations that name physical quantities: six abstract categories, the concrete
' quantities, and a combined list holding both. The concrete quantities are general ones plus
' sound quantities split by the A, C and Z filter. Members without an explicit value count up from
' zero, so each list's numbers depend on its order. IPhysicalUnit.PhysicalQuantitiesEnum and the
' angle checks in PhysicalQuantityOfDoublePresentation_Angle compare against PhysicalQuantities.
Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities
    'Linker: ClassName below has to be changed when copying
    ''' <summary>
    ''' Linker: ClassName below has to be changed when copying
    ''' </summary>
    Public Enum PhysicalQuantitiesAbstract
        ''' <summary>
        ''' Implicit values run from 0 for PowerOrEnergy to 5 for SoundValue, the same numbers these
        ''' names get explicitly at the end of PhysicalQuantitiesAll.
        ''' </summary>
        PowerOrEnergy
        LogLevelBase
        NumberOrPercentage
        AngleOrDirection
        SoundLevel 'Unterklassen: SPL(L pa), ...
        SoundValue 'Unterklassen: SPQ(Q pa), ...

    End Enum

    ''' <summary>
    ''' Angle is 0 and Velocity is 20, and the sound members follow from 21 to 44. The order matches
    ''' UnitSystems and the first 45 members of PhysicalQuantitiesAll, so a number names the same
    ''' member in all three. Inserting a member shifts every later value.
    ''' </summary>
    Public Enum PhysicalQuantities
        [Angle]
        [Area]
        [Density]
        [Direction]
        [Energy]
        [EnergyDensity]
        [Frequency]
        [Length]
        [LogLevel]
        [LogLevelbonus]
        [Mass]
        [Number]
        [Orientation]
        [Percent]
        [Power]
        [Pressure]
        [RainfallRate]
        [RelativeHumidity]
        [Temperature]
        [Time]
        [Velocity]
        ''' <summary>
        ''' Eight members per filter, each ...Level entry followed by its matching non-level entry,
        ''' repeated for the A, C and Z filters.
        ''' </summary>
        SoundPowerLevel_A_Filter
        SoundPower_A_Filter
        SoundPressureEquivalenceLevel_A_Filter
        SoundPressureEquivalence_A_Filter
        SoundEnergyLevel_A_Filter
        SoundEnergy_A_Filter
        SoundExposureLevel_A_Filter
        SoundExposure_A_Filter
        SoundPowerLevel_C_Filter
        SoundPower_C_Filter
        SoundPressureEquivalenceLevel_C_Filter
        SoundPressureEquivalence_C_Filter
        SoundEnergyLevel_C_Filter
        SoundEnergy_C_Filter
        SoundExposureLevel_C_Filter
        SoundExposure_C_Filter
        SoundPowerLevel_Z_Filter
        SoundPower_Z_Filter
        SoundPressureEquivalenceLevel_Z_Filter
        SoundPressureEquivalence_Z_Filter
        SoundEnergyLevel_Z_Filter
        SoundEnergy_Z_Filter
        SoundExposureLevel_Z_Filter
        SoundExposure_Z_Filter

    End Enum

    Public Enum PhysicalQuantitiesAll
        [Angle]
        [Area]
        [Density]
        [Direction]
        [Energy]
        [EnergyDensity]
        [Frequency]
        [Length]
        [LogLevel]
        [LogLevelbonus]
        [Mass]
        [Number]
        [Orientation]
        [Percent]
        [Power]
        [Pressure]
        [RainfallRate]
        [RelativeHumidity]
        [Temperature]
        [Time]
        [Velocity]
        SoundPowerLevel_A_Filter
        SoundPower_A_Filter
        SoundPressureEquivalenceLevel_A_Filter
        SoundPressureEquivalence_A_Filter
        SoundEnergyLevel_A_Filter
        SoundEnergy_A_Filter
        SoundExposureLevel_A_Filter
        SoundExposure_A_Filter
        SoundPowerLevel_C_Filter
        SoundPower_C_Filter
        SoundPressureEquivalenceLevel_C_Filter
        SoundPressureEquivalence_C_Filter
        SoundEnergyLevel_C_Filter
        SoundEnergy_C_Filter
        SoundExposureLevel_C_Filter
        SoundExposure_C_Filter
        SoundPowerLevel_Z_Filter
        SoundPower_Z_Filter
        SoundPressureEquivalenceLevel_Z_Filter
        SoundPressureEquivalence_Z_Filter
        SoundEnergyLevel_Z_Filter
        SoundEnergy_Z_Filter
        SoundExposureLevel_Z_Filter
        SoundExposure_Z_Filter
        'Linker: ClassName below has to be changed when copying
        [PowerOrEnergy] = 0
        ''' <summary>
        ''' The explicit values restart at 0, so PowerOrEnergy through SoundValue share values with
        ''' Angle through EnergyDensity. Equality tests cannot tell AngleOrDirection from Direction,
        ''' since both are 3.
        ''' </summary>
        [LogLevelBase] = 1
        [NumberOrPercentage] = 2
        [AngleOrDirection] = 3
        [SoundLevel] = 4 'Unterklassen: SPL(L pa), ...
        [SoundValue] = 5 'Unterklassen: SPQ(Q pa), ...

    End Enum
End Namespace
