' Declares two parallel abstract bases for sound quantities, SoundLevel and SoundValue, which
' require the same eight filter properties from subclasses. In each, the frequency members and
' TimeFilterEnum implement the matching Acoustics interface. The other three time members are
' plain abstract properties outside it.
Namespace PhysicalQuantities
    Public MustInherit Class SoundLevel
        Inherits PhysicalQuantity
        Implements Acoustics.ISoundLevel

        ''' <summary>
        ''' The concrete subclasses shown answer these from a Shared frequency filter helper.
        ''' </summary>
        Public MustOverride ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.ISoundLevel.FrequencyFilterEnum
        Public MustOverride ReadOnly Property FrequencyFilterType As Type Implements Acoustics.ISoundLevel.FrequencyFilterType
        Public MustOverride ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.ISoundLevel.FrequencyFilterSymbol
        Public MustOverride ReadOnly Property FrequencyFilterName As String Implements Acoustics.ISoundLevel.FrequencyFilterName
        Public MustOverride ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ISoundLevel.TimeFilterEnum
        ''' <summary>
        ''' No Implements clause: callers holding only Acoustics.ISoundLevel cannot reach
        ''' TimeFilterType, TimeFilterSymbol or TimeFilterName.
        ''' </summary>
        Public MustOverride ReadOnly Property TimeFilterType As Type
        Public MustOverride ReadOnly Property TimeFilterSymbol As String
        Public MustOverride ReadOnly Property TimeFilterName As String
    End Class

    ''' <summary>
    ''' Same contract as SoundLevel but tied to Acoustics.ISoundValue; the shown subclass
    ''' SoundEnergy_A_Filter returns False from IsLevel.
    ''' </summary>
    Public MustInherit Class SoundValue
        Inherits PhysicalQuantity
        Implements Acoustics.ISoundValue

        Public MustOverride ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.ISoundValue.FrequencyFilterEnum
        Public MustOverride ReadOnly Property FrequencyFilterType As Type Implements Acoustics.ISoundValue.FrequencyFilterType
        Public MustOverride ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.ISoundValue.FrequencyFilterSymbol
        Public MustOverride ReadOnly Property FrequencyFilterName As String Implements Acoustics.ISoundValue.FrequencyFilterName
        Public MustOverride ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ISoundValue.TimeFilterEnum
        ''' <summary>
        ''' These three are likewise outside ISoundValue and reachable only through the SoundValue
        ''' type.
        ''' </summary>
        Public MustOverride ReadOnly Property TimeFilterType As Type
        Public MustOverride ReadOnly Property TimeFilterSymbol As String
        Public MustOverride ReadOnly Property TimeFilterName As String
    End Class
End Namespace
