' Serves as the generic base for quantity values kept as one Double, parameterized by a
' PhysicalQuantity type T. A shared constructor runs once for each closed type. It resolves T's
' quantity kind into a shared T instance and caches that instance's base unit and unit system for
' every instance and shared method of that closed type. Four shared factories switch on the cached
' kind to create the matching concrete class, readonly or writable, with or without a starting
' value. Instances hold only _value, which the operators and CompareTo compare directly, ToString
' prints with the base unit symbol, and Clone copies through an overridable DeepCopy.
Option Explicit On
Option Infer Off
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' a class holding a PhysicalQuantity of Double type
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class PhysicalQuantityOfDouble(Of T As {PhysicalQuantity, New})
        Implements IPhysicalQuantityOfDouble_readonly(Of T)
#Region "Type of itself"
        ''' <summary>
        ''' it is used to verify the position of Target Quantity of Values in an dictionary
        ''' </summary>
        ''' <remarks></remarks>
        Protected Friend Shared _physicalquantity As T
#End Region


#Region "Shared Funcs -- GetInstance"
        ''' <summary>
        ''' return a newly create instance. it is readonly.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>this shared function is used to dynamically generate an instance when its class name is unknown</remarks>
        Public Shared Function GetInstance_readonly() As IPhysicalQuantityOfDoubleBase_readonly
            ' The shared constructor has already filled _physicalquantity before this body runs,
            ' because the runtime initializes the closed generic type on first use of a shared
            ' member. Only its PhysicalQuantitiesAll value picks the branch, so the class returned
            ' depends on the quantity kind of T and on nothing the caller passes. For example,
            ' when T reports Length, this returns a new PhysicalQuantityOfDouble_Length_readonly,
            ' typed as IPhysicalQuantityOfDoubleBase_readonly so the caller needs no knowledge of
            ' the concrete class.
            Select Case _physicalquantity.PhysicalQuantitiesAll
                ' Each case tests the cached kind for equality against one enumeration value and
                ' maps it to one concrete class. Every value appears only once in the list, so the
                ' order of the cases does not change which class is created.
                Case PhysicalQuantitiesAll.Angle
                    Return New PhysicalQuantityOfDouble_Angle_readonly
                Case PhysicalQuantitiesAll.Density
                    Return New PhysicalQuantityOfDouble_Density_readonly
                Case PhysicalQuantitiesAll.Direction
                    Return New PhysicalQuantityOfDouble_Direction_readonly
                Case PhysicalQuantitiesAll.Energy
                    Return New PhysicalQuantityOfDouble_Energy_readonly
                Case PhysicalQuantitiesAll.EnergyDensity
                    Return New PhysicalQuantityOfDouble_EnergyDensity_readonly
                Case PhysicalQuantitiesAll.Frequency
                    Return New PhysicalQuantityOfDouble_Frequency_readonly
                Case PhysicalQuantitiesAll.Length
                    Return New PhysicalQuantityOfDouble_Length_readonly
                Case PhysicalQuantitiesAll.LogLevel
                    Return New PhysicalQuantityOfDouble_LogLevel_readonly
                Case PhysicalQuantitiesAll.LogLevelbonus
                    Return New PhysicalQuantityOfDouble_LogLevelbonus_readonly
                Case PhysicalQuantitiesAll.Mass
                    Return New PhysicalQuantityOfDouble_Mass_readonly
                Case PhysicalQuantitiesAll.Number
                    Return New PhysicalQuantityOfDouble_Number_readonly
                Case PhysicalQuantitiesAll.Orientation
                    Return New PhysicalQuantityOfDouble_Orientation_readonly
                Case PhysicalQuantitiesAll.Percent
                    Return New PhysicalQuantityOfDouble_Percent_readonly
                Case PhysicalQuantitiesAll.Power
                    Return New PhysicalQuantityOfDouble_Power_readonly
                Case PhysicalQuantitiesAll.Pressure
                    Return New PhysicalQuantityOfDouble_Pressure_readonly
                Case PhysicalQuantitiesAll.RainfallRate
                    Return New PhysicalQuantityOfDouble_RainfallRate_readonly
                Case PhysicalQuantitiesAll.RelativeHumidity
                    Return New PhysicalQuantityOfDouble_RelativeHumidity_readonly
                Case PhysicalQuantitiesAll.Temperature
                    Return New PhysicalQuantityOfDouble_Temperature_readonly
                Case PhysicalQuantitiesAll.Time
                    Return New PhysicalQuantityOfDouble_Time_readonly
                Case PhysicalQuantitiesAll.Velocity
                    Return New PhysicalQuantityOfDouble_Velocity_readonly
                ' The sound quantities come in A, C and Z filter groups, each with a level and a
                ' non-level variant of power, pressure equivalence, energy and exposure. Every one
                ' maps to its own concrete class, so supporting another sound quantity or filter
                ' means adding a case here and a matching case in each of the three sibling
                ' factories.
                Case PhysicalQuantitiesAll.SoundPowerLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPower_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergyLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergy_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposureLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposure_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPowerLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPower_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergy_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposureLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposure_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPowerLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPower_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergyLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundEnergy_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposureLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
                Case PhysicalQuantitiesAll.SoundExposure_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly
                ' Any PhysicalQuantitiesAll value without a case above, including one added to the
                ' enumeration without a matching branch here, ends in NotImplementedException
                ' rather than in a default or Nothing result.
                Case Else
                    Throw New NotImplementedException
            End Select
        End Function

        ''' <summary>
        ''' return a newly create instance, which contains the input value. it is readonly.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>this shared function is used to dynamically generate an instance when its class name is unknown</remarks>
        Public Shared Function GetInstance_readonly(ByVal invalue As Double) As IPhysicalQuantityOfDoubleBase_readonly
            ' This uses the same dispatch as the parameterless readonly factory, but invalue is
            ' handed unchanged to the chosen class's Double constructor. No unit conversion
            ' happens here, so the caller supplies the figure in whatever unit that constructor
            ' expects. For example, with T reporting Mass and invalue 2.5, the result is a new
            ' PhysicalQuantityOfDouble_Mass_readonly built from 2.5.
            Select Case _physicalquantity.PhysicalQuantitiesAll
                Case PhysicalQuantitiesAll.Angle
                    Return New PhysicalQuantityOfDouble_Angle_readonly(invalue)
                Case PhysicalQuantitiesAll.Density
                    Return New PhysicalQuantityOfDouble_Density_readonly(invalue)
                Case PhysicalQuantitiesAll.Direction
                    Return New PhysicalQuantityOfDouble_Direction_readonly(invalue)
                Case PhysicalQuantitiesAll.Energy
                    Return New PhysicalQuantityOfDouble_Energy_readonly(invalue)
                Case PhysicalQuantitiesAll.EnergyDensity
                    Return New PhysicalQuantityOfDouble_EnergyDensity_readonly(invalue)
                Case PhysicalQuantitiesAll.Frequency
                    Return New PhysicalQuantityOfDouble_Frequency_readonly(invalue)
                Case PhysicalQuantitiesAll.Length
                    Return New PhysicalQuantityOfDouble_Length_readonly(invalue)
                Case PhysicalQuantitiesAll.LogLevel
                    Return New PhysicalQuantityOfDouble_LogLevel_readonly(invalue)
                Case PhysicalQuantitiesAll.LogLevelbonus
                    Return New PhysicalQuantityOfDouble_LogLevelbonus_readonly(invalue)
                Case PhysicalQuantitiesAll.Mass
                    Return New PhysicalQuantityOfDouble_Mass_readonly(invalue)
                Case PhysicalQuantitiesAll.Number
                    Return New PhysicalQuantityOfDouble_Number_readonly(invalue)
                Case PhysicalQuantitiesAll.Orientation
                    Return New PhysicalQuantityOfDouble_Orientation_readonly(invalue)
                Case PhysicalQuantitiesAll.Percent
                    Return New PhysicalQuantityOfDouble_Percent_readonly(invalue)
                Case PhysicalQuantitiesAll.Power
                    Return New PhysicalQuantityOfDouble_Power_readonly(invalue)
                Case PhysicalQuantitiesAll.Pressure
                    Return New PhysicalQuantityOfDouble_Pressure_readonly(invalue)
                Case PhysicalQuantitiesAll.RainfallRate
                    Return New PhysicalQuantityOfDouble_RainfallRate_readonly(invalue)
                Case PhysicalQuantitiesAll.RelativeHumidity
                    Return New PhysicalQuantityOfDouble_RelativeHumidity_readonly(invalue)
                Case PhysicalQuantitiesAll.Temperature
                    Return New PhysicalQuantityOfDouble_Temperature_readonly(invalue)
                Case PhysicalQuantitiesAll.Time
                    Return New PhysicalQuantityOfDouble_Time_readonly(invalue)
                Case PhysicalQuantitiesAll.Velocity
                    Return New PhysicalQuantityOfDouble_Velocity_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPower_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPower_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPower_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly(invalue)
                ' This is reached for kinds with no case. The value passed in is discarded and
                ' NotImplementedException is thrown before any object is built.
                Case Else
                    Throw New NotImplementedException
            End Select
        End Function

        ''' <summary>
        ''' return a newly create instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>this shared function is used to dynamically generate an instance when its class name is unknown</remarks>
        Public Shared Function GetInstance() As IPhysicalQuantityOfDoubleBase
            ' This is the writable counterpart of the parameterless readonly factory, and its
            ' result is typed as IPhysicalQuantityOfDoubleBase. The cases mirror those of the
            ' readonly factories one for one, so a kind creatable as readonly is also creatable
            ' here. No value is passed, so the new object's starting content comes from the
            ' concrete class's parameterless constructor.
            Select Case _physicalquantity.PhysicalQuantitiesAll
                Case PhysicalQuantitiesAll.Angle
                    Return New PhysicalQuantityOfDouble_Angle
                Case PhysicalQuantitiesAll.Density
                    Return New PhysicalQuantityOfDouble_Density
                Case PhysicalQuantitiesAll.Direction
                    Return New PhysicalQuantityOfDouble_Direction
                Case PhysicalQuantitiesAll.Energy
                    Return New PhysicalQuantityOfDouble_Energy
                Case PhysicalQuantitiesAll.EnergyDensity
                    Return New PhysicalQuantityOfDouble_EnergyDensity
                Case PhysicalQuantitiesAll.Frequency
                    Return New PhysicalQuantityOfDouble_Frequency
                Case PhysicalQuantitiesAll.Length
                    Return New PhysicalQuantityOfDouble_Length
                Case PhysicalQuantitiesAll.LogLevel
                    Return New PhysicalQuantityOfDouble_LogLevel
                Case PhysicalQuantitiesAll.LogLevelbonus
                    Return New PhysicalQuantityOfDouble_LogLevelbonus
                Case PhysicalQuantitiesAll.Mass
                    Return New PhysicalQuantityOfDouble_Mass
                Case PhysicalQuantitiesAll.Number
                    Return New PhysicalQuantityOfDouble_Number
                Case PhysicalQuantitiesAll.Orientation
                    Return New PhysicalQuantityOfDouble_Orientation
                Case PhysicalQuantitiesAll.Percent
                    Return New PhysicalQuantityOfDouble_Percent
                Case PhysicalQuantitiesAll.Power
                    Return New PhysicalQuantityOfDouble_Power
                Case PhysicalQuantitiesAll.Pressure
                    Return New PhysicalQuantityOfDouble_Pressure
                Case PhysicalQuantitiesAll.RainfallRate
                    Return New PhysicalQuantityOfDouble_RainfallRate
                Case PhysicalQuantitiesAll.RelativeHumidity
                    Return New PhysicalQuantityOfDouble_RelativeHumidity
                Case PhysicalQuantitiesAll.Temperature
                    Return New PhysicalQuantityOfDouble_Temperature
                Case PhysicalQuantitiesAll.Time
                    Return New PhysicalQuantityOfDouble_Time
                Case PhysicalQuantitiesAll.Velocity
                    Return New PhysicalQuantityOfDouble_Velocity
                Case PhysicalQuantitiesAll.SoundPowerLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
                Case PhysicalQuantitiesAll.SoundPower_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_A_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
                Case PhysicalQuantitiesAll.SoundEnergyLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
                Case PhysicalQuantitiesAll.SoundEnergy_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_A_Filter
                Case PhysicalQuantitiesAll.SoundExposureLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
                Case PhysicalQuantitiesAll.SoundExposure_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_A_Filter
                Case PhysicalQuantitiesAll.SoundPowerLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
                Case PhysicalQuantitiesAll.SoundPower_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_C_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
                Case PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
                Case PhysicalQuantitiesAll.SoundEnergy_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_C_Filter
                Case PhysicalQuantitiesAll.SoundExposureLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
                Case PhysicalQuantitiesAll.SoundExposure_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_C_Filter
                Case PhysicalQuantitiesAll.SoundPowerLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
                Case PhysicalQuantitiesAll.SoundPower_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_Z_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
                Case PhysicalQuantitiesAll.SoundEnergyLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
                Case PhysicalQuantitiesAll.SoundEnergy_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_Z_Filter
                Case PhysicalQuantitiesAll.SoundExposureLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
                Case PhysicalQuantitiesAll.SoundExposure_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_Z_Filter
                ' Unlisted kinds throw NotImplementedException here, exactly as in the other three
                ' factories.
                Case Else
                    Throw New NotImplementedException
            End Select
        End Function

        ''' <summary>
        ''' return a newly create instance, which contains the input value.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>this shared function is used to dynamically generate an instance when its class name is unknown</remarks>
        Public Shared Function GetInstance(ByVal invalue As Double) As IPhysicalQuantityOfDoubleBase
            ' This writable factory is seeded with invalue. The kind resolved by the shared
            ' constructor picks the class, and invalue goes straight to that class's Double
            ' constructor. For example, T reporting Temperature and invalue 20.0 yields a new
            ' PhysicalQuantityOfDouble_Temperature built from 20.0.
            Select Case _physicalquantity.PhysicalQuantitiesAll
                Case PhysicalQuantitiesAll.Angle
                    Return New PhysicalQuantityOfDouble_Angle(invalue)
                Case PhysicalQuantitiesAll.Density
                    Return New PhysicalQuantityOfDouble_Density(invalue)
                Case PhysicalQuantitiesAll.Direction
                    Return New PhysicalQuantityOfDouble_Direction(invalue)
                Case PhysicalQuantitiesAll.Energy
                    Return New PhysicalQuantityOfDouble_Energy(invalue)
                Case PhysicalQuantitiesAll.EnergyDensity
                    Return New PhysicalQuantityOfDouble_EnergyDensity(invalue)
                Case PhysicalQuantitiesAll.Frequency
                    Return New PhysicalQuantityOfDouble_Frequency(invalue)
                Case PhysicalQuantitiesAll.Length
                    Return New PhysicalQuantityOfDouble_Length(invalue)
                Case PhysicalQuantitiesAll.LogLevel
                    Return New PhysicalQuantityOfDouble_LogLevel(invalue)
                Case PhysicalQuantitiesAll.LogLevelbonus
                    Return New PhysicalQuantityOfDouble_LogLevelbonus(invalue)
                Case PhysicalQuantitiesAll.Mass
                    Return New PhysicalQuantityOfDouble_Mass(invalue)
                Case PhysicalQuantitiesAll.Number
                    Return New PhysicalQuantityOfDouble_Number(invalue)
                Case PhysicalQuantitiesAll.Orientation
                    Return New PhysicalQuantityOfDouble_Orientation(invalue)
                Case PhysicalQuantitiesAll.Percent
                    Return New PhysicalQuantityOfDouble_Percent(invalue)
                Case PhysicalQuantitiesAll.Power
                    Return New PhysicalQuantityOfDouble_Power(invalue)
                Case PhysicalQuantitiesAll.Pressure
                    Return New PhysicalQuantityOfDouble_Pressure(invalue)
                Case PhysicalQuantitiesAll.RainfallRate
                    Return New PhysicalQuantityOfDouble_RainfallRate(invalue)
                Case PhysicalQuantitiesAll.RelativeHumidity
                    Return New PhysicalQuantityOfDouble_RelativeHumidity(invalue)
                Case PhysicalQuantitiesAll.Temperature
                    Return New PhysicalQuantityOfDouble_Temperature(invalue)
                Case PhysicalQuantitiesAll.Time
                    Return New PhysicalQuantityOfDouble_Time(invalue)
                Case PhysicalQuantitiesAll.Velocity
                    Return New PhysicalQuantityOfDouble_Velocity(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPower_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_A_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_A_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPower_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_C_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_C_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPowerLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPower_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPower_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalenceLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundPressureEquivalence_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergyLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundEnergy_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundEnergy_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposureLevel_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter(invalue)
                Case PhysicalQuantitiesAll.SoundExposure_Z_Filter
                    Return New PhysicalQuantityOfDouble_SoundExposure_Z_Filter(invalue)
                ' As in the other factories, every path either returns a newly created object or
                ' throws, so callers never receive Nothing from any of the four.
                Case Else
                    Throw New NotImplementedException
            End Select
        End Function

#End Region

#Region "New"
        ''' <summary>
        ''' determines the physical quantity of the type parameter once per closed type.
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' This runs once for each distinct T, before any instance or shared member of that
            ' closed type is used, and each T gets its own copy of the shared fields. A throw from
            ' any step below leaves that closed type unusable and surfaces to callers as
            ' TypeInitializationException. The New constraint on T is what allows a throwaway T to
            ' be built here only to read its kind.
            Dim defaultQuantity As T = New T
            ' The kind is read as a PhysicalQuantitiesAll value and converted to the
            ' PhysicalQuantities enumeration that PhysicalQuantity.GetInstance takes. With Option
            ' Strict On, this conversion between two enumeration types needs the explicit CType.
            Dim quantityKind As PhysicalQuantities = CType(defaultQuantity.PhysicalQuantitiesAll, PhysicalQuantities)
            ' The throwaway default T is replaced by the instance PhysicalQuantity.GetInstance
            ' returns for that kind. CType to T succeeds only when that instance is a T; otherwise
            ' an InvalidCastException stops type initialization. This shared field is what all
            ' four factories switch on.
            _physicalquantity = CType(PhysicalQuantity.GetInstance(quantityKind), T)
            ' The base unit and unit system are taken once from the resolved instance into shared
            ' fields. Every instance of this closed type therefore works from the same pair, with
            ' nothing unit-related stored per object.
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        ''' <summary>
        ''' initialize the physical quantity with default value.
        ''' </summary>
        ''' <remarks>the default value is 0</remarks>
        Sub New()
            ' A new instance holds 0.0. The quantity kind and unit context come from the shared
            ' fields, so nothing else needs setting for each instance.
            _value = 0.0R
        End Sub

        ''' <summary>
        ''' inialize with another self object
        ''' </summary>
        ''' <param name="sourceObject"></param>
        ''' <remarks></remarks>
        Sub New(ByVal sourceObject As PhysicalQuantityOfDouble(Of T))
            ' Only _value is copied, because the quantity kind and units live in shared fields
            ' that both objects already share through the same T. Direct field access works since
            ' _value is Protected Friend and the source is the same generic class. sourceObject
            ' must not be Nothing, or reading its field throws NullReferenceException.
            _value = sourceObject._value
        End Sub

        ''' <summary>
        ''' initialize by another object, which holding the value with the same physical quantity.
        ''' </summary>
        ''' <param name="sourceObject">source object</param>
        ''' <remarks></remarks>
        Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of T))
            ' Unlike the copy constructor, this reads through the readonly interface's default
            ' indexer, keyed by UnitsEnum.DefaultAndBase. Any implementation of that interface for
            ' the same T can therefore seed the value, not only this class. sourceObject must not
            ' be Nothing.
            _value = sourceObject(UnitsEnum.DefaultAndBase)
        End Sub
        ''' <summary>
        ''' initialize with a in value of the default unit
        ''' </summary>
        ''' <param name="invalue">in value of the default units</param>
        ''' <remarks></remarks>
        Sub New(ByVal invalue As Double)
            ' invalue is stored as is, with no range check or conversion. NaN and infinities are
            ' kept as well, and they affect the comparisons below.
            _value = invalue
        End Sub

#End Region

#Region "Value property"

        ''' <summary>
        ''' unit free value in default unit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Friend _value As Double

#End Region

#Region "Functions"

        ''' <summary>
        ''' The printed unit is always the base unit's symbol, taken from BaseUnit, whatever unit
        ''' the caller has in mind for the figure.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Double.ToString formats with the current culture, then a space and the symbol
            ' follow. For example, 12.5 with a symbol m prints as 12.5 m, or as 12,5 m under a
            ' culture that uses a decimal comma.
            Return _value.ToString & " " & BaseUnit.UnitSymbol
        End Function
