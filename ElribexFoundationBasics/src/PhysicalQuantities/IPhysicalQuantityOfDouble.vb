Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' marks a value that is held in the default unit of the physical quantity T
    ''' </summary>
    Public Interface IPhysicalQuantityImplemented_readonly(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly
    End Interface

    ''' <summary>
    ''' a settable value of the physical quantity T
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDouble_readonly(Of T), IPhysicalQuantityOfDoubleBase
    End Interface

    ''' <summary>
    ''' a readable value of the physical quantity T, held in its default unit
    ''' </summary>
    Public Interface IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDouble_readonly(Of T), IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly
    End Interface

    ''' <summary>
    ''' a settable value of the physical quantity T, held in its default unit
    ''' </summary>
    Public Interface IPhysicalQuantityOfDoubleWithUnitDefault(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of T), IPhysicalQuantityOfDouble(Of T), IPhysicalQuantityOfDoubleBaseWithUnitDefault, IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of T))

        Shadows Function DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of T)

        ''' <summary>
        ''' takes the value of b
        ''' </summary>
        Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of T))

    End Interface

    ''' <summary>
    ''' a settable value of the physical quantity T which can take the value of another one
    ''' </summary>
    Public Interface IPhysicalQuantityOfDoubleWithUnitDefault_settable(Of T As {PhysicalQuantity, New})
        Inherits IPhysicalQuantityOfDoubleWithUnitDefault(Of T)
    End Interface

    ''' <summary>
    ''' the description of a physical quantity
    ''' </summary>
    Public Interface IPhysicalQuantity
        Inherits IPhysicalQuantityBase_readonly

        ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll

    End Interface

    ''' <summary>
    ''' a physical quantity which can be written in a format
    ''' </summary>
    Public Interface IPhysicalQuantityBasics
        Function ToString(format As String) As String
    End Interface

    ''' <summary>
    ''' a physical quantity with a name
    ''' </summary>
    Public Interface IEnhancedPhysicalQuantity
        Inherits INamed
    End Interface

    ''' <summary>
    ''' a value which is written in a format
    ''' </summary>
    Public Interface IPresentationOfDouble
        Function ToString(format As String) As String
    End Interface

    ''' <summary>
    ''' the presentation settings of a value
    ''' </summary>
    Public Interface IPresentationSettingsOfDouble

        ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        Property PresentationFormat As String
        Property PresentationMinValue As Double
        Property PresentationMaxValue As Double
        Property PresentationIncrement As Double
        Property MinValueInBaseUnit As Double
        Property MaxValueInBaseUnit As Double
        Property IncrementInBaseUnit As Double

    End Interface

    ''' <summary>
    ''' a named physical quantity with its presentation
    ''' </summary>
    Public Interface IPhysicalQuantityPresentation
        Inherits INamed_readonly

        ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Property PresentationFormat As String

    End Interface

    ''' <summary>
    ''' a named value of double type, settable
    ''' </summary>
    Public Interface INamedValueOfDouble
        Inherits INamedValueOfDouble_readonly, IPhysicalQuantityOfDoubleBase
    End Interface

    ''' <summary>
    ''' a settable A-weighted sound energy
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_settable
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_A_Filter
    End Interface

    ''' <summary>
    ''' a settable C-weighted sound energy
    ''' </summary>
    Public Interface IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_settable
        Inherits IPhysicalQuantityOfDouble_SoundEnergy_C_Filter
    End Interface

    ''' <summary>
    ''' deep copy of a Z-weighted sound pressure equivalence with its presentation
    ''' </summary>
    Public Interface IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable
        Inherits IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter)
    End Interface

    ''' <summary>
    ''' deep copy of an A-weighted sound pressure equivalence with its presentation
    ''' </summary>
    Public Interface IDeepCopyPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        Inherits IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter)
    End Interface

    Public Interface IDeepCopyPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        Inherits IDeepCloneAndDeepCopy
    End Interface

End Namespace
