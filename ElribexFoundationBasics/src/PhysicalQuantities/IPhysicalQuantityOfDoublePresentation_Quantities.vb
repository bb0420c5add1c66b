Option Explicit On
Option Strict Off

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>a Angle value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Angle_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Angle_readonly, INamed

        ''' <summary>
        ''' Returns the concrete Angle presentation type rather than an interface, so a caller
        ''' holding only this read-only view gets an object typed as the full class without a cast.
        ''' Shadows hides any same-named DeepCopy inherited through the base interfaces whenever the
        ''' call goes through this interface. A class implementing this interface must still
        ''' implement every inherited member, including any that Shadows hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Angle
        ''' <summary>
        ''' Has no return value, so the copy is visible only through the state of target. The
        ''' parameter is typed as the concrete Angle class, so a plainly mistyped argument fails at
        ''' compile time. Under Option Strict Off, an argument of a wider static type still compiles
        ''' and is narrowed at run time; if it is not an Angle presentation, that conversion throws
        ''' InvalidCastException.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Angle)
    End Interface

    ''' <summary>a Angle value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Angle
        Inherits IPhysicalQuantityOfDouble_Angle, IPhysicalQuantityOfDoublePresentation_Angle_readonly
    End Interface

    ''' <summary>a Area value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Area_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Area_readonly, INamed

        ''' <summary>
        ''' Typed to the concrete Area presentation class, so callers working through the read-only
        ''' interface receive the full type directly. Shadows makes this declaration the one bound
        ''' when DeepCopy is called through this interface, and any inherited one is hidden at that
        ''' level. The settable Area interface below adds no DeepCopy of its own and reaches this
        ''' one through its read-only base.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Area
        ''' <summary>
        ''' The target must be an Area presentation. Because Option Strict Off permits implicit
        ''' narrowing, passing a variable declared as a base type compiles. The cast is then checked
        ''' only at run time, where a mismatched object raises InvalidCastException before the call
        ''' proceeds.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Area)
    End Interface

    ''' <summary>a Area value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Area
        Inherits IPhysicalQuantityOfDouble_Area, IPhysicalQuantityOfDoublePresentation_Area_readonly
    End Interface

    ''' <summary>a Density value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Density_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Density_readonly, INamed

        ''' <summary>
        ''' Returns the concrete Density presentation class instead of the read-only interface. Code
        ''' can therefore pass the copy to members that require that class without converting it
        ''' first.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Density
        ''' <summary>
        ''' The Density-typed parameter keeps copies from crossing quantity kinds at compile time.
        ''' It also redeclares the member with Shadows, so calls through this interface bind here
        ''' and not to any inherited DeepCopyInPlace.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Density)
    End Interface

    ''' <summary>a Density value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Density
        Inherits IPhysicalQuantityOfDouble_Density, IPhysicalQuantityOfDoublePresentation_Density_readonly
    End Interface

    ''' <summary>a Direction value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Direction_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Direction_readonly, INamed

        ''' <summary>
        ''' Same shape as the other quantities: Shadows plus a concrete return type narrows DeepCopy
        ''' for Direction. Implementers must provide this member in addition to any it hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Direction
        ''' <summary>
        ''' Accepts only a Direction presentation as target. A wrong object held in a wider variable
        ''' fails at run time under Option Strict Off rather than at compile time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Direction)
    End Interface

    ''' <summary>a Direction value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Direction
        Inherits IPhysicalQuantityOfDouble_Direction, IPhysicalQuantityOfDoublePresentation_Direction_readonly
    End Interface

    ''' <summary>a Energy value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Energy_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Energy_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Energy presentation class for callers holding this interface.
        ''' Any DeepCopy with a broader return type from the inherited interfaces is still part of
        ''' the contract that implementers must satisfy.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Energy
        ''' <summary>
        ''' The target's declared type is the Energy presentation class, so an EnergyDensity or
        ''' Power object is rejected at compile time when its static type is known. The Sub returns
        ''' nothing, so the outcome shows only through target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Energy)
    End Interface

    ''' <summary>a Energy value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Energy
        Inherits IPhysicalQuantityOfDouble_Energy, IPhysicalQuantityOfDoublePresentation_Energy_readonly
    End Interface

    ''' <summary>a EnergyDensity value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_EnergyDensity_readonly, INamed

        ''' <summary>
        ''' Returns the EnergyDensity presentation class. The name differs from Energy only by a
        ''' suffix, and the compiler treats the two as unrelated types, so one cannot stand in for
        ''' the other here.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_EnergyDensity
        ''' <summary>
        ''' Target is typed EnergyDensity. Under Option Strict Off, a late-bound or base-typed
        ''' argument is converted at run time and throws InvalidCastException if the underlying
        ''' object is of another quantity.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_EnergyDensity)
    End Interface

    ''' <summary>a EnergyDensity value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_EnergyDensity
        Inherits IPhysicalQuantityOfDouble_EnergyDensity, IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly
    End Interface

    ''' <summary>a Frequency value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Frequency_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Frequency_readonly, INamed

        ''' <summary>
        ''' Gives Frequency callers a copy typed as the full presentation class. Shadows keeps this
        ''' declaration, not an inherited one, in effect when the call goes through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Frequency
        ''' <summary>
        ''' Only a Frequency presentation fits this parameter, and the Sub returns nothing. Callers
        ''' that need the copied state read it back from the same target they passed in.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Frequency)
    End Interface

    ''' <summary>a Frequency value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Frequency
        Inherits IPhysicalQuantityOfDouble_Frequency, IPhysicalQuantityOfDoublePresentation_Frequency_readonly
    End Interface

    ''' <summary>a Length value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Length_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Length_readonly, INamed

        ''' <summary>
        ''' Returns the concrete Length presentation class. Because the return type is a class and
        ''' not this interface, implementers cannot hand back a different type that merely
        ''' implements the Length interfaces.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Length
        ''' <summary>
        ''' The parameter type ties the copy to Length. A mismatched object that reaches the call
        ''' through a wider static type triggers a run-time conversion failure under Option Strict
        ''' Off.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Length)
    End Interface

    ''' <summary>a Length value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Length
        Inherits IPhysicalQuantityOfDouble_Length, IPhysicalQuantityOfDoublePresentation_Length_readonly
    End Interface

    ''' <summary>a LogLevel value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_LogLevel_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_LogLevel_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the LogLevel presentation class for callers of this read-only
        ''' interface. The settable LogLevel interface reaches it through inheritance and adds no
        ''' DeepCopy of its own.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevel
        ''' <summary>
        ''' Accepts a LogLevel presentation target. A LogLevelbonus object is a different type and
        ''' cannot be passed here without a conversion that fails at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_LogLevel)
    End Interface

    ''' <summary>a LogLevel value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_LogLevel
        Inherits IPhysicalQuantityOfDouble_LogLevel, IPhysicalQuantityOfDoublePresentation_LogLevel_readonly
    End Interface

    ''' <summary>a LogLevelbonus value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_LogLevelbonus_readonly, INamed

        ''' <summary>
        ''' Returns the LogLevelbonus presentation class. That class is separate from LogLevel, so
        ''' the two copy paths never share a return type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_LogLevelbonus
        ''' <summary>
        ''' Target must be a LogLevelbonus presentation. As with the other quantities, Option Strict
        ''' Off defers any narrowing check on the argument to run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_LogLevelbonus)
    End Interface

    ''' <summary>a LogLevelbonus value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_LogLevelbonus
        Inherits IPhysicalQuantityOfDouble_LogLevelbonus, IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly
    End Interface

    ''' <summary>a Mass value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Mass_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Mass_readonly, INamed

        ''' <summary>
        ''' Returns the Mass presentation class, letting read-only callers obtain the full type.
        ''' Shadows hides any same-named inherited member for calls made through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Mass
        ''' <summary>
        ''' The Mass-typed target rejects other quantities at compile time when their static type is
        ''' known. Nothing is returned, so results appear only in target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Mass)
    End Interface

    ''' <summary>a Mass value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Mass
        Inherits IPhysicalQuantityOfDouble_Mass, IPhysicalQuantityOfDoublePresentation_Mass_readonly
    End Interface

    ''' <summary>a Number value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Number_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Number_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Number presentation class. Implementers of this interface or its
        ''' settable child must supply this exact signature.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Number
        ''' <summary>
        ''' Only a Number presentation is accepted as target. A base-typed variable holding another
        ''' quantity compiles under Option Strict Off and fails when narrowed at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Number)
    End Interface

    ''' <summary>a Number value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Number
        Inherits IPhysicalQuantityOfDouble_Number, IPhysicalQuantityOfDoublePresentation_Number_readonly
    End Interface

    ''' <summary>a Orientation value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Orientation_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Orientation_readonly, INamed

        ''' <summary>
        ''' Returns the Orientation presentation class, which is a distinct type from the Direction
        ''' one even if the values look alike. Copies of the two kinds are not interchangeable.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Orientation
        ''' <summary>
        ''' Target is an Orientation presentation. Passing a Direction presentation is a type
        ''' mismatch, caught at compile time when the static type is known and at run time
        ''' otherwise.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Orientation)
    End Interface

    ''' <summary>a Orientation value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Orientation
        Inherits IPhysicalQuantityOfDouble_Orientation, IPhysicalQuantityOfDoublePresentation_Orientation_readonly
    End Interface

    ''' <summary>a Percent value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Percent_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Percent_readonly, INamed

        ''' <summary>
        ''' Returns the Percent presentation class for callers of this read-only interface. Shadows
        ''' makes this the DeepCopy bound through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Percent
        ''' <summary>
        ''' Accepts only a Percent presentation. This is the sole declaration of the copy pair for
        ''' Percent in this file, so any interface that inherits the read-only one gets it from
        ''' here.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Percent)
    End Interface

    ''' <summary>a Power value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Power_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Power_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Power presentation class. Callers that hold the read-only view
        ''' can therefore obtain the full type without a cast.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Power
        ''' <summary>
        ''' Target must be a Power presentation. The parameter is ByVal, so the method receives
        ''' whatever target refers to and has no way to rebind the caller's own variable.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Power)
    End Interface

    ''' <summary>a Pressure value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Pressure_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Pressure_readonly, INamed

        ''' <summary>
        ''' Returns the Pressure presentation class. Shadows hides any inherited DeepCopy with a
        ''' broader return type when the call goes through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Pressure
        ''' <summary>
        ''' The Pressure-typed parameter keeps copies within one quantity kind. The Sub has no
        ''' result, so callers observe the copy through target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Pressure)
    End Interface

    ''' <summary>a Pressure value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Pressure
        Inherits IPhysicalQuantityOfDouble_Pressure, IPhysicalQuantityOfDoublePresentation_Pressure_readonly
    End Interface

    ''' <summary>a RainfallRate value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_RainfallRate_readonly, INamed

        ''' <summary>
        ''' Returns the RainfallRate presentation class to read-only callers. Implementers must
        ''' provide this signature alongside any inherited members it hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RainfallRate
        ''' <summary>
        ''' Accepts only a RainfallRate presentation. Under Option Strict Off, a wrongly typed
        ''' object reaching here through a wider variable throws InvalidCastException at the
        ''' conversion.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_RainfallRate)
    End Interface

    ''' <summary>a RainfallRate value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_RainfallRate
        Inherits IPhysicalQuantityOfDouble_RainfallRate, IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly
    End Interface

    ''' <summary>a RelativeHumidity value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_RelativeHumidity_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the RelativeHumidity presentation class. That class is unrelated by
        ''' type to the Percent one, so neither can be returned in place of the other.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RelativeHumidity
        ''' <summary>
        ''' Target is typed RelativeHumidity. A Percent presentation cannot be passed without a
        ''' conversion that fails at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_RelativeHumidity)
    End Interface

    ''' <summary>a RelativeHumidity value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_RelativeHumidity
        Inherits IPhysicalQuantityOfDouble_RelativeHumidity, IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly
    End Interface

    ''' <summary>a Temperature value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Temperature_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Temperature_readonly, INamed

        ''' <summary>
        ''' Returns the Temperature presentation class, giving the caller the full type from a
        ''' read-only reference. Shadows selects this declaration for calls through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Temperature
        ''' <summary>
        ''' Only a Temperature presentation fits as target. Nothing is returned, and the ByVal
        ''' parameter does not let the method replace the caller's reference.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Temperature)
    End Interface

    ''' <summary>a Temperature value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Temperature
        Inherits IPhysicalQuantityOfDouble_Temperature, IPhysicalQuantityOfDoublePresentation_Temperature_readonly
    End Interface

    ''' <summary>a Time value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Time_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Time_readonly, INamed

        ''' <summary>
        ''' Returns the Time presentation class. The settable Time interface inherits this member
        ''' and declares no DeepCopy of its own.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Time
        ''' <summary>
        ''' Target must be a Time presentation. Other quantities are rejected at compile time when
        ''' their static type is known, and otherwise at run time under Option Strict Off.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Time)
    End Interface

    ''' <summary>a Time value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Time
        Inherits IPhysicalQuantityOfDouble_Time, IPhysicalQuantityOfDoublePresentation_Time_readonly
    End Interface

    ''' <summary>a Velocity value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Velocity_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_Velocity_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Velocity presentation class for read-only callers. Implementers
        ''' must still satisfy any DeepCopy member this one hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Velocity
        ''' <summary>
        ''' Accepts a Velocity presentation target. A mismatched object in a wider variable compiles
        ''' but fails when narrowed at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_Velocity)
    End Interface

    ''' <summary>a Velocity value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_Velocity
        Inherits IPhysicalQuantityOfDouble_Velocity, IPhysicalQuantityOfDoublePresentation_Velocity_readonly
    End Interface

    ''' <summary>a SoundPowerLevel_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundPowerLevel presentation class. The A, C and Z variants are
        ''' separate types, so a copy keeps its filter letter in its static type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        ''' <summary>
        ''' Target must be the A-filter SoundPowerLevel presentation. A C- or Z-filter object of the
        ''' same quantity is a different type and cannot be passed directly.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter)
    End Interface

    ''' <summary>a SoundPowerLevel_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly
    End Interface

    ''' <summary>a SoundPower_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPower_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundPower presentation class. That type is distinct from the
        ''' SoundPowerLevel one, so a level and its underlying quantity never share a copy
        ''' signature.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
        ''' <summary>
        ''' Only an A-filter SoundPower presentation is accepted. Under Option Strict Off, a wrongly
        ''' typed argument is caught by the run-time narrowing conversion.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter)
    End Interface

    ''' <summary>a SoundPower_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundPressureEquivalenceLevel presentation class. Shadows binds
        ''' this declaration, not any inherited DeepCopy, for calls through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
        ''' <summary>
        ''' The target is typed to the A-filter equivalence level. Passing the C- or Z-filter
        ''' variant is a type mismatch, not a silent conversion.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalence_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundPressureEquivalence presentation class. Callers on the
        ''' read-only view therefore receive the concrete type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        ''' <summary>
        ''' Accepts only the A-filter SoundPressureEquivalence presentation. Nothing is returned, so
        ''' the copied state is observed through target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalence_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergyLevel_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the A-filter SoundEnergyLevel presentation class. Implementers must
        ''' provide this exact return type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
        ''' <summary>
        ''' Target must be an A-filter SoundEnergyLevel presentation. Other filters or quantities
        ''' held in wider variables fail at run time under Option Strict Off.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter)
    End Interface

    ''' <summary>a SoundEnergyLevel_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergy_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundEnergy presentation class. This type is separate from the
        ''' SoundEnergyLevel one declared just above.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
        ''' <summary>
        ''' Only an A-filter SoundEnergy presentation fits. The ByVal parameter lets the method act
        ''' on target but not rebind the caller's variable.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter)
    End Interface

    ''' <summary>a SoundEnergy_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly
    End Interface

    ''' <summary>a SoundExposureLevel_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundExposureLevel presentation class to callers of this read-only
        ''' interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        ''' <summary>
        ''' The A-filter SoundExposureLevel type on target keeps copies within that quantity and
        ''' filter when types are known at compile time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter)
    End Interface

    ''' <summary>a SoundExposureLevel_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly
    End Interface

    ''' <summary>a SoundExposure_A_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the A-filter SoundExposure presentation class. Shadows hides any inherited
        ''' DeepCopy for calls made through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
        ''' <summary>
        ''' Accepts only an A-filter SoundExposure presentation. A mismatch that compiles under
        ''' Option Strict Off throws InvalidCastException at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter)
    End Interface

    ''' <summary>a SoundExposure_A_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_A_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly
    End Interface

    ''' <summary>a SoundPowerLevel_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundPowerLevel presentation class. That type is distinct from the
        ''' A- and Z-filter ones, so copies cannot change filter by type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
        ''' <summary>
        ''' Target must be the C-filter SoundPowerLevel presentation. The Sub returns nothing, so
        ''' results show only in target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter)
    End Interface

    ''' <summary>a SoundPowerLevel_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly
    End Interface

    ''' <summary>a SoundPower_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the C-filter SoundPower presentation class. Implementers must supply
        ''' this signature in addition to any it hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
        ''' <summary>
        ''' Only a C-filter SoundPower presentation is accepted. An A-filter one is a different type
        ''' and is rejected at compile time when its static type is known.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter)
    End Interface

    ''' <summary>a SoundPower_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundPressureEquivalenceLevel presentation class for read-only
        ''' callers.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
        ''' <summary>
        ''' The target is typed to the C-filter equivalence level. Under Option Strict Off, an
        ''' object of another type held in a wider variable fails at the run-time conversion.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalence_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundPressureEquivalence presentation class. Shadows selects this
        ''' declaration when the call goes through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
        ''' <summary>
        ''' Accepts only a C-filter SoundPressureEquivalence presentation. The copied state is
        ''' observable only through target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalence_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergyLevel_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundEnergyLevel presentation class. It is a type separate from
        ''' both the A-filter level and the C-filter SoundEnergy.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
        ''' <summary>
        ''' Target must be a C-filter SoundEnergyLevel presentation. Other filters or quantities are
        ''' type mismatches.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter)
    End Interface

    ''' <summary>a SoundEnergyLevel_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergy_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the C-filter SoundEnergy presentation class for callers on this
        ''' interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        ''' <summary>
        ''' Only a C-filter SoundEnergy presentation is accepted. The ByVal reference cannot be
        ''' rebound by the method.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter)
    End Interface

    ''' <summary>a SoundEnergy_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly
    End Interface

    ''' <summary>a SoundExposureLevel_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundExposureLevel presentation class. Implementers must provide
        ''' this exact return type.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
        ''' <summary>
        ''' The target is typed to the C-filter SoundExposureLevel. A wrongly typed argument that
        ''' compiles under Option Strict Off throws InvalidCastException at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter)
    End Interface

    ''' <summary>a SoundExposureLevel_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly
    End Interface

    ''' <summary>a SoundExposure_C_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the C-filter SoundExposure presentation class. Shadows hides any inherited
        ''' DeepCopy for calls through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
        ''' <summary>
        ''' Accepts only a C-filter SoundExposure presentation. Nothing is returned, so callers read
        ''' results from target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter)
    End Interface

    ''' <summary>a SoundExposure_C_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_C_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly
    End Interface

    ''' <summary>a SoundPowerLevel_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundPowerLevel presentation class. That type is distinct from the
        ''' A- and C-filter variants.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
        ''' <summary>
        ''' Target must be the Z-filter SoundPowerLevel presentation. Passing another filter's
        ''' object is a type mismatch.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter)
    End Interface

    ''' <summary>a SoundPowerLevel_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundPower_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Z-filter SoundPower presentation class for read-only callers.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter
        ''' <summary>
        ''' Only a Z-filter SoundPower presentation fits. Under Option Strict Off, a mismatch in a
        ''' wider variable fails at the run-time narrowing.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter)
    End Interface

    ''' <summary>a SoundPower_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundPressureEquivalenceLevel presentation class. Implementers must
        ''' supply it alongside any DeepCopy it hides.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
        ''' <summary>
        ''' The target is typed to the Z-filter equivalence level. Nothing is returned, so results
        ''' appear only in target.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundPressureEquivalence_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundPressureEquivalence presentation class. Shadows binds this
        ''' declaration for calls made through this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter
        ''' <summary>
        ''' Accepts only a Z-filter SoundPressureEquivalence presentation. Other filters are
        ''' rejected at compile time when their type is known.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter)
    End Interface

    ''' <summary>a SoundPressureEquivalence_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergyLevel_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundEnergyLevel presentation class. The settable interface below
        ''' reaches it through its read-only base.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
        ''' <summary>
        ''' Target must be a Z-filter SoundEnergyLevel presentation. A wrongly typed object compiles
        ''' under Option Strict Off but fails when converted at run time.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter)
    End Interface

    ''' <summary>a SoundEnergyLevel_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundEnergy_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Narrows DeepCopy to the Z-filter SoundEnergy presentation class for callers holding this
        ''' interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter
        ''' <summary>
        ''' Only a Z-filter SoundEnergy presentation is accepted. The ByVal parameter cannot be
        ''' rebound by the method.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter)
    End Interface

    ''' <summary>a SoundEnergy_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundExposureLevel_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundExposureLevel presentation class. Shadows hides any inherited
        ''' DeepCopy at this interface.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        ''' <summary>
        ''' The target is typed to the Z-filter SoundExposureLevel, which keeps copies within that
        ''' quantity and filter.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter)
    End Interface

    ''' <summary>a SoundExposureLevel_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly
    End Interface

    ''' <summary>a SoundExposure_Z_Filter value with its presentation, readable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoublePresentationBase, IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly, INamed

        ''' <summary>
        ''' Returns the Z-filter SoundExposure presentation class, the last quantity declared in
        ''' this namespace block. Implementers must supply this exact signature.
        ''' </summary>
        Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter
        ''' <summary>
        ''' Accepts only a Z-filter SoundExposure presentation. The Sub returns nothing, and any
        ''' mismatch hidden by a wider static type surfaces as InvalidCastException under Option
        ''' Strict Off.
        ''' </summary>
        Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter)
    End Interface

    ''' <summary>a SoundExposure_Z_Filter value with its presentation, settable</summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_Z_Filter, IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly
    End Interface

End Namespace
