' Defines the concrete quantity classes of the unit framework. There are nine acoustic quantities:
' sound power, equivalent sound pressure level and equivalent sound pressure, each with an
' A_Filter, C_Filter or Z_Filter. There are also temperature, time, rainfall rate and velocity.
' Every class follows one pattern: shared fields, created once per class, hold its unit system and
' base unit, and the overridden properties return those shared objects, so instances carry no
' state of their own. The acoustic classes also forward their frequency-filter and time-filter
' properties to shared filter objects, always pairing a weighting filter with an EquivalenceLevel.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.Acoustics.TimeseriesToSingleValueOperator
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Namespace PhysicalQuantities

#Region "Akustik"

#Region "Schallleistungen"
    ''' <summary>
    ''' A-weighted sound power. It derives from SoundValue rather than SoundLevel and reports
    ''' IsLevel as False, so its value is in watts, not decibels. All of its data sits in shared
    ''' fields, and it declares no instance fields.
    ''' </summary>
    Public Class SoundPower_A_Filter
        Inherits SoundValue

        ''' <summary>
        ''' Typed as the concrete watt unit instead of BaseUnit, so whatever the unit system returns
        ''' as its base unit must convert to Soundpower_A_Filter_Watt when the shared constructor
        ''' assigns it.
        ''' </summary>
        Private Shared _baseunit As Soundpower_A_Filter_Watt

        ''' <summary>
        ''' Created by its field initialiser when the class is first used; UnitSystem hands this
        ''' same object to every instance.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfSoundPower_A_Filter

        ''' <summary>
        ''' Empty because all properties below read shared fields, so every instance of this class
        ''' answers them identically.
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' Runs once per class before first use. Visual Basic runs all shared field initialisers
        ''' first, including the filter fields declared further down, which guarantees _unitsystem
        ''' exists when it is read here.
        ''' </summary>
        Shared Sub New()
            ' Caches the unit system's base unit; BaseUnit then returns this reference directly
            ' instead of asking the unit system each time.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        ''' <summary>
        ''' Returns the fixed SoundPower_A_Filter member of PhysicalQuantitiesAll, the same for
        ''' every instance, which tells this quantity apart from the A, C and Z variants that share
        ''' its structure.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return physicalquantitiesall.SoundPower_A_Filter
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached watt unit, widened to the general BaseUnit type the base class
        ''' declares.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' The returned unit system is the one the base unit was read from, so BaseUnit and
        ''' UnitSystem stay consistent with each other.
        ''' </summary>
        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' False for a quantity in watts; compare the SoundPressureEquivalenceLevel classes below,
        ''' whose base units are decibels and which return True.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Only one unit, the watt. The explicit values in the Units enums of this file never
        ''' repeat across classes; for example, the A, C and Z sound powers use 51, 59 and 67.
        ''' </summary>
        Public Enum Units As Integer
            'Leistung Pegel A-bewertet 

            Soundpower_A_Filter_Watt = 51

        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' One A_Filter per class, shared by all instances and, being Protected Shared, visible to
        ''' derived classes as the same object. The four frequency-filter properties only forward to
        ''' it, so the weighting this class reports depends on this initialiser alone.
        ''' </summary>
        Protected Shared _freqfilter As New A_Filter

        ''' <summary>
        ''' Returns the weighting as a FrequencyWeighting value read from the shared filter, not
        ''' stored in this class.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting
            Get

                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        ''' <summary>
        ''' Passes through the Type the filter reports for itself.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterType As Type
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        ''' <summary>
        ''' Short symbol of the weighting, read from the shared filter on each call.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        ''' <summary>
        ''' Full name of the weighting, likewise taken from the shared filter.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterName As String
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Every acoustic class in this file pairs its frequency filter with an EquivalenceLevel;
        ''' the four time-filter properties below forward to this shared instance.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

        ''' <summary>
        ''' Returns the Leveltype value that the shared EquivalenceLevel reports.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        ''' <summary>
        ''' Type of the time filter, as the filter reports it.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterType As Type
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        ''' <summary>
        ''' Symbol of the time filter, read on each call.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterSymbol As String
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        ''' <summary>
        ''' Name of the time filter, read on each call.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterName As String
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

