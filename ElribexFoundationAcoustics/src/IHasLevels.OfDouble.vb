''' <summary>
''' Exposes four read-write Double sound levels: power, pressure, exposure and energy.
''' </summary>
Public Interface IHasLevels

    Property SoundPowerLevel As Double
    Property SoundPressureLevel As Double
    Property SoundExposureLevel As Double
    Property SoundEnergyLevel As Double

End Interface
