' Lists the unit systems, one per concrete quantity, with the same names in the same order as
' PhysicalQuantities. Both enums therefore give each name the same value, from 0 for Angle to 44
' for SoundExposure_Z_Filter. These values match only while both lists keep the same members in
' the same order, so an addition belongs at the same position in each.
Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities.Units


    Public Enum UnitSystems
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
    End Enum

End Namespace