#End Region

    End Class
    ''' <summary>
    ''' C-weighted counterpart of SoundPower_A_Filter. It has the same watt-based SoundValue
    ''' pattern, with a C_Filter in place of the A_Filter and a unit system of its own.
    ''' </summary>
    Public Class SoundPower_C_Filter
        Inherits SoundValue

        ''' <summary>
        ''' Holds the C-weighted watt unit; the shared constructor fills it from _unitsystem.
        ''' </summary>
        Private Shared _baseunit As Soundpower_C_Filter_Watt

        ''' <summary>
        ''' A separate instance from the A-weighted class's unit system, because shared fields
        ''' belong to the class that declares them.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfSoundPower_C_Filter

        ''' <summary>
        ''' No instance state; all answers come from shared fields.
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' The _unitsystem initialiser has already run when this body starts, so the read below
        ''' cannot find it empty.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Returns SoundPower_C_Filter, the only difference in identity from the A and Z
                ' sound powers.
                Return physicalquantitiesall.SoundPower_C_Filter
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached C-weighted watt unit.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' False, as for every sound power class.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Single unit with value 59, eight above the A-weighted watt (51) and eight below the
        ''' Z-weighted watt (67).
        ''' </summary>
        Public Enum Units As Integer
            'Leistung Pegel C-bewertet 

            Soundpower_C_Filter_Watt = 59
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' The C weighting object that all four frequency-filter properties forward to.
        ''' </summary>
        Protected Shared _freqfilter As New C_Filter

        ''' <summary>
        ''' C weighting value, read from the shared filter.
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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Same EquivalenceLevel filter class as the A-weighted power, but a separate shared
        ''' instance owned by this class.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

        ''' <summary>
        ''' Leveltype from this class's own time filter.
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

#End Region

    End Class
    ''' <summary>
    ''' Z_Filter variant of the sound power pattern: watts, a SoundValue, IsLevel False and an
    ''' equivalence-level time filter.
    ''' </summary>
    Public Class SoundPower_Z_Filter
        Inherits SoundValue

        ''' <summary>
        ''' Holds the Z-weighted watt unit, assigned in the shared constructor.
        ''' </summary>
        Private Shared _baseunit As Soundpower_Z_Filter_Watt

        ''' <summary>
        ''' Unit system for this class only; both BaseUnit and UnitSystem come from it.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfSoundPower_Z_Filter

        Public Sub New()
        End Sub


        ''' <summary>
        ''' Fills _baseunit once; by then all shared initialisers of this class, filters included,
        ''' have run.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Returns SoundPower_Z_Filter, closing the trio of sound power identities.
                Return physicalquantitiesall.SoundPower_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' False: a value in watts, not a level.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Single unit with value 67, the highest of the three sound power units.
        ''' </summary>
        Public Enum Units As Integer
            'Leistung Pegel Z-bewertet 

            Soundpower_Z_Filter_Watt = 67
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' The Z_Filter all frequency-filter properties read; replacing it changes every weighting
        ''' value this class reports.
        ''' </summary>
        Protected Shared _freqfilter As New Z_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Shared EquivalenceLevel for this class, read by the four time-filter properties below.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
#End Region

