Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics

Namespace PhysicalQuantities

    ''' <summary>
    ''' A-weighted sound exposure as a linear SoundValue: the shared constructor builds one unit
    ''' system, one A_Filter and one EventLevel for the class, and every override below reads from
    ''' those objects, so no instance can carry a different filter or unit.
    ''' </summary>
    Public Class SoundExposure_A_Filter
        Inherits SoundValue


        ''' <summary>
        ''' Single member, so only one unit identifier exists for this class; the A, C and Z
        ''' exposure classes each use a different value.
        ''' </summary>
        Public Enum Units As Integer
            Soundexposure_A_Filter_PascalquadratSekunde = 57
        End Enum

        ''' <summary>
        ''' Filled from the unit system's BaseUnit in the shared constructor and returned as is by
        ''' BaseUnit below.
        ''' </summary>
        Private Shared _baseunit As Soundexposure_A_Filter_PascalquadratSekunde

        Private Shared _unitsystem As UnitsOfSoundExposure_A_Filter

        ''' <summary>
        ''' Declared again in each class rather than inherited, so this A_Filter belongs to this
        ''' class alone; derived classes reach it because it is Protected.
        ''' </summary>
        Protected Shared _freqfilter As A_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' The unit system is created before _baseunit is read from it; the two filter lines can be
        ''' in either order, since nothing here reads them during construction.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposure_A_Filter
            _freqfilter = New A_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundExposure_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' False: exposure is a linear value from SoundValue, unlike the SoundExposureLevel
        ''' classes, which derive from SoundLevel and return True.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Reads from the shared A_Filter; the three following frequency properties do the same, so
        ''' they stay consistent.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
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
        ''' The time weighting comes from EventLevel, which the exposure level classes use too, so
        ''' both report their time filter from the same kind of object.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype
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

    End Class

    ''' <summary>
    ''' Same as the A variant apart from C_Filter, its own unit system and its own enum value.
    ''' </summary>
    Public Class SoundExposure_C_Filter
        Inherits SoundValue


        ''' <summary>
        ''' Single member whose value differs from the A and Z exposure values.
        ''' </summary>
        Public Enum Units As Integer
            Soundexposure_C_Filter_PascalquadratSekunde = 65
        End Enum

        Private Shared _baseunit As Soundexposure_C_Filter_PascalquadratSekunde

        Private Shared _unitsystem As UnitsOfSoundExposure_C_Filter

        Protected Shared _freqfilter As C_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' Runs once per class; _baseunit depends on _unitsystem, so the unit system line must stay
        ''' first.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposure_C_Filter
            _freqfilter = New C_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                ' Identifies this class as the C-weighted exposure; copying a class without
                ' changing this member would make two classes claim one identity.
                Return PhysicalQuantitiesAll.SoundExposure_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the shared C_Filter, as do the type, symbol and name below.
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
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

        Public Overrides ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype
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

    End Class

    ''' <summary>
    ''' Z_Filter variant of the exposure; it shares nothing with the A and C classes, since each
    ''' declares its own shared fields.
    ''' </summary>
    Public Class SoundExposure_Z_Filter
        Inherits SoundValue


        Public Enum Units As Integer
            Soundexposure_Z_Filter_PascalquadratSekunde = 73
        End Enum

        ''' <summary>
        ''' Assigned once, after _unitsystem exists, and read only through BaseUnit.
        ''' </summary>
        Private Shared _baseunit As Soundexposure_Z_Filter_PascalquadratSekunde

        Private Shared _unitsystem As UnitsOfSoundExposure_Z_Filter

        Protected Shared _freqfilter As Z_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' Same order rule as the other classes: create the unit system before taking its base
        ''' unit.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposure_Z_Filter
            _freqfilter = New Z_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        ''' <summary>
        ''' Reports the Z-weighted exposure member, the value callers use to tell this quantity from
        ''' its A and C siblings.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundExposure_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' False, matching the SoundValue base; the SoundLevel classes answer True.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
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
        ''' EventLevel again, so all three exposure classes take their time filter from the same
        ''' kind of object and differ in frequency weighting.
        ''' </summary>
        Public Overrides ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype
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

    End Class

End Namespace
