' Defines the A_Filter sound energy quantity as a SoundValue rather than a SoundLevel. It pairs
' the same helper types as SoundEnergyLevel_A_Filter: an A_Filter frequency filter and an
' EventLevel time filter, built once in the shared constructor. It forwards every filter property
' to them, but reports IsLevel False and uses its own unit system.
Namespace PhysicalQuantities
    Public Class SoundEnergy_A_Filter
        Inherits SoundValue

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Soundenergy_A_Filter_Joul
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfSoundEnergy_A_Filter
        ''' <summary>
        ''' Declared in this class, separate from SoundEnergyLevel_A_Filter's fields. Each class
        ''' therefore builds its own pair of helper objects even though their types match.
        ''' </summary>
        Protected Shared _freqfilter As Acoustics.A_Filter
        Protected Shared _timefilter As Acoustics.EventLevel

        ''' <summary>
        ''' The helpers are created before the base unit is read; _unitsystem is already built by
        ''' its inline New.
        ''' </summary>
        Shared Sub New()
            _freqfilter = New Acoustics.A_Filter
            _timefilter = New Acoustics.EventLevel
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundEnergy_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' The filter properties of this class and SoundEnergyLevel_A_Filter return the same
        ''' values. IsLevel, PhysicalQuantitiesAll and the unit system are where the two differ.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterType As Type
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterName As String
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''' <summary>
        ''' Reads EventLevel, the same time filter type the level classes use.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterType As Type
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterSymbol As String
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterName As String
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Unit value 55, one above SoundEnergyLevel_A_Filter's 54.
        ''' </summary>
        Public Enum Units
            Soundenergy_A_Filter_Joul = 55
        End Enum
    End Class
End Namespace