#Region "Schalldruckpegel"
    ''' <summary>
    ''' A-weighted equivalent sound pressure level. It derives from SoundLevel, and its base unit is
    ''' a decibel type. It is one of the only three classes in this file whose IsLevel returns True.
    ''' </summary>
    Public Class SoundPressureEquivalenceLevel_A_Filter
        Inherits SoundLevel

        ''' <summary>
        ''' Decibel base unit, filled from the unit system by the shared constructor.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalencelevel_A_Filter_Decibel

        ''' <summary>
        ''' Level-specific unit system, separate from the pressure and power unit systems with the
        ''' same weighting.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalenceLevel_A_Filter

        Public Sub New()
        End Sub


        ''' <summary>
        ''' Relies on _unitsystem having been created by its initialiser before this body runs.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Returns SoundPressureEquivalenceLevel_A_Filter, which distinguishes this level
                ' from the A-weighted pressure that uses identical filters.
                Return physicalquantitiesall.SoundPressureEquivalenceLevel_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' True because this quantity is expressed in decibels. This flag and the SoundLevel base
        ''' class separate it from SoundPressureEquivalence_A_Filter, which shares both filters but
        ''' uses pascals.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Value 52 lies between the A-weighted watt (51) and the A-weighted pascal (53); the C
        ''' group repeats this as 59, 60, 61 and the Z group as 67, 68, 69.
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruckpegel A-bewertet
            Soundpressureequivalencelevel_A_Filter_Decibel = 52
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' Same A_Filter class as the A-weighted power and pressure, held in this class's own
        ''' shared field.
        ''' </summary>
        Protected Shared _freqfilter As New A_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Equivalence-level time filter, which fits the level's name; its four properties forward
        ''' to it.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
    ''' <summary>
    ''' C-weighted equivalent sound pressure level, built like the A-weighted level with a C_Filter.
    ''' </summary>
    Public Class SoundPressureEquivalenceLevel_C_Filter
        Inherits SoundLevel

        ''' <summary>
        ''' C-weighted decibel base unit, set in the shared constructor.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalencelevel_C_Filter_Decibel

        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalenceLevel_C_Filter

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Reads the base unit once per class from the already initialised unit system.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the C-weighted level.
                Return physicalquantitiesall.SoundPressureEquivalenceLevel_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' True, like the other two equivalent sound pressure level classes.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Value 60, between the C-weighted watt (59) and the C-weighted pascal (61).
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruckpegel C-bewertet

            Soundpressureequivalencelevel_C_Filter_Decibel = 60
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' C weighting object forwarded by the frequency-filter properties.
        ''' </summary>
        Protected Shared _freqfilter As New C_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Own EquivalenceLevel instance, answering the four time-filter properties.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
    ''' <summary>
    ''' Z_Filter variant of the equivalent sound pressure level, again a SoundLevel in decibels.
    ''' </summary>
    Public Class SoundPressureEquivalenceLevel_Z_Filter
        Inherits SoundLevel

        ''' <summary>
        ''' Z-weighted decibel base unit from the class's unit system.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalencelevel_Z_Filter_Decibel

        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalenceLevel_Z_Filter

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Assigned once, after the shared field initialisers have run.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the Z-weighted level.
                Return physicalquantitiesall.SoundPressureEquivalenceLevel_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' True: a decibel level, not a linear pressure.
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Value 68, between 67 for the Z-weighted watt and 69 for the Z-weighted pascal.
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruckpegel Z-bewertet

            Soundpressureequivalencelevel_Z_Filter_Decibel = 68
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' Z_Filter shared by all instances of this level class.
        ''' </summary>
        Protected Shared _freqfilter As New Z_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Time filter for the Z-weighted level; same class as for every acoustic quantity here.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
#End Region

#Region "Schalldruck"
    ''' <summary>
    ''' A-weighted equivalent sound pressure in pascals. It is a SoundValue with IsLevel False, and
    ''' it pairs the same A_Filter and EquivalenceLevel as the matching level class.
    ''' </summary>
    Public Class SoundPressureEquivalence_A_Filter
        Inherits SoundValue

        ''' <summary>
        ''' Pascal base unit, filled by the shared constructor from _unitsystem.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalence_A_Filter_Pascal

        ''' <summary>
        ''' Unit system for the A-weighted pressure; its base unit must convert to the pascal type
        ''' above.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalence_A_Filter

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Reads the base unit after the initialisers have created _unitsystem.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the A-weighted pressure.
                Return physicalquantitiesall.SoundPressureEquivalence_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: pressure in pascals is not a level, even though it uses the same filters
                ' as the decibel class.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Value 53, one above the A-weighted decibel unit (52).
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruck A-bewertet
            Soundpressureequivalence_A_Filter_Pascal = 53
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' A weighting object for this pressure class.
        ''' </summary>
        Protected Shared _freqfilter As New A_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' EquivalenceLevel time filter, which makes this pressure an equivalent value like the
        ''' matching level.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
    ''' <summary>
    ''' C-weighted equivalent sound pressure in pascals, following the A-weighted pressure pattern
    ''' with a C_Filter.
    ''' </summary>
    Public Class SoundPressureEquivalence_C_Filter
        Inherits SoundValue

        ''' <summary>
        ''' C-weighted pascal base unit.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalence_C_Filter_Pascal

        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalence_C_Filter

        Public Sub New()
        End Sub


        Shared Sub New()
            ' One-time copy of the unit system's base unit.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the C-weighted pressure.
                Return physicalquantitiesall.SoundPressureEquivalence_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False, as for all three pressure classes.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Value 61, one above the C-weighted decibel unit (60).
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruck C-bewertet
            Soundpressureequivalence_C_Filter_Pascal = 61
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' C weighting object shared by this class's instances.
        ''' </summary>
        Protected Shared _freqfilter As New C_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' Own EquivalenceLevel instance for the C-weighted pressure.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
    ''' <summary>
    ''' Z_Filter variant of the equivalent sound pressure in pascals.
    ''' </summary>
    Public Class SoundPressureEquivalence_Z_Filter
        Inherits SoundValue

        ''' <summary>
        ''' Z-weighted pascal base unit.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalence_Z_Filter_Pascal

        Private Shared _unitsystem As New UnitsOfSoundPressureEquivalence_Z_Filter

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Fills the base unit once, after all shared initialisers.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the Z-weighted pressure.
                Return physicalquantitiesall.SoundPressureEquivalence_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: a linear pressure, not a level.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Value 69, the highest unit number in this file.
        ''' </summary>
        Public Enum Units As Integer
            'Äquivalenter Schalldruck Z-bewertet
            Soundpressureequivalence_Z_Filter_Pascal = 69
        End Enum

#Region "Frequenzfilter"


        ''' <summary>
        ''' Z weighting object read by the four frequency-filter properties.
        ''' </summary>
        Protected Shared _freqfilter As New Z_Filter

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

