' Roots the quantity hierarchy and acts as its registry. Each concrete subclass answers four
' interface properties (an enum identity, a base unit, a unit system and a level flag) from its
' own shared fields. This class holds one shared instance of each of 45 concrete quantity types,
' and callers obtain those instances through GetInstance rather than constructing their own. Every
' lookup for a given quantity therefore returns the same object. Adding a quantity means adding
' both a field here and a matching Case; without the Case, GetInstance throws for it.
Namespace PhysicalQuantities
    ''' <summary>
    ''' Every IPhysicalQuantity member is declared MustOverride, so only concrete subclasses fulfil
    ''' the interface. Intermediate abstract layers such as PowerOrEnergy add nothing and pass the
    ''' obligation down.
    ''' </summary>
    Public MustInherit Class PhysicalQuantity
        Implements IPhysicalQuantity

        ''' <summary>
        ''' Identity of the quantity as a PhysicalQuantitiesAll value. This is a different enum from
        ''' the PhysicalQuantities type GetInstance is keyed on: Percent returns
        ''' PhysicalQuantitiesAll.Percent while it is fetched with PhysicalQuantities.Percent.
        ''' </summary>
        Public MustOverride ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll Implements IPhysicalQuantity.PhysicalQuantitiesAll

        ''' <summary>
        ''' The concrete classes shown return a shared value copied from their unit system's
        ''' BaseUnit in their shared constructor. It is therefore that system's BaseUnit as read
        ''' when the subclass was first initialized.
        ''' </summary>
        Public MustOverride ReadOnly Property BaseUnit As Units.BaseUnit Implements IPhysicalQuantity.BaseUnit

        ''' <summary>
        ''' Shared per subclass: each concrete class creates one unit system object and returns it
        ''' to all its instances.
        ''' </summary>
        Public MustOverride ReadOnly Property UnitSystem As Units.UnitSystem Implements IPhysicalQuantity.UnitSystem

        ''' <summary>
        ''' True for the SoundLevel subclasses shown. False for the others shown here, including
        ''' SoundEnergy_A_Filter, which derives from SoundValue.
        ''' </summary>
        Public MustOverride ReadOnly Property IsLevel As Boolean Implements IPhysicalQuantity.IsLevel

        ''' <summary>
        ''' One pre-built instance per concrete quantity. Shared field initializers run in
        ''' declaration order, and each New here triggers that subclass's own shared constructor,
        ''' which builds its unit system and, for sound quantities, its filter helpers. An exception
        ''' thrown while building any of them stops PhysicalQuantity's shared initialization.
        ''' </summary>
        Private Shared _physicalquantityofAngle As New Angle
        Private Shared _physicalquantityofArea As New Area
        Private Shared _physicalquantityofDensity As New Density
        Private Shared _physicalquantityofDirection As New Direction
        Private Shared _physicalquantityofEnergy As New Energy
        Private Shared _physicalquantityofEnergyDensity As New EnergyDensity
        Private Shared _physicalquantityofFrequency As New Frequency
        Private Shared _physicalquantityofLength As New Length
        Private Shared _physicalquantityofLogLevel As New LogLevel
        Private Shared _physicalquantityofLogLevelbonus As New LogLevelbonus
        Private Shared _physicalquantityofMass As New Mass
        Private Shared _physicalquantityofNumber As New Number
        Private Shared _physicalquantityofOrientation As New Orientation
        Private Shared _physicalquantityofPercent As New Percent
        Private Shared _physicalquantityofPower As New Power
        Private Shared _physicalquantityofPressure As New Pressure
        Private Shared _physicalquantityofRainfallRate As New RainfallRate
        Private Shared _physicalquantityofRelativeHumidity As New RelativeHumidity
        Private Shared _physicalquantityofTemperature As New Temperature
        Private Shared _physicalquantityofTime As New Time
        Private Shared _physicalquantityofVelocity As New Velocity
        ''' <summary>
        ''' Twenty-four sound quantities follow, eight per filter letter (A, C, Z). They cover
        ''' power, pressure equivalence, energy and exposure, each paired with its Level
        ''' counterpart.
        ''' </summary>
        Private Shared _physicalquantityofSoundPowerLevel_A_Filter As New SoundPowerLevel_A_Filter
        Private Shared _physicalquantityofSoundPower_A_Filter As New SoundPower_A_Filter
        Private Shared _physicalquantityofSoundPressureEquivalenceLevel_A_Filter As New SoundPressureEquivalenceLevel_A_Filter
        Private Shared _physicalquantityofSoundPressureEquivalence_A_Filter As New SoundPressureEquivalence_A_Filter
        Private Shared _physicalquantityofSoundEnergyLevel_A_Filter As New SoundEnergyLevel_A_Filter
        Private Shared _physicalquantityofSoundEnergy_A_Filter As New SoundEnergy_A_Filter
        Private Shared _physicalquantityofSoundExposureLevel_A_Filter As New SoundExposureLevel_A_Filter
        Private Shared _physicalquantityofSoundExposure_A_Filter As New SoundExposure_A_Filter
        Private Shared _physicalquantityofSoundPowerLevel_C_Filter As New SoundPowerLevel_C_Filter
        Private Shared _physicalquantityofSoundPower_C_Filter As New SoundPower_C_Filter
        Private Shared _physicalquantityofSoundPressureEquivalenceLevel_C_Filter As New SoundPressureEquivalenceLevel_C_Filter
        Private Shared _physicalquantityofSoundPressureEquivalence_C_Filter As New SoundPressureEquivalence_C_Filter
        Private Shared _physicalquantityofSoundEnergyLevel_C_Filter As New SoundEnergyLevel_C_Filter
        Private Shared _physicalquantityofSoundEnergy_C_Filter As New SoundEnergy_C_Filter
        Private Shared _physicalquantityofSoundExposureLevel_C_Filter As New SoundExposureLevel_C_Filter
        Private Shared _physicalquantityofSoundExposure_C_Filter As New SoundExposure_C_Filter
        Private Shared _physicalquantityofSoundPowerLevel_Z_Filter As New SoundPowerLevel_Z_Filter
        Private Shared _physicalquantityofSoundPower_Z_Filter As New SoundPower_Z_Filter
        Private Shared _physicalquantityofSoundPressureEquivalenceLevel_Z_Filter As New SoundPressureEquivalenceLevel_Z_Filter
        Private Shared _physicalquantityofSoundPressureEquivalence_Z_Filter As New SoundPressureEquivalence_Z_Filter
        Private Shared _physicalquantityofSoundEnergyLevel_Z_Filter As New SoundEnergyLevel_Z_Filter
        Private Shared _physicalquantityofSoundEnergy_Z_Filter As New SoundEnergy_Z_Filter
        Private Shared _physicalquantityofSoundExposureLevel_Z_Filter As New SoundExposureLevel_Z_Filter
        Private Shared _physicalquantityofSoundExposure_Z_Filter As New SoundExposure_Z_Filter

        ''' <summary>
        ''' Maps a PhysicalQuantities value to the shared instance built above. It returns the
        ''' stored object rather than a new one, so two calls with the same value yield the same
        ''' reference. The shown subclasses keep all their state in Shared fields. Example:
        ''' GetInstance(PhysicalQuantities.Orientation) returns _physicalquantityofOrientation,
        ''' whose BaseUnit is the Orientation_radiant-typed value taken from UnitsOfOrientation.
        ''' </summary>
        Public Shared Function GetInstance(ByVal index As PhysicalQuantities) As PhysicalQuantity
            ' Each of the 45 fields has exactly one Case here; the Select is a flat lookup with no
            ' fall-through between cases.
            Select Case index
                Case PhysicalQuantities.Angle
                    Return _physicalquantityofAngle
                Case PhysicalQuantities.Area
                    Return _physicalquantityofArea
                Case PhysicalQuantities.Density
                    Return _physicalquantityofDensity
                Case PhysicalQuantities.Direction
                    Return _physicalquantityofDirection
                Case PhysicalQuantities.Energy
                    Return _physicalquantityofEnergy
                Case PhysicalQuantities.EnergyDensity
                    Return _physicalquantityofEnergyDensity
                Case PhysicalQuantities.Frequency
                    Return _physicalquantityofFrequency
                Case PhysicalQuantities.Length
                    Return _physicalquantityofLength
                Case PhysicalQuantities.LogLevel
                    Return _physicalquantityofLogLevel
                Case PhysicalQuantities.LogLevelbonus
                    Return _physicalquantityofLogLevelbonus
                Case PhysicalQuantities.Mass
                    Return _physicalquantityofMass
                Case PhysicalQuantities.Number
                    Return _physicalquantityofNumber
                Case PhysicalQuantities.Orientation
                    Return _physicalquantityofOrientation
                Case PhysicalQuantities.Percent
                    Return _physicalquantityofPercent
                Case PhysicalQuantities.Power
                    Return _physicalquantityofPower
                Case PhysicalQuantities.Pressure
                    Return _physicalquantityofPressure
                Case PhysicalQuantities.RainfallRate
                    Return _physicalquantityofRainfallRate
                Case PhysicalQuantities.RelativeHumidity
                    Return _physicalquantityofRelativeHumidity
                Case PhysicalQuantities.Temperature
                    Return _physicalquantityofTemperature
                Case PhysicalQuantities.Time
                    Return _physicalquantityofTime
                Case PhysicalQuantities.Velocity
                    Return _physicalquantityofVelocity
                ' Within each filter block the plain and Level variants sit in adjacent cases,
                ' each mapped to its own field. Swapping a pair would hand back an object with the
                ' wrong IsLevel.
                Case PhysicalQuantities.SoundPower_A_Filter
                    Return _physicalquantityofSoundPower_A_Filter
                Case PhysicalQuantities.SoundPowerLevel_A_Filter
                    Return _physicalquantityofSoundPowerLevel_A_Filter
                Case PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter
                    Return _physicalquantityofSoundPressureEquivalenceLevel_A_Filter
                Case PhysicalQuantities.SoundPressureEquivalence_A_Filter
                    Return _physicalquantityofSoundPressureEquivalence_A_Filter
                Case PhysicalQuantities.SoundEnergyLevel_A_Filter
                    Return _physicalquantityofSoundEnergyLevel_A_Filter
                Case PhysicalQuantities.SoundEnergy_A_Filter
                    Return _physicalquantityofSoundEnergy_A_Filter
                Case PhysicalQuantities.SoundExposureLevel_A_Filter
                    Return _physicalquantityofSoundExposureLevel_A_Filter
                Case PhysicalQuantities.SoundExposure_A_Filter
                    Return _physicalquantityofSoundExposure_A_Filter

                Case PhysicalQuantities.SoundPower_C_Filter
                    Return _physicalquantityofSoundPower_C_Filter
                Case PhysicalQuantities.SoundPowerLevel_C_Filter
                    Return _physicalquantityofSoundPowerLevel_C_Filter
                Case PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter
                    Return _physicalquantityofSoundPressureEquivalenceLevel_C_Filter
                Case PhysicalQuantities.SoundPressureEquivalence_C_Filter
                    Return _physicalquantityofSoundPressureEquivalence_C_Filter
                Case PhysicalQuantities.SoundEnergyLevel_C_Filter
                    Return _physicalquantityofSoundEnergyLevel_C_Filter
                Case PhysicalQuantities.SoundEnergy_C_Filter
                    Return _physicalquantityofSoundEnergy_C_Filter
                Case PhysicalQuantities.SoundExposureLevel_C_Filter
                    Return _physicalquantityofSoundExposureLevel_C_Filter
                Case PhysicalQuantities.SoundExposure_C_Filter
                    Return _physicalquantityofSoundExposure_C_Filter

                Case PhysicalQuantities.SoundPower_Z_Filter
                    Return _physicalquantityofSoundPower_Z_Filter
                Case PhysicalQuantities.SoundPowerLevel_Z_Filter
                    Return _physicalquantityofSoundPowerLevel_Z_Filter
                Case PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter
                    Return _physicalquantityofSoundPressureEquivalenceLevel_Z_Filter
                Case PhysicalQuantities.SoundPressureEquivalence_Z_Filter
                    Return _physicalquantityofSoundPressureEquivalence_Z_Filter
                Case PhysicalQuantities.SoundEnergyLevel_Z_Filter
                    Return _physicalquantityofSoundEnergyLevel_Z_Filter
                Case PhysicalQuantities.SoundEnergy_Z_Filter
                    Return _physicalquantityofSoundEnergy_Z_Filter
                Case PhysicalQuantities.SoundExposureLevel_Z_Filter
                    Return _physicalquantityofSoundExposureLevel_Z_Filter
                Case PhysicalQuantities.SoundExposure_Z_Filter
                    Return _physicalquantityofSoundExposure_Z_Filter
                ' Any PhysicalQuantities value without a case reaches here and raises
                ' NotImplementedException instead of returning Nothing. That includes an integer
                ' cast to the enum that matches none of its members.
                Case Else
                    Throw New NotImplementedException
            End Select
        End Function
    End Class
End Namespace
