Option Explicit On
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace Acoustics

    ''' <summary>
    ''' a value which carries its frequency filter
    ''' </summary>
    Public Interface IFrequencyFilter_readonly
        Inherits IFrequencyFilter
    End Interface

    Public Interface IFrequencyFilterBase
        Inherits IFrequencyFilter_readonly
    End Interface

    ''' <summary>
    ''' a value which carries its time filter (the operator which made it from a time series)
    ''' </summary>
    Public Interface ITimeFilter_readonly
        Inherits ITimeseriesToSingleValueOperator
    End Interface

    Public Interface ITimeFilterBase
        Inherits ITimeFilter_readonly
    End Interface

    ''' <summary>
    ''' a sound value or level with its frequency and time filter
    ''' </summary>
    Public Interface ISoundLevelBase
        Inherits IFrequencyFilter_readonly, ITimeFilter_readonly
    End Interface

    ''' <summary>
    ''' a sound value with its frequency filter and the kind of its time filter
    ''' </summary>
    Public Interface ISoundValue
        Inherits IFrequencyFilter_readonly
        ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype
    End Interface

    Public Interface ISoundLevel
        Inherits ISoundValue
    End Interface

    Public Interface ISoundLevel(Of TF As FrequencyFilter)
    End Interface

    Public Interface ISoundPowerLevel(Of TF As FrequencyFilter)
        Inherits ISoundLevel(Of TF)
    End Interface

    ''' <summary>
    ''' a sound value of double type with its filters
    ''' </summary>
    Public Interface ISoundValueOfDoubleGeneral
        Inherits ISoundLevelBase
        ReadOnly Property Value As Double
        ReadOnly Property Value(u As UnitsEnum) As Double
    End Interface

    Public Interface ISoundValue_Readonly(Of TF As FrequencyFilter, TT As TimeseriesToSingleValueOperator)
        Inherits ISoundLevelBase
    End Interface

    Public Interface ISoundValueOfDouble_readonly(Of TF As FrequencyFilter, TT As TimeseriesToSingleValueOperator)
        Inherits ISoundValue_Readonly(Of TF, TT), ISoundValueOfDoubleGeneral
    End Interface

    Public Interface ISoundValueOfDouble(Of TF As FrequencyFilter, TT As TimeseriesToSingleValueOperator)
        Inherits ISoundValueOfDouble_readonly(Of TF, TT), IDeepCloneable(Of ISoundValueOfDouble(Of TF, TT))
    End Interface

    Public Interface ISoundLevelOfDouble_readonly(Of TF As FrequencyFilter, TT As TimeseriesToSingleValueOperator)
        Inherits ISoundValue_Readonly(Of TF, TT)
    End Interface

    Public Interface ISoundLevelOfDouble(Of TF As FrequencyFilter, TT As TimeseriesToSingleValueOperator)
        Inherits ISoundLevelOfDouble_readonly(Of TF, TT), ISoundValueOfDoubleGeneral, IDeepCloneable(Of ISoundLevelOfDouble(Of TF, TT))
    End Interface

End Namespace