#End Region

#Region "Zeitfilter"

        ''' <summary>
        ''' EquivalenceLevel for the last acoustic class; like the others, it is a separate shared
        ''' instance.
        ''' </summary>
        Protected Shared _timefilter As New EquivalenceLevel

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

#End Region

    End Class
#End Region
#End Region

    ''' <summary>
    ''' Temperature derives directly from PhysicalQuantity, so, like the other non-acoustic classes
    ''' below, it has no frequency or time filter members. It otherwise keeps the shared unit-system
    ''' and base-unit pattern.
    ''' </summary>
    Public Class Temperature
        Inherits PhysicalQuantity
        ''' <summary>
        ''' Kelvin is the base unit type, so the unit system's base unit must convert to
        ''' Temperature_K.
        ''' </summary>
        Private Shared _baseunit As Temperature_K

        ''' <summary>
        ''' Temperature unit system, created before the shared constructor reads it.
        ''' </summary>
        Private Shared _unitsystem As New UnitsOfTemperature

        Public Sub New()
        End Sub


        ''' <summary>
        ''' Runs once per class; the unit system already exists here.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for temperature.
                Return physicalquantitiesall.Temperature
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property


        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: temperature is not treated as a level.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Two units, kelvin with value 44 and Celsius with value 45; kelvin matches the base unit
        ''' field.
        ''' </summary>
        Public Enum Units As Integer
            'Temperatur
            Temperature_K = 44
            ''' <summary>
            ''' Celsius is the only unit here besides the base unit, so conversions stay between
            ''' these two.
            ''' </summary>
            Temperature_C = 45


        End Enum
    End Class
    ''' <summary>
    ''' Time quantity with seconds as its base unit; there are no filters, as with the other
    ''' non-acoustic classes.
    ''' </summary>
    Public Class Time
        Inherits PhysicalQuantity
        ''' <summary>
        ''' Seconds base unit, filled from the unit system.
        ''' </summary>
        Private Shared _baseunit As Time_Sekunden

        Private Shared _unitsystem As New UnitsOfTime

        Public Sub New()
        End Sub


        ''' <summary>
        ''' One-time assignment of the base unit after the initialiser has run.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for time.
                Return physicalquantitiesall.Time
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property


        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: time values are not levels.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Seconds with value 46 is the base unit; milli- and microseconds follow as 47 and 48.
        ''' </summary>
        Public Enum Units As Integer
            'Zeit
            Time_Sekunden = 46
            ''' <summary>
            ''' Millisecond unit, numbered directly after seconds.
            ''' </summary>
            Time_Millisekunden = 47
            ''' <summary>
            ''' Microsecond unit, the last time unit.
            ''' </summary>
            Time_Mikrosekunden = 48

        End Enum
    End Class
    ''' <summary>
    ''' Rainfall rate without filters, following the same shared unit-system pattern.
    ''' </summary>
    Public Class RainfallRate
        Inherits PhysicalQuantity
        ''' <summary>
        ''' Base unit field for the rainfall rate, assigned in the shared constructor.
        ''' </summary>
        Private Shared _baseunit As RainfallRate_MillimeterproStunde

        Private Shared _unitsystem As New UnitsOfRainfallRate

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Copies the base unit once from the rainfall unit system.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for the rainfall rate.
                Return physicalquantitiesall.RainfallRate
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property


        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: a rate, not a level.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' A single unit with value 41, the lowest unit number in this file.
        ''' </summary>
        Public Enum Units As Integer
            'Niederschlagsintensität
            'oder: Regenrate
            RainfallRate_MeterproSekunde = 41
        End Enum
    End Class
    ''' <summary>
    ''' Velocity, the last quantity class here, using the shared unit-system pattern with no
    ''' filters.
    ''' </summary>
    Public Class Velocity
        Inherits PhysicalQuantity
        ''' <summary>
        ''' Meters per second base unit, set in the shared constructor.
        ''' </summary>
        Private Shared _baseunit As Velocity_MeterproSekunde

        Private Shared _unitsystem As New UnitsOfVelocity

        Public Sub New()
        End Sub


        Shared Sub New()
            ' Base unit read once from the velocity unit system.
            _baseunit = _unitsystem.BaseUnit
        End Sub


        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                ' Identity member for velocity.
                Return physicalquantitiesall.Velocity
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property


        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' False: velocity is not a level.
                Return False
            End Get
        End Property


        ''' <summary>
        ''' A single unit, meters per second, with value 49; it matches the base unit field.
        ''' </summary>
        Public Enum Units As Integer
            'Geschwindigkeit
            Velocity_MeterproSekunde = 49

        End Enum
    End Class


End Namespace
