' Defines the common shape of a unit system: each concrete system supplies a base unit and a
' read-only collection of unit lists, and this abstract class adds a lookup of every unit by its
' UnitsEnum value. One instance of each system is created in the class's shared fields.
' GetInstance maps a UnitSystems value to that cached instance, so the same object comes back on
' every call. Creating each instance runs that subclass's shared constructor, which builds its
' lists and base unit before GetInstance can return it. GetDictionary then walks the UnitLists of
' whichever instance it is called on.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Liste der Grundeinheitensysteme
    ''' Besteht aus einer Grundeinheit
    ''' Basis für die Berechnung von Äquivalenzniveaus
    ''' </summary>
    Public MustInherit Class UnitSystem

        ''' <summary>
        ''' Grundeinheit
        ''' </summary>
        Public MustOverride ReadOnly Property BaseUnit As BaseUnit

        ''' <summary>
        ''' liste der Einheiten
        ''' </summary>
        Public MustOverride ReadOnly Property UnitLists As ObjectModel.ReadOnlyCollection(Of UnitList)

#Region "readonly shared instances of unitsystems"

        ''' <summary>
        ''' One instance per unit system, created during UnitSystem's shared initialization.
        ''' Constructing each one runs that subclass's Shared Sub New, so its base unit and unit
        ''' lists are set before GetInstance hands it out. The subclasses keep their data in Shared
        ''' fields, so these objects carry no per-instance state, and any other instance of the same
        ''' subclass sees the same lists.
        ''' </summary>
        Private Shared _unitsofAngle As New UnitsOfAngle()
        Private Shared _unitsofArea As New UnitsOfArea()
        Private Shared _unitsofDensity As New UnitsOfDensity()
        Private Shared _unitsofDirection As New UnitsOfDirection()
        Private Shared _unitsofEnergy As New UnitsOfEnergy()
        Private Shared _unitsofEnergyDensity As New UnitsOfEnergyDensity()
        Private Shared _unitsofFrequency As New UnitsOfFrequency()
        Private Shared _unitsofLength As New UnitsOfLength()
        Private Shared _unitsofLogLevel As New UnitsOfLogLevel()
        Private Shared _unitsofLogLevelbonus As New UnitsOfLogLevelbonus()
        Private Shared _unitsofMass As New UnitsOfMass()
        Private Shared _unitsofNumber As New UnitsOfNumber()
        Private Shared _unitsofOrientation As New UnitsOfOrientation()
        Private Shared _unitsofPercent As New UnitsOfPercent()
        Private Shared _unitsofPower As New UnitsOfPower()
        Private Shared _unitsofPressure As New UnitsOfPressure()
        Private Shared _unitsofRainfallRate As New UnitsOfRainfallRate()
        Private Shared _unitsofRelativeHumidity As New UnitsOfRelativeHumidity()
        Private Shared _unitsofTemperature As New UnitsOfTemperature()
        Private Shared _unitsofTime As New UnitsOfTime()
        Private Shared _unitsofVelocity As New UnitsOfVelocity()

        ''' <summary>
        ''' The sound systems form three parallel groups for the A, C and Z filters, each with the
        ''' same eight quantities. Each field is reachable through GetInstance only by its matching
        ''' Case, so a field without a Case is never returned.
        ''' </summary>
        Private Shared _unitsofSoundPowerLevel_A_Filter As New UnitsOfSoundPowerLevel_A_Filter()
        Private Shared _unitsofSoundPower_A_Filter As New UnitsOfSoundPower_A_Filter()
        Private Shared _unitsofSoundPressureEquivalenceLevel_A_Filter As New UnitsOfSoundPressureEquivalenceLevel_A_Filter()
        Private Shared _unitsofSoundPressureEquivalence_A_Filter As New UnitsOfSoundPressureEquivalence_A_Filter()
        Private Shared _unitsofSoundEnergyLevel_A_Filter As New UnitsOfSoundEnergyLevel_A_Filter()
        Private Shared _unitsofSoundEnergy_A_Filter As New UnitsOfSoundEnergy_A_Filter()
        Private Shared _unitsofSoundExposureLevel_A_Filter As New UnitsOfSoundExposureLevel_A_Filter()
        Private Shared _unitsofSoundExposure_A_Filter As New UnitsOfSoundExposure_A_Filter()
        Private Shared _unitsofSoundPowerLevel_C_Filter As New UnitsOfSoundPowerLevel_C_Filter()
        Private Shared _unitsofSoundPower_C_Filter As New UnitsOfSoundPower_C_Filter()
        Private Shared _unitsofSoundPressureEquivalenceLevel_C_Filter As New UnitsOfSoundPressureEquivalenceLevel_C_Filter()
        Private Shared _unitsofSoundPressureEquivalence_C_Filter As New UnitsOfSoundPressureEquivalence_C_Filter()
        Private Shared _unitsofSoundEnergyLevel_C_Filter As New UnitsOfSoundEnergyLevel_C_Filter()
        Private Shared _unitsofSoundEnergy_C_Filter As New UnitsOfSoundEnergy_C_Filter()
        Private Shared _unitsofSoundExposureLevel_C_Filter As New UnitsOfSoundExposureLevel_C_Filter()
        Private Shared _unitsofSoundExposure_C_Filter As New UnitsOfSoundExposure_C_Filter()
        Private Shared _unitsofSoundPowerLevel_Z_Filter As New UnitsOfSoundPowerLevel_Z_Filter()
        Private Shared _unitsofSoundPower_Z_Filter As New UnitsOfSoundPower_Z_Filter()
        Private Shared _unitsofSoundPressureEquivalenceLevel_Z_Filter As New UnitsOfSoundPressureEquivalenceLevel_Z_Filter()
        Private Shared _unitsofSoundPressureEquivalence_Z_Filter As New UnitsOfSoundPressureEquivalence_Z_Filter()
        Private Shared _unitsofSoundEnergyLevel_Z_Filter As New UnitsOfSoundEnergyLevel_Z_Filter()
        Private Shared _unitsofSoundEnergy_Z_Filter As New UnitsOfSoundEnergy_Z_Filter()
        Private Shared _unitsofSoundExposureLevel_Z_Filter As New UnitsOfSoundExposureLevel_Z_Filter()
        Private Shared _unitsofSoundExposure_Z_Filter As New UnitsOfSoundExposure_Z_Filter()

#End Region

        ''' <summary>
        ''' getrieval von unitsystems nach index
        ''' </summary>
        Public Shared Function GetInstance(Index As UnitSystems) As UnitSystem
            ' Maps each UnitSystems value to its cached instance, so two calls with the same index
            ' return the very same object. For example, GetInstance(UnitSystems.Length) always
            ' yields _unitsofLength, whose UnitLists holds the UnitList_Length_Meter list built in
            ' the UnitsOfLength shared constructor.
            Select Case Index
                Case UnitSystems.Angle
                    Return _unitsofAngle
                Case UnitSystems.Area
                    Return _unitsofArea
                Case UnitSystems.Density
                    Return _unitsofDensity
                Case UnitSystems.Direction
                    Return _unitsofDirection
                Case UnitSystems.Energy
                    Return _unitsofEnergy
                Case UnitSystems.EnergyDensity
                    Return _unitsofEnergyDensity
                Case UnitSystems.Frequency
                    Return _unitsofFrequency
                Case UnitSystems.Length
                    Return _unitsofLength
                Case UnitSystems.LogLevel
                    Return _unitsofLogLevel
                Case UnitSystems.LogLevelbonus
                    Return _unitsofLogLevelbonus
                Case UnitSystems.Mass
                    Return _unitsofMass
                Case UnitSystems.Number
                    Return _unitsofNumber
                Case UnitSystems.Orientation
                    Return _unitsofOrientation
                Case UnitSystems.Percent
                    Return _unitsofPercent
                Case UnitSystems.Power
                    Return _unitsofPower
                Case UnitSystems.Pressure
                    Return _unitsofPressure
                Case UnitSystems.RainfallRate
                    Return _unitsofRainfallRate
                Case UnitSystems.RelativeHumidity
                    Return _unitsofRelativeHumidity
                Case UnitSystems.Temperature
                    Return _unitsofTemperature
                Case UnitSystems.Time
                    Return _unitsofTime
                Case UnitSystems.Velocity
                    Return _unitsofVelocity
                Case UnitSystems.SoundPowerLevel_A_Filter
                    Return _unitsofSoundPowerLevel_A_Filter
                Case UnitSystems.SoundPower_A_Filter
                    Return _unitsofSoundPower_A_Filter
                Case UnitSystems.SoundPressureEquivalenceLevel_A_Filter
                    Return _unitsofSoundPressureEquivalenceLevel_A_Filter
                Case UnitSystems.SoundPressureEquivalence_A_Filter
                    Return _unitsofSoundPressureEquivalence_A_Filter
                Case UnitSystems.SoundEnergyLevel_A_Filter
                    Return _unitsofSoundEnergyLevel_A_Filter
                Case UnitSystems.SoundEnergy_A_Filter
                    Return _unitsofSoundEnergy_A_Filter
                Case UnitSystems.SoundExposureLevel_A_Filter
                    Return _unitsofSoundExposureLevel_A_Filter
                Case UnitSystems.SoundExposure_A_Filter
                    Return _unitsofSoundExposure_A_Filter
                Case UnitSystems.SoundPowerLevel_C_Filter
                    Return _unitsofSoundPowerLevel_C_Filter
                Case UnitSystems.SoundPower_C_Filter
                    Return _unitsofSoundPower_C_Filter
                Case UnitSystems.SoundPressureEquivalenceLevel_C_Filter
                    Return _unitsofSoundPressureEquivalenceLevel_C_Filter
                Case UnitSystems.SoundPressureEquivalence_C_Filter
                    Return _unitsofSoundPressureEquivalence_C_Filter
                Case UnitSystems.SoundEnergyLevel_C_Filter
                    Return _unitsofSoundEnergyLevel_C_Filter
                Case UnitSystems.SoundEnergy_C_Filter
                    Return _unitsofSoundEnergy_C_Filter
                Case UnitSystems.SoundExposureLevel_C_Filter
                    Return _unitsofSoundExposureLevel_C_Filter
                Case UnitSystems.SoundExposure_C_Filter
                    Return _unitsofSoundExposure_C_Filter
                Case UnitSystems.SoundPowerLevel_Z_Filter
                    Return _unitsofSoundPowerLevel_Z_Filter
                Case UnitSystems.SoundPower_Z_Filter
                    Return _unitsofSoundPower_Z_Filter
                Case UnitSystems.SoundPressureEquivalenceLevel_Z_Filter
                    Return _unitsofSoundPressureEquivalenceLevel_Z_Filter
                Case UnitSystems.SoundPressureEquivalence_Z_Filter
                    Return _unitsofSoundPressureEquivalence_Z_Filter
                Case UnitSystems.SoundEnergyLevel_Z_Filter
                    Return _unitsofSoundEnergyLevel_Z_Filter
                Case UnitSystems.SoundEnergy_Z_Filter
                    Return _unitsofSoundEnergy_Z_Filter
                Case UnitSystems.SoundExposureLevel_Z_Filter
                    Return _unitsofSoundExposureLevel_Z_Filter
                Case UnitSystems.SoundExposure_Z_Filter
                    Return _unitsofSoundExposure_Z_Filter
                ' Any UnitSystems value without a Case here, including an integer cast into the
                ' enum that matches no member, signals a break to the debugger and then throws
                ' NotImplementedException. Adding a member to UnitSystems therefore needs a Case
                ' and a shared instance above.
                Case Else
                    Debugger.Break()
                    Throw New NotImplementedException()

            End Select
        End Function

        ''' <summary>
        ''' emittiert eine Dictionary enthaltend die Mappings Enum -> Einheit
        ''' </summary>
        Public Function GetDictionary() As ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
            ' Built fresh on every call from the instance's current UnitLists. An instance whose
            ' lists hold no units gives an empty dictionary.
            Dim d As New Dictionary(Of UnitsEnum, PhysicalUnit)
            For Each List In UnitLists
                For Each Unit In List.Units
                    ' Keys must be unique across all lists of the system, because Dictionary.Add
                    ' throws ArgumentException on a repeated UnitsEnum. The same enum value may
                    ' not appear in two lists or twice in one. With one list of three units, three
                    ' Add calls give three entries, each mapping a unit's UnitsEnum to that unit.
                    d.Add(Unit.UnitsEnum, Unit)
                Next
            Next
            ' The wrapper keeps callers from adding or removing mappings. Since d is local and
            ' kept nowhere else, the returned view cannot change after this method returns.
            Return New ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)(d)
        End Function
    End Class

End Namespace
