Option Explicit On
Option Strict Off

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>a Angle value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Angle_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Angle), IPhysicalQuantityOfDouble_AngleOrDirection_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Angle), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Though it sits on the read-only Angle view, this DeepCopy returns the settable
        ''' IPhysicalQuantityOfDouble_Angle, so a copy taken from a read-only reference can be
        ''' edited by the caller. Shadows hides any same-named DeepCopy from the inherited
        ''' interfaces. Binding follows the static type of the reference, so a call made through
        ''' IDeepCloneAndDeepCopy reaches that interface's member, not this one.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Angle
    End Interface

    ''' <summary>a Angle value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Angle
        Inherits IPhysicalQuantityOfDouble_Angle_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle), IPhysicalQuantityOfDouble_AngleOrDirection

        ''' <summary>
        ''' Radiant is read-write here, on the settable Angle interface only. The read-only Angle
        ''' interface declares no Radiant of its own, so code holding only
        ''' IPhysicalQuantityOfDouble_Angle_readonly reaches a Radiant, if at all, through
        ''' IPhysicalQuantityOfDouble_AngleOrDirection_readonly. A class implementing this interface
        ''' must supply both a getter and a setter.
        ''' </summary>
        Property Radiant As Double
    End Interface

    ''' <summary>a Area value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Area_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Area), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Area)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Area), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Area belongs to no grouping interface such as AngleOrDirection or PowerOrEnergy. Its
        ''' read-only view combines only the unit-default base, the two IDeepCloneable forms and
        ''' IDeepCloneAndDeepCopy. This declaration narrows the copy's type to the settable Area
        ''' interface, and Shadows keeps callers who hold an Area reference from seeing a wider
        ''' DeepCopy.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Area
    End Interface

    ''' <summary>a Area value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Area
        Inherits IPhysicalQuantityOfDouble_Area_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Area)
    End Interface

    ''' <summary>a Density value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Density_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Density), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Density)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Density), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' An implementing Density class must provide this member and also every DeepCopy it hides.
        ''' In an interface, Shadows hides a name for lookup but does not drop the base member from
        ''' the contract. Because the return types differ, each member needs its own method with its
        ''' own Implements clause.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Density
    End Interface

    ''' <summary>a Density value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Density
        Inherits IPhysicalQuantityOfDouble_Density_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Density)
    End Interface

    ''' <summary>a Direction value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Direction_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Direction), IPhysicalQuantityOfDouble_AngleOrDirection_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Direction), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Direction shares IPhysicalQuantityOfDouble_AngleOrDirection_readonly with Angle, so both
        ''' can be handled through that common view. Only this typed DeepCopy, reached through a
        ''' Direction reference, guarantees that the copy comes back as a settable Direction rather
        ''' than as an Angle or a group-level type.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Direction
    End Interface

    ''' <summary>a Direction value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Direction
        Inherits IPhysicalQuantityOfDouble_Direction_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction), IPhysicalQuantityOfDouble_AngleOrDirection

        ''' <summary>
        ''' This mirrors Angle's read-write Radiant, so Angle and Direction each accept an assigned
        ''' Radiant through their settable interface. Orientation, further down, declares Radiant as
        ''' ReadOnly, so code moving values between these three kinds cannot assume the same Radiant
        ''' access on each.
        ''' </summary>
        Property Radiant As Double
    End Interface

    ''' <summary>a Energy value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Energy_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Energy), IPhysicalQuantityOfDouble_PowerOrEnergy_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Energy), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Energy shares IPhysicalQuantityOfDouble_PowerOrEnergy_readonly with Power. Code written
        ''' against that group interface cannot reach this typed DeepCopy, because the group
        ''' interface does not inherit from the Energy interfaces. A caller needs a reference typed
        ''' as an Energy interface to get an IPhysicalQuantityOfDouble_Energy copy back.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Energy
    End Interface

    ''' <summary>a Energy value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Energy
        Inherits IPhysicalQuantityOfDouble_Energy_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy), IPhysicalQuantityOfDouble_PowerOrEnergy
    End Interface

    ''' <summary>a EnergyDensity value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_EnergyDensity_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of EnergyDensity), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity)), IDeepCloneable(Of IPhysicalQuantityOfDouble_EnergyDensity), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' EnergyDensity is not part of the PowerOrEnergy group, even though Energy is. Its
        ''' read-only view therefore offers only the unit-default members plus cloning. This
        ''' DeepCopy is the path to a settable EnergyDensity instance when all the caller holds is
        ''' the read-only interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_EnergyDensity
    End Interface

    ''' <summary>a EnergyDensity value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_EnergyDensity
        Inherits IPhysicalQuantityOfDouble_EnergyDensity_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity)
    End Interface

    ''' <summary>a Frequency value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Frequency_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Frequency), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Frequency), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Frequency follows the plain pattern, with a unit-default base over Frequency, two
        ''' IDeepCloneable forms and IDeepCloneAndDeepCopy. The shadowing DeepCopy gives back the
        ''' settable Frequency interface. A caller holding the base IDeepCloneable(Of
        ''' IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency)) reference gets that wider type
        ''' instead.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Frequency
    End Interface

    ''' <summary>a Frequency value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Frequency
        Inherits IPhysicalQuantityOfDouble_Frequency_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency)
    End Interface

    ''' <summary>a Length value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Length_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Length), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Length)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Length), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' For Length, this is the typed copy member. Through
        ''' IPhysicalQuantityOfDouble_Length_readonly, DeepCopy resolves here and yields
        ''' IPhysicalQuantityOfDouble_Length. Any change to this return type must stay in step with
        ''' IDeepCloneable(Of IPhysicalQuantityOfDouble_Length) in the Inherits list, since both
        ''' describe what a Length copy is.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Length
    End Interface

    ''' <summary>a Length value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Length
        Inherits IPhysicalQuantityOfDouble_Length_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Length)
    End Interface

    ''' <summary>a LogLevel value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_LogLevel_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of LogLevel), IPhysicalQuantityOfDouble_LogLevelBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel)), IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevel), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' LogLevel joins IPhysicalQuantityOfDouble_LogLevelBase_readonly, and the settable form
        ''' joins IPhysicalQuantityOfDouble_LogLevelBase. This DeepCopy returns the settable
        ''' LogLevel interface specifically, so a copy keeps its LogLevel typing instead of decaying
        ''' to the shared base.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_LogLevel
    End Interface

    ''' <summary>a LogLevel value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_LogLevel
        Inherits IPhysicalQuantityOfDouble_LogLevel_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel), IPhysicalQuantityOfDouble_LogLevelBase
    End Interface

    ''' <summary>a LogLevelbonus value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_LogLevelbonus_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of LogLevelbonus), IPhysicalQuantityOfDouble_LogLevelBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus)), IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelbonus), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' LogLevelbonus shares the LogLevelBase grouping with LogLevel, yet the two DeepCopy
        ''' declarations return different interfaces. A copy of a LogLevelbonus therefore stays
        ''' distinguishable from a LogLevel by type, even when both are handled elsewhere through
        ''' the common base.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_LogLevelbonus
    End Interface

    ''' <summary>a LogLevelbonus value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_LogLevelbonus
        Inherits IPhysicalQuantityOfDouble_LogLevelbonus_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus), IPhysicalQuantityOfDouble_LogLevelBase
    End Interface

    ''' <summary>a Mass value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Mass_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Mass), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Mass), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Mass has no grouping interface. Its copy contract is just this shadowing DeepCopy and
        ''' the two IDeepCloneable forms, each parameterised with Mass. Adding a new quantity kind
        ''' in this style means repeating this exact trio, with the read-only view's DeepCopy
        ''' returning the settable interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Mass
    End Interface

    ''' <summary>a Mass value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Mass
        Inherits IPhysicalQuantityOfDouble_Mass_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass)
    End Interface

    ''' <summary>a Number value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Number_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Number), IPhysicalQuantityOfDouble_NumberOrPercentage_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Number)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Number), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Number and Percent both inherit IPhysicalQuantityOfDouble_NumberOrPercentage_readonly. A
        ''' copy made through this member is typed as IPhysicalQuantityOfDouble_Number, which also
        ''' carries the settable NumberOrPercentage interface, so it can be passed wherever a
        ''' settable member of that group is expected.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Number
    End Interface

    ''' <summary>a Number value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Number
        Inherits IPhysicalQuantityOfDouble_Number_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Number), IPhysicalQuantityOfDouble_NumberOrPercentage
    End Interface

    ''' <summary>a Orientation value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Orientation_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Orientation), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Orientation), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Orientation carries a Radiant like Angle and Direction, but it does not inherit
        ''' AngleOrDirection, so it cannot be passed where that group interface is required. Its
        ''' DeepCopy returns the settable Orientation interface, which still exposes Radiant
        ''' read-only.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Orientation
        ''' <summary>
        ''' Unlike Angle and Direction, Radiant here has only a getter. The settable
        ''' IPhysicalQuantityOfDouble_Orientation adds no setter, so no interface in this file lets
        ''' a caller assign Radiant on an Orientation. Implementing classes need to provide only the
        ''' Get accessor for this member.
        ''' </summary>
        ReadOnly Property Radiant As Double
    End Interface

    ''' <summary>a Orientation value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Orientation
        Inherits IPhysicalQuantityOfDouble_Orientation_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation)
    End Interface

    ''' <summary>a Percent value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Percent_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Percent), IPhysicalQuantityOfDouble_NumberOrPercentage_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Percent), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Percent's read-only view shares NumberOrPercentage_readonly with Number. This DeepCopy
        ''' returns IPhysicalQuantityOfDouble_Percent, so the copy is settable and keeps its Percent
        ''' typing. A NumberOrPercentage-typed reference gives no access to this specific result
        ''' type.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Percent
    End Interface

    ''' <summary>a Percent value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Percent
        Inherits IPhysicalQuantityOfDouble_Percent_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent), IPhysicalQuantityOfDouble_NumberOrPercentage
    End Interface

    ''' <summary>a Power value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Power_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Power), IPhysicalQuantityOfDouble_PowerOrEnergy_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Power)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Power), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Power pairs with Energy under PowerOrEnergy in both its read-only and settable forms.
        ''' The shadowing DeepCopy returns the settable Power interface, and its implementation must
        ''' be kept apart from Energy's because the two return types are unrelated interfaces.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Power
    End Interface

    ''' <summary>a Power value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Power
        Inherits IPhysicalQuantityOfDouble_Power_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Power), IPhysicalQuantityOfDouble_PowerOrEnergy
    End Interface

    ''' <summary>a Pressure value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Pressure_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Pressure), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Pressure), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Pressure uses the plain pattern with no grouping interface. Through the read-only view,
        ''' DeepCopy yields the settable IPhysicalQuantityOfDouble_Pressure. Through
        ''' IDeepCloneAndDeepCopy, the shadowed base member is called instead, because VB binds
        ''' interface members by the declared type of the reference.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Pressure
    End Interface

    ''' <summary>a Pressure value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Pressure
        Inherits IPhysicalQuantityOfDouble_Pressure_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure)
    End Interface

    ''' <summary>a RainfallRate value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_RainfallRate_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of RainfallRate), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate)), IDeepCloneable(Of IPhysicalQuantityOfDouble_RainfallRate), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' For RainfallRate, the settable interface adds nothing beyond
        ''' IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate). Any settable behaviour of the
        ''' copy returned here therefore comes entirely from that generic base, parameterised with
        ''' RainfallRate.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_RainfallRate
    End Interface

    ''' <summary>a RainfallRate value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_RainfallRate
        Inherits IPhysicalQuantityOfDouble_RainfallRate_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate)
    End Interface

    ''' <summary>a RelativeHumidity value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_RelativeHumidity_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of RelativeHumidity), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity)), IDeepCloneable(Of IPhysicalQuantityOfDouble_RelativeHumidity), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' RelativeHumidity is declared alongside Percent but does not inherit
        ''' NumberOrPercentage_readonly. Code that accepts the NumberOrPercentage group will not
        ''' accept a RelativeHumidity. This DeepCopy returns the RelativeHumidity settable interface
        ''' only.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_RelativeHumidity
    End Interface

    ''' <summary>a RelativeHumidity value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_RelativeHumidity
        Inherits IPhysicalQuantityOfDouble_RelativeHumidity_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity)
    End Interface

    ''' <summary>a Temperature value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Temperature_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Temperature), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Temperature), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' A Temperature copy comes back typed as IPhysicalQuantityOfDouble_Temperature. Since the
        ''' read-only interface lists IDeepCloneable(Of IPhysicalQuantityOfDouble_Temperature) as
        ''' well, an implementer ends up with several copy members to satisfy, and they can all
        ''' share one underlying copy routine while each keeps its own signature.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Temperature
    End Interface

    ''' <summary>a Temperature value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Temperature
        Inherits IPhysicalQuantityOfDouble_Temperature_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature)
    End Interface

    ''' <summary>a Time value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Time_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Time), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Time)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Time), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Time follows the plain pattern. Shadows keeps DeepCopy from being ambiguous when a
        ''' caller holds IPhysicalQuantityOfDouble_Time_readonly: several inherited interfaces may
        ''' declare copy members, and this declaration is the one lookup picks on this type.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Time
    End Interface

    ''' <summary>a Time value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Time
        Inherits IPhysicalQuantityOfDouble_Time_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Time)
    End Interface

    ''' <summary>a Velocity value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_Velocity_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of Velocity), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Velocity), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Velocity, like the other plain kinds, has a read-only view that does not itself declare
        ''' any setter. Mutation is available only after moving to the settable interface, and this
        ''' DeepCopy is one way to obtain such a reference from a read-only one.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_Velocity
    End Interface

    ''' <summary>a Velocity value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_Velocity
        Inherits IPhysicalQuantityOfDouble_Velocity_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)
    End Interface

    ''' <summary>a SoundPowerLevel_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPowerLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPowerLevel_A_Filter is a level kind, so it joins
        ''' IPhysicalQuantityOfDouble_SoundLevel_readonly, while its non-level partner below joins
        ''' SoundValue_readonly. Both also inherit Acoustics.ISoundLevelBase. This DeepCopy keeps
        ''' the A filter in the copy's type, so the copy stays distinct from the C and Z variants.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
    End Interface

    ''' <summary>a SoundPowerLevel_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPower_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPower_A_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPower_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPower_A_Filter sits in the SoundValue group rather than SoundLevel. Its settable
        ''' interface adds IPhysicalQuantityOfDouble_SoundValue, and the DeepCopy result therefore
        ''' carries that settable group interface along with the A-filter specific one.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_A_Filter
    End Interface

    ''' <summary>a SoundPower_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_A_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalenceLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalenceLevel_A_Filter is a level kind, so it appears under
        ''' SoundLevel_readonly, and its settable form adds SoundLevel. Code that takes any sound
        ''' level can accept this type, but it gets a typed A-filter copy only through a reference
        ''' of this interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPressureEquivalence_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalence_A_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalence_A_Filter is the value counterpart of the level kind above,
        ''' grouped under SoundValue_readonly. Each level/value pair in this file is declared as two
        ''' separate interfaces, and neither inherits from the other, so neither copy type converts
        ''' to the other.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalence_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundEnergyLevel_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergyLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergyLevel_A_Filter follows the level pattern: it uses SoundLevel_readonly plus
        ''' Acoustics.ISoundLevelBase, and DeepCopy returns the settable SoundEnergyLevel_A_Filter
        ''' interface. Changing the grouping here should be matched by the settable interface, which
        ''' adds IPhysicalQuantityOfDouble_SoundLevel.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
    End Interface

    ''' <summary>a SoundEnergyLevel_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundEnergy_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergy_A_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergy_A_Filter is the value side of the energy pair. Its DeepCopy result is
        ''' settable and stays in the SoundValue group, so a copy can be handed to code that writes
        ''' sound values without any cast.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter
    End Interface

    ''' <summary>a SoundEnergy_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundExposureLevel_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposureLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposureLevel_A_Filter completes the four A-filter level kinds: power,
        ''' pressure-equivalence, energy and exposure. Like the others, it inherits
        ''' SoundLevel_readonly and ISoundLevelBase, and its copy keeps the exposure-level A-filter
        ''' type.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
    End Interface

    ''' <summary>a SoundExposureLevel_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundExposure_A_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposure_A_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposure_A_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposure_A_Filter completes the four A-filter value kinds. The C and Z blocks that
        ''' follow repeat the same eight interface pairs with only the filter letter changed, so an
        ''' edit to one filter's block usually needs the same edit in the other two.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposure_A_Filter
    End Interface

    ''' <summary>a SoundExposure_A_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_A_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundPowerLevel_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPowerLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' The C-filter block begins here with the power level. Its inheritance matches
        ''' SoundPowerLevel_A_Filter exactly apart from the type argument, and DeepCopy returns the
        ''' C-filter settable interface, so A and C copies never share a static type.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
    End Interface

    ''' <summary>a SoundPowerLevel_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPower_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPower_C_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPower_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPower_C_Filter sits in the SoundValue group. Because the filter letter is part of
        ''' the interface type, a method taking IPhysicalQuantityOfDouble_SoundPower_C_Filter
        ''' rejects an A- or Z-filter power at compile time, even though all of them share the
        ''' SoundValue base.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_C_Filter
    End Interface

    ''' <summary>a SoundPower_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalenceLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalenceLevel_C_Filter is a level kind, under SoundLevel_readonly in
        ''' read-only form and SoundLevel in settable form. This typed DeepCopy is reachable only
        ''' through this interface, not through the shared sound-level base.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPressureEquivalence_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalence_C_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalence_C_Filter is the value counterpart of the C-filter
        ''' pressure-equivalence level. Its copy comes back as the settable C-filter interface,
        ''' which also exposes IPhysicalQuantityOfDouble_SoundValue for code that writes sound
        ''' values.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalence_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundEnergyLevel_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergyLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergyLevel_C_Filter follows the level pattern, with SoundLevel_readonly plus
        ''' Acoustics.ISoundLevelBase. An implementer must satisfy this DeepCopy separately from the
        ''' copy members inherited through the IDeepCloneable and IDeepCloneAndDeepCopy bases.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
    End Interface

    ''' <summary>a SoundEnergyLevel_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundEnergy_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergy_C_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergy_C_Filter is the value side of the C-filter energy pair. The settable
        ''' interface adds IPhysicalQuantityOfDouble_SoundValue, so the copy returned here can be
        ''' used both as a C-filter energy and as a generic settable sound value.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter
    End Interface

    ''' <summary>a SoundEnergy_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundExposureLevel_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposureLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposureLevel_C_Filter is the last C-filter level kind. Its copy keeps the C filter
        ''' and the level grouping together in one type, which lets callers rely on both without a
        ''' runtime type check.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
    End Interface

    ''' <summary>a SoundExposureLevel_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundExposure_C_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposure_C_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposure_C_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposure_C_Filter closes the C-filter block on the value side. As with every sound
        ''' kind here, the read-only interface also inherits Acoustics.ISoundLevelBase, so even
        ''' value kinds are reachable through that base.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposure_C_Filter
    End Interface

    ''' <summary>a SoundExposure_C_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_C_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundPowerLevel_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPowerLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' The Z-filter block starts with the power level, under the SoundLevel group. DeepCopy on
        ''' this read-only view yields IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter, the
        ''' settable Z-filter power-level interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
    End Interface

    ''' <summary>a SoundPowerLevel_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPower_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPower_Z_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPower_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPower_Z_Filter belongs to the SoundValue group. Its typed copy lets code that holds
        ''' only the read-only Z-filter power obtain an instance it can modify, still typed with the
        ''' Z filter.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_Z_Filter
    End Interface

    ''' <summary>a SoundPower_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPower_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalenceLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalenceLevel_Z_Filter takes the level path: SoundLevel_readonly here,
        ''' SoundLevel on the settable form. The copy's declared type carries both the Z filter and
        ''' the level grouping.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalenceLevel_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundPressureEquivalence_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundPressureEquivalence_Z_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundPressureEquivalence_Z_Filter is the value counterpart of the Z-filter
        ''' pressure-equivalence level. Its copy is typed as the settable Z-filter interface,
        ''' separate from the A and C forms of the same quantity.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
    End Interface

    ''' <summary>a SoundPressureEquivalence_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundEnergyLevel_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergyLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergyLevel_Z_Filter follows the same level layout as its A and C siblings. Only
        ''' the type argument and the DeepCopy return type change, so a new filter variant would be
        ''' added by copying one of these blocks.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
    End Interface

    ''' <summary>a SoundEnergyLevel_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundEnergy_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergy_Z_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundEnergy_Z_Filter is the value side of the Z-filter energy pair. The settable
        ''' interface it returns joins SoundValue, matching the grouping of SoundEnergy_A_Filter and
        ''' SoundEnergy_C_Filter.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter
    End Interface

    ''' <summary>a SoundEnergy_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

    ''' <summary>a SoundExposureLevel_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposureLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposureLevel_Z_Filter is the final level kind. Its DeepCopy result stays within
        ''' the SoundLevel group and keeps the Z filter, like the exposure levels for the A and C
        ''' filters.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
    End Interface

    ''' <summary>a SoundExposureLevel_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter), IPhysicalQuantityOfDouble_SoundLevel
    End Interface

    ''' <summary>a SoundExposure_Z_Filter value, readable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposure_Z_Filter), IPhysicalQuantityOfDouble_SoundValue_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter)), IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposure_Z_Filter), IDeepCloneAndDeepCopy, Acoustics.ISoundLevelBase

        ''' <summary>
        ''' SoundExposure_Z_Filter completes the file's value kinds. Its read-only interface
        ''' inherits SoundValue_readonly and ISoundLevelBase, and DeepCopy returns the settable
        ''' Z-filter exposure interface, which adds IPhysicalQuantityOfDouble_SoundValue.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter
    End Interface

    ''' <summary>a SoundExposure_Z_Filter value, settable</summary>
    Public Interface IPhysicalQuantityOfDouble_SoundExposure_Z_Filter
        Inherits IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly, IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter), IPhysicalQuantityOfDouble_SoundValue
    End Interface

End Namespace
