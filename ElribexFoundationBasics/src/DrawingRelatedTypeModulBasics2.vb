Public Enum PredictionStandardFilter
    allHours = 0
    WorkingdaysDay = 1
    WorkingdaysNight = 2
    SundaysDay = 3
    SundaysNight = 4
    SensibleHoursEvening = 5  ' Necessary to be different from SundaysDay for TI and TR (E18...)
    ' Possible TI special hour logic needs a dynamic evaluation of the TR (ES1...)
    SpecialHour22To23 = 6
    ' Temporal direct selection of the TI for average levels of this season
    allSeasons = 7
    Spring = 8
    Summer = 9
    Autumn = 10
    Winter = 11
    Custom = 100 ' Within the Interval for this custom filter definition
End Enum

Namespace Acoustics

    ''' <summary>
    ''' State or mode of averaged level determination within an interval
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface ITimeseriesToSingleValueOperator

        ''' <summary>
        ''' Type of event ralting level determination, 
        ''' with some fix defined values
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype


        ''' <summary>
        ''' Type, containing the class definition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property TimeFilterType As Type


        ''' <summary>
        ''' Short Symbol like Leq (i) for ISO 1996-1 compatibility
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property TimeFilterSymbol As String

        ''' <summary>
        ''' name of the time filter like fast, impulse, Peak
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property TimeFilterName As String


    End Interface

    ''' <summary>
    ''' State or mode of determination of the integral sound level of a periodic or not periodic sound event
    ''' The initial time base is the base sample interval in seconds
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IFrequencyFilter

        ''' <summary>
        ''' type of event ralting level determination. eg : LpFAST (F400) or similar name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting


        ''' <summary>
        ''' Type, containing the class definition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property FrequencyFilterType As Type


        ''' <summary>
        ''' Short  A, C, Z (Lin)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property FrequencyFilterSymbol As String


        ''' <summary>
        ''' the long   F10.000 Z
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property FrequencyFilterName As String

    End Interface

End Namespace
