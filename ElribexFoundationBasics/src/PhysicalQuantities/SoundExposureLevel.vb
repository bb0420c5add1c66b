Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics

Namespace PhysicalQuantities


    ''' <summary>
    ''' A-weighted sound exposure level as a decibel SoundLevel: one unit system, one A_Filter and
    ''' one EventLevel are built in the shared constructor, and every descriptive override forwards
    ''' to them, so all instances describe themselves identically.
    ''' </summary>
    Public Class SoundExposureLevel_A_Filter
        Inherits SoundLevel


        ''' <summary>
        ''' Only one unit identifier exists for this class; the value is distinct from those of the
        ''' exposure and energy classes.
        ''' </summary>
        Public Enum Units As Integer
            Soundexposurelevel_A_Filter_Decibel = 56
        End Enum

        ''' <summary>
        ''' Shared across instances and assigned once, from the unit system, in the shared
        ''' constructor.
        ''' </summary>
        Private Shared _baseunit As Soundexposurelevel_A_Filter_Decibel

        Private Shared _unitsystem As UnitsOfSoundExposureLevel_A_Filter

        ''' <summary>
        ''' Protected and shared, so derived classes read this same A_Filter; each class here
        ''' declares its own, so the A, C and Z level classes keep separate filter objects.
        ''' </summary>
        Protected Shared _freqfilter As A_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' Creating the unit system first is required: _baseunit is taken from it, and reversing
        ''' the order would read BaseUnit from Nothing.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposureLevel_A_Filter
            _freqfilter = New A_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundExposureLevel_A_Filter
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
        ''' True because this class derives from SoundLevel; the exposure classes it parallels
        ''' derive from SoundValue and return False.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
            Get
                ' Forwarded to the shared A_Filter; the following three frequency properties do
                ' the same.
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
                ' EventLevel, the same kind of time filter object the exposure classes use,
                ' forwarded here just like the type, symbol and name below.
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
    ''' C_Filter variant of the exposure level, otherwise laid out like the A class.
    ''' </summary>
    Public Class SoundExposureLevel_C_Filter
        Inherits SoundLevel


        Public Enum Units As Integer
            Soundexposurelevel_C_Filter_Decibel = 64
        End Enum

        ''' <summary>
        ''' Read from UnitsOfSoundExposureLevel_C_Filter in the shared constructor and never
        ''' reassigned afterwards.
        ''' </summary>
        Private Shared _baseunit As Soundexposurelevel_C_Filter_Decibel

        Private Shared _unitsystem As UnitsOfSoundExposureLevel_C_Filter

        Protected Shared _freqfilter As C_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' Runs once before first use of the class; the first line must precede the last because of
        ''' the BaseUnit read.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposureLevel_C_Filter
            _freqfilter = New C_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                ' Must stay the C-weighted exposure level member so this class identifies as that
                ' quantity rather than another one.
                Return PhysicalQuantitiesAll.SoundExposureLevel_C_Filter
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
        ''' True, as for every SoundLevel class in these files.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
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
        ''' Forwarded to the shared EventLevel along with the time filter type, symbol and name
        ''' below.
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
    ''' Z_Filter variant of the exposure level with its own unit system, filter and time weighting
    ''' objects.
    ''' </summary>
    Public Class SoundExposureLevel_Z_Filter
        Inherits SoundLevel


        Public Enum Units As Integer
            ''' <summary>
            ''' The single unit identifier of this class, distinct from the A and C level values.
            ''' </summary>
            Soundexposurelevel_Z_Filter_Decibel = 72
        End Enum

        Private Shared _baseunit As Soundexposurelevel_Z_Filter_Decibel

        Private Shared _unitsystem As UnitsOfSoundExposureLevel_Z_Filter

        ''' <summary>
        ''' Z_Filter object shared by every instance of this class and visible to subclasses.
        ''' </summary>
        Protected Shared _freqfilter As Z_Filter
        Protected Shared _timefilter As EventLevel

        ''' <summary>
        ''' Same ordering rule: the unit system before _baseunit.
        ''' </summary>
        Shared Sub New()
            _unitsystem = New UnitsOfSoundExposureLevel_Z_Filter
            _freqfilter = New Z_Filter
            _timefilter = New EventLevel

            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll() As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.SoundExposureLevel_Z_Filter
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
        ''' True; changing this while the class still derives from SoundLevel would leave the two
        ''' out of step.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Reads the shared Z_Filter, as do the type, symbol and name below.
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
        ''' EventLevel again, matching the exposure classes.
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
