' Defines three concrete level quantities that differ only in frequency filter: A_Filter, C_Filter
' and Z_Filter. Each derives from SoundLevel, reports IsLevel True and answers all eight filter
' properties by forwarding to two Shared helper objects. Those helpers, a frequency filter and an
' EventLevel time filter, are built in the shared constructor. Because they are class-wide, every
' instance of a class, including the one PhysicalQuantity keeps, reports identical filter names,
' symbols, types and enum values. The three bodies are parallel apart from the filter class, unit
' enum value and PhysicalQuantitiesAll member.
Namespace PhysicalQuantities
    Public Class SoundEnergyLevel_A_Filter
        Inherits SoundLevel

        ''' <summary>
        ''' Typed as the specific Soundenergylevel_A_Filter_Decibel unit class, yet exposed through
        ''' BaseUnit as the general Units.BaseUnit.
        ''' </summary>
        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Soundenergylevel_A_Filter_Decibel
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfSoundEnergyLevel_A_Filter
        ''' <summary>
        ''' Protected Shared, so classes derived from this one read the same helper objects. They
        ''' are Nothing until the shared constructor assigns them, and the runtime runs it before
        ''' any instance exists.
        ''' </summary>
        Protected Shared _freqfilter As Acoustics.A_Filter
        Protected Shared _timefilter As Acoustics.EventLevel

        ''' <summary>
        ''' Builds the two filter helpers, then copies the base unit. _unitsystem needs no line here
        ''' because its inline New runs before this body. None of the three assignments reads
        ''' another, so their order among themselves does not matter.
        ''' </summary>
        Shared Sub New()
            _freqfilter = New Acoustics.A_Filter
            _timefilter = New Acoustics.EventLevel
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundEnergyLevel_A_Filter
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
        ''' A level quantity, unlike SoundEnergy_A_Filter, which returns False for the same A_Filter
        ''' and EventLevel pairing.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The four frequency filter getters forward to the A_Filter helper. Using another
        ''' weighting means changing that helper's type, not editing these getters.
        ''' </summary>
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
        ''' The time filter getters forward to the EventLevel helper. TimeFilterType,
        ''' TimeFilterSymbol and TimeFilterName override SoundLevel members that carry no Implements
        ''' clause, so they are reachable through the SoundLevel type, not through
        ''' Acoustics.ISoundLevel.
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
        ''' Single unit with value 54; the C and Z variants use 62 and 70, and SoundEnergy_A_Filter
        ''' uses 55.
        ''' </summary>
        Public Enum Units
            Soundenergylevel_A_Filter_Decibel = 54
        End Enum
    End Class
End Namespace


Namespace PhysicalQuantities
    ''' <summary>
    ''' Same shape as the A_Filter class, but its helper is a C_Filter and it reports
    ''' PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter.
    ''' </summary>
    Public Class SoundEnergyLevel_C_Filter
        Inherits SoundLevel

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Soundenergylevel_C_Filter_Decibel
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfSoundEnergyLevel_C_Filter
        ''' <summary>
        ''' Each class declares its own Protected Shared helpers, so the A, C and Z classes never
        ''' share filter objects with one another.
        ''' </summary>
        Protected Shared _freqfilter As Acoustics.C_Filter
        Protected Shared _timefilter As Acoustics.EventLevel

        ''' <summary>
        ''' Same order as the A_Filter constructor: helpers first, then the base unit from the
        ''' inline-built unit system.
        ''' </summary>
        Shared Sub New()
            _freqfilter = New Acoustics.C_Filter
            _timefilter = New Acoustics.EventLevel
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundEnergyLevel_C_Filter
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

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the C_Filter helper, so this returns whatever FrequencyWeighting that class
        ''' reports.
        ''' </summary>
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

        Public Enum Units
            ''' <summary>
            ''' Value 62 is this class's only unit.
            ''' </summary>
            Soundenergylevel_C_Filter_Decibel = 62
        End Enum
    End Class
End Namespace


Namespace PhysicalQuantities
    ''' <summary>
    ''' Z_Filter counterpart. The time filter is again EventLevel, so the three classes in this file
    ''' differ only in frequency filter.
    ''' </summary>
    Public Class SoundEnergyLevel_Z_Filter
        Inherits SoundLevel

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Soundenergylevel_Z_Filter_Decibel
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfSoundEnergyLevel_Z_Filter
        Protected Shared _freqfilter As Acoustics.Z_Filter
        Protected Shared _timefilter As Acoustics.EventLevel

        Shared Sub New()
            _freqfilter = New Acoustics.Z_Filter
            _timefilter = New Acoustics.EventLevel
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundEnergyLevel_Z_Filter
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

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' All four frequency filter getters read the Z_Filter helper created once in the shared
        ''' constructor.
        ''' </summary>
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
        ''' Value 70, the third of the three Level unit codes in this file.
        ''' </summary>
        Public Enum Units
            Soundenergylevel_Z_Filter_Decibel = 70
        End Enum
    End Class
End Namespace
