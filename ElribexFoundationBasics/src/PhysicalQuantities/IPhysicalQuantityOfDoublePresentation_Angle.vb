' Declares the presentation contract for double-valued quantities, plus a read-only and a writable
' interface for each abstract quantity category. The presentation contract pairs a value with an
' active display unit, a numeric format and min, max and increment limits, readable both in the
' display unit and in the base unit. Each category pair follows one pattern: the read-only
' interface is cloneable into the writable type, and both redeclare DeepCopy with Shadows. As a
' result, a copy taken through either reference comes back writable. The generic read-only
' interface applies the same pattern to a concrete quantity type T.
Option Explicit On
Option Strict On
Option Infer On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Viewables

Namespace PhysicalQuantities
    ''' <summary>
    ''' Basisinterface für einen Presentationslayer. Auf dieser Ebene werden die PresentationUnits noch nicht definiert,
    ''' jedoch die Funktionalität derselben bereitgestellt.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDoublePresentationBase

#Region "Presentation++"

#Region "Properties -------------------------------------------------------------------------------------------------"
        ''' <summary>
        ''' In PhysicalQuantityOfDoublePresentation_Angle the setter accepts only keys present in
        ''' PresentationUnits and throws ArgumentException otherwise.
        ''' </summary>
        Property PresentationUnit As Units.UnitsEnum
        ''' <summary>
        ''' Lookup of the selectable units, keyed by unit enum; the angle class reads the unit
        ''' symbol for ToString from here.
        ''' </summary>
        ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)

        ''' <summary>
        ''' Holds the active unit, the active format and the name, so these three travel together
        ''' when an implementer copies the settings.
        ''' </summary>
        ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' The stored value converted to PresentationUnit; setting it converts back to the base
        ''' unit before storing.
        ''' </summary>
        Property PresentationValue As Double
        ''' <summary>
        ''' Min, max and increment are stored in the base unit and converted on every read or write.
        ''' Changing PresentationUnit therefore changes what these return without touching the
        ''' stored limits.
        ''' </summary>
        Property PresentationMinValue As Double
        Property PresentationMaxValue As Double
        Property PresentationIncrement As Double
        'Default auslesen lassen
        Property MinValueInBaseUnit As Double
        Property MaxValueInBaseUnit As Double
        Property IncrementInBaseUnit As Double

        ''' <summary>
        ''' Passed to Double.ToString as a .NET numeric format string.
        ''' </summary>
        Property PresentationFormat As String

#End Region

#Region "Methods ----------------------------------------------------------------------------------------------------"
        ''' <summary>
        ''' The angle class implements this as the formatted presentation value, a space and the
        ''' active unit's symbol.
        ''' </summary>
        Overloads Function ToString() As String

#End Region

#End Region

    End Interface

    ''' <summary>
    ''' Read-only side of the SoundValue category; its only own member is DeepCopy, which returns
    ''' the writable interface so a read-only holder can get an editable copy.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_SoundValue_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        ''' <summary>
        ''' Shadows hides any DeepCopy inherited from the base interfaces, so calls through this
        ''' type resolve to the one returning the writable SoundValue interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
#End Region
    End Interface

    ''' <summary>
    ''' Writable side: it inherits the read-only interface and redeclares the same DeepCopy, and
    ''' adds no setters of its own.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_SoundValue
        Inherits IPhysicalQuantityOfDouble_SoundValue_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
#End Region
    End Interface


    ''' <summary>
    ''' Same read-only/writable pattern as SoundValue, for the SoundLevel category.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_SoundLevel_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
#End Region
    End Interface

    Public Interface IPhysicalQuantityOfDouble_SoundLevel
        Inherits IPhysicalQuantityOfDouble_SoundLevel_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
#End Region
    End Interface

    ''' <summary>
    ''' Same pattern for the NumberOrPercentage category.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_NumberOrPercentage_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_NumberOrPercentage)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_NumberOrPercentage
#End Region
    End Interface

    Public Interface IPhysicalQuantityOfDouble_NumberOrPercentage
        Inherits IPhysicalQuantityOfDouble_NumberOrPercentage_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_NumberOrPercentage)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_NumberOrPercentage
#End Region
    End Interface


    ''' <summary>
    ''' Same pattern for the AngleOrDirection category.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_AngleOrDirection_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection
#End Region
    End Interface

    Public Interface IPhysicalQuantityOfDouble_AngleOrDirection
        Inherits IPhysicalQuantityOfDouble_AngleOrDirection_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection
#End Region
    End Interface

    ''' <summary>
    ''' Same pattern for the PowerOrEnergy category.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_PowerOrEnergy_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_PowerOrEnergy
#End Region
    End Interface

    Public Interface IPhysicalQuantityOfDouble_PowerOrEnergy
        Inherits IPhysicalQuantityOfDouble_PowerOrEnergy_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_PowerOrEnergy
#End Region
    End Interface

    ''' <summary>
    ''' Same pattern for the LogLevelBase category.
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_LogLevelBase_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_LogLevelBase
#End Region
    End Interface

    Public Interface IPhysicalQuantityOfDouble_LogLevelBase
        Inherits IPhysicalQuantityOfDouble_LogLevelBase_readonly, IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase)

#Region "Methods ----------------------------------------------------------------------------------------------------"

        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble_LogLevelBase
#End Region
    End Interface

    ''' <summary>
    ''' Generic read-only form: T must derive from PhysicalQuantity and have a public parameterless
    ''' constructor, and the interface also inherits IPhysicalQuantityImplemented_readonly(Of T).
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_readonly(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IPhysicalQuantityImplemented_readonly(Of T), IDeepCloneable(Of IPhysicalQuantityOfDouble(Of T))

        ''' <summary>
        ''' Shadowed like the category versions, so the copy is typed to the writable generic
        ''' interface.
        ''' </summary>
        Shadows Function DeepCopy() As IPhysicalQuantityOfDouble(Of T)
    End Interface

End Namespace
