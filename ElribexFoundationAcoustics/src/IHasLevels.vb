' Exposes four sound levels of an object, each bound to a filter type T that must be a
' FrequencyFilter with a parameterless constructor. Power and pressure levels are equivalence
' levels, while exposure and energy levels are event levels. The writable interface re-declares
' all four with setters through Overloads, and the values keep their read-only level type.
Imports Elribex.Foundation.Basics.Acoustics

Public Interface IHasLevels_readonly(Of T As {FrequencyFilter, New})
    ReadOnly Property SoundPowerLevel As ISoundLevelOfDouble_readonly(Of T, EquivalenceLevel)
    ReadOnly Property SoundPressureLevel As ISoundLevelOfDouble_readonly(Of T, EquivalenceLevel)
    ReadOnly Property SoundExposureLevel As ISoundLevelOfDouble_readonly(Of T, EventLevel)
    ReadOnly Property SoundEnergyLevel As ISoundLevelOfDouble_readonly(Of T, EventLevel)

End Interface

Public Interface IHasLevels(Of T As {FrequencyFilter, New})
    Inherits IHasLevels_readonly(Of T)

    Overloads Property SoundPowerLevel As ISoundLevelOfDouble_readonly(Of T, EquivalenceLevel)
    Overloads Property SoundPressureLevel As ISoundLevelOfDouble_readonly(Of T, EquivalenceLevel)
    Overloads Property SoundExposureLevel As ISoundLevelOfDouble_readonly(Of T, EventLevel)
    Overloads Property SoundEnergyLevel As ISoundLevelOfDouble_readonly(Of T, EventLevel)

End Interface