#End Region

#Region "Operator overload"


        ''' <summary>
        ''' <para>Operator overload: "&lt;"</para>
        ''' <para>compares two physical quantities with same physical quantity, and returns if a is less than b.</para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Operator <(ByVal a As PhysicalQuantityOfDouble(Of T), ByVal b As PhysicalQuantityOfDouble(Of T)) As Boolean
            ' The stored figures are compared directly, with no conversion; both operands share T
            ' and so share the same stored unit. Both operands must be non-Nothing, since their
            ' fields are read at once. If either holds NaN the result is False, as for any Double
            ' comparison. For example, 3.0 < 5.0 gives True.
            Return a._value < b._value
        End Operator

        ''' <summary>
        ''' <para>Operator overload: "&lt;="</para>
        ''' <para>compares two physical quantities with same physical quantity, and returns if a is less than or equal b.</para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Operator <=(ByVal a As PhysicalQuantityOfDouble(Of T), ByVal b As PhysicalQuantityOfDouble(Of T)) As Boolean
            ' The same rules apply as for less-than. With NaN on either side this also returns
            ' False, so in that case a <= b differs from Not (a > b). For example, 5.0 <= 5.0
            ' gives True.
            Return a._value <= b._value
        End Operator

        ''' <summary>
        ''' <para>Operator overload: "&gt;"</para>
        ''' <para>compares two physical quantities with same physical quantity, and returns if a is greater than b.</para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Operator >(ByVal a As PhysicalQuantityOfDouble(Of T), ByVal b As PhysicalQuantityOfDouble(Of T)) As Boolean
            ' This mirrors less-than with the operands swapped: 5.0 > 3.0 gives True. Nothing
            ' operands are not handled, and NaN on either side gives False.
            Return a._value > b._value
        End Operator

        ''' <summary>
        ''' <para>Operator overload: "&gt;="</para>
        ''' <para>compares two physical quantities with same physical quantity, and returns if a is greater than or equal b.</para>
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Operator >=(ByVal a As PhysicalQuantityOfDouble(Of T), ByVal b As PhysicalQuantityOfDouble(Of T)) As Boolean
            ' Equal figures pass, so 4.0 >= 4.0 gives True. Like its siblings, it returns False
            ' when either side is NaN.
            Return a._value >= b._value
        End Operator

        ''' <summary>
        ''' Two quantities of the same T are ordered by their stored figures, and any instance ranks
        ''' after Nothing. For example, 3.0 against 5.0 returns -1, 5.0 against 3.0 returns 1, and
        ''' 4.0 against 4.0 returns 0.
        ''' </summary>
        Public Function CompareTo(ByVal other As PhysicalQuantityOfDouble(Of T)) As Integer
            ' The reference is tested before any field is read. Of the comparison members here,
            ' this is the only one that accepts a Nothing operand.
            If IsNothing(other) Then
                ' A Nothing argument counts as smaller, so the result is 1 and an ascending sort
                ' places Nothing before every instance.
                Return 1
            Else

                ' Two explicit tests replace a subtraction, keeping the result at exactly -1, 0 or
                ' 1 without converting a Double difference to Integer.
                If Me._value > other._value Then Return 1
                If Me._value < other._value Then Return -1
                ' This is reached when neither test holds. That covers equal figures and also any
                ' pair involving NaN, so here NaN compares as equal to every value.
                Return 0
            End If
        End Function

#End Region

#Region "Strong type change"
        ''' <summary>
        ''' returns a deep copy of this instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            ' ICloneable's Clone forwards to DeepCopy and returns the copy as Object. In this
            ' class DeepCopy throws, so Clone succeeds only on a derived class that overrides
            ' DeepCopy. Overriding Clone alone would still leave DeepCopy throwing for direct
            ' callers.
            Return Me.DeepCopy
        End Function

        ''' <summary>
        ''' returns a deep copy of this instance. derived classes must override it.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function DeepCopy() As PhysicalQuantityOfDouble(Of T)
            ' The base version only raises a plain Exception with the message wrong DeepCopy
            ' called, and any real copying happens in overrides. Calling Clone or DeepCopy on a
            ' class without an override ends here.
            Throw New Exception("wrong DeepCopy called")
        End Function

#End Region


    End Class
End Namespace
