Public Enum Measure
    [Number]
    Length
    Mass
    [Time]
    Amperage
    Temperature
    Molarity
    Luminosity

    Angle
    Frequency

    Force
    [Pressure]
    Energy
    Power

    Percent

    Orientation

    Density
    Level
End Enum

Public Enum UnitPrefix
    Atto = -18
    Femto = -15
    Piko = -12
    Nano = -9
    Mikro = -6
    Milli = -3
    Zenti = -2
    Dezi = -1

    [None] = 0

    Deka = 1
    Hekto = 2
    Kilo = 3

    Mega = 6

    Giga = 9

    Tera = 12

    Peta = 15

    Exa = 18
End Enum


Public Structure Unit
    Public ShortText As String  ' kurzform in unterschiedlichen sprachen
    Public Text As String      ' begriff
    Public Factor As Double
    Public Offset As Double
    Public Prefix As UnitPrefix  ' der Umrechnungsfaktor nach SI
    Public DefPrefix As UnitPrefix ' der Default - Prefix (mm, Kg, t, mV, ....)
    Public EnablePrefix As Boolean ' ist es zugelassen, den oben beschriebenen SI_Prefix weg zu lassen?
    Public LogMode As Integer '  Für logarithmische, zB csa-Einheit, ....
    Public SecondaryUnit As Boolean ' darf diese für DirektREchnungen (Bitte keine Konstanten einführen !) benutzt werden?

End Structure


Public Structure TUnitCollection
    Public title As String
    Public Count As Long
    Public DefId As Long
    Public RefShortText As String
    Public RefText As String
    Public EnableLevelReference As Boolean
    Public TUnit() As Unit
End Structure

''' <summary>
''' Describes the mapping method of the integer physical stored unitsystem and the text repesentable units
''' </summary>
''' <remarks></remarks>
Public Enum DecibelReference
    RefrenceIs1 = 0
    Power_10ToThePowerOfMinus12 = 2
    PressureInAir_20Times10ToThePowerOfMinus6 = 3
    Exposure_400Times10ToThePowerOfMinus12 = 4
End Enum

Public Enum AcousticDataType
    SIMeasure = 0
    Decibel = 1
End Enum

Public Enum PercentileMethod
    AverageData = 0
    UnderRun = 1
    OverRun = 2
End Enum

Public Enum SpecialSymbol
    none = 0
    LpAFmax = 1
    LpCFmax = 2
    LpZFmax = 3
    LpASmax = 4
    LpCSmax = 5
    LpZSmax = 6
    LpAF = 7
    LpCF = 8
    LpZF = 9
    LpAPeak = 10
    LpCPeak = 11
    LpZPeak = 12
    LEA = 13
    LEC = 14
    LEZ = 15
    LWA = 16
    LWC = 17
    LWZ = 18
    r2 = 19
End Enum

Public Enum DrawingLineWidth
    none = 0
    _1_Pixel = 1
    _2_Pixel = 2
    _3_Pixel = 3
    _4_Pixel = 4
    _5_Pixel = 5
    _6_Pixel = 6
    _7_Pixel = 7
    _8_Pixel = 8
    _9_Pixel = 9
    _10_Pixel = 10
    _15_Pixel = 11
    _25_Pixel = 12
    _30_Pixel = 13
    _40_Pixel = 14
End Enum


#Region "StatusMessageKind"

''' <summary>
''' An enum for summary definition of Notification in StatusMessage Datatype
''' </summary>
''' <remarks></remarks>
<Flags()> _
Public Enum StatusMessageAction
    none = 0                        ' default
    NewMessage = 1
    MessageChanged = 2              ' Means Melding has changed
    Removed = 4                   ' when the hideevent is raised
    ProgressBarChanged = 8
End Enum

''' <summary>
''' Defines the Icon shown in the statusbar
''' </summary>
''' <remarks></remarks>
Public Enum StatusMessageIcon
    none = 0                        ' default
    Ready = 1
    Busy = 2
    AcceptInput = 3
    [Error] = 4
    Information = 5
    StopStatus = 6

End Enum

''' <summary>
''' What the statusbar should show besides the icon
''' </summary>
''' <remarks></remarks>
Public Enum StatusMessageCursor
    NotSet = 0
    Normal = 1
    Hourglass = 2
End Enum



#End Region
