' Gives the ICAO standard atmosphere as a layered atmosphere type with shared ICAO defaults, plus
' shared functions of altitude in metres. Those functions split at 11000 m. Below it, temperature
' falls linearly and the other values follow from the temperature ratio to sea level. Above it,
' temperature and sound speed stay fixed while pressure and density fall by powers of ten.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports System.Math
Public Class Atmosphere_Stratified_ICAO
    Inherits Atmosphere_Stratified_BaseType

    ''' <summary>
    ''' Atmosphere_Stratified_Harmonoise.DefaultHumidity returns this same object.
    ''' </summary>
    Friend Shared ReadOnly _standardHumidity As PhysicalQuantityOfDouble_RelativeHumidity_readonly = New PhysicalQuantityOfDouble_RelativeHumidity_readonly(0.7)

    Public Sub New()
    End Sub

    Public Sub New(sourceAtmosphere As Atmosphere_Stratified_ICAO)
        MyBase.New(sourceAtmosphere)
    End Sub

    Public Overrides ReadOnly Property DefaultAirDensity As IPhysicalQuantityOfDouble_Density_readonly
        Get
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultHumidity As IPhysicalQuantityOfDouble_RelativeHumidity_readonly
        Get
            Return _standardHumidity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPressure As IPhysicalQuantityOfDouble_Pressure_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultSoundspeed As IPhysicalQuantityOfDouble_Velocity_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultTemperature As IPhysicalQuantityOfDouble_Temperature_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property

    Public Overrides ReadOnly Property HarmonoiseProfile_in_2D(orientation As Double) As IAtmosphere_HarmonoiseInputProfile_readonly
        Get
            Throw New NotImplementedException
        End Get
    End Property

    Public Overrides ReadOnly Property SchaMaProfile_in_2D(orientation As Double) As IAtmosphere_SchaMa_2D_readonly
        Get
            Throw New NotImplementedException
        End Get
    End Property

    Public Overrides ReadOnly Property Profile_in_2D(orientation As Double) As IAtmosphere_Stratified_2D_readonly
        Get
            Throw New NotImplementedException
        End Get
    End Property


    ''' <summary>
    ''' Starts at 288.16 K at sea level and falls 0.0065 K per metre, so 1000 m gives 281.66 K.
    ''' Negative altitudes take this branch and come out warmer.
    ''' </summary>
    Public Shared Function Temperature(Altitude As Double) As Double
        If Altitude < 11000 Then
            Return 15 + 273.16 - 0.0065 * Altitude    '第一层大气：0~11km，15℃~-56.5℃
        Else
            Return Temperature11km              '11000m-之后，温度不变，固定为-56.5℃
        End If
    End Function

    Public Shared Function Pressure(Altitude As Double) As Double
        If Altitude < 11000 Then
            ' At 0 m the ratio is 1 and the result is 101325 Pa.
            Return 101325 * Pow((Temperature(Altitude)) / (15.0 + 273.16), 5.2561)   '类比常高气压法
        Else
            ' Pressure drops tenfold every 14602 m (18420 - 3818), so 25602 m gives Pressure11km /
            ' 10.
            Return Pressure11km * Pow(10, (11000 - Altitude) / (18420 - 3818))       '11km-公式修正(摘自AEROSS报告)
        End If
    End Function

    Public Shared Function Density(Altitude As Double) As Double
        If Altitude < 11000 Then
            Return 1.225 * Pow((Temperature(Altitude)) / (15.0 + 273.16), 4.2561)    '类比常高气压法，文献[44],p017  
        Else
            ' Pressure(11000) takes the upper branch and equals Pressure11km. Density therefore
            ' falls tenfold per 14602 m, just as pressure does.
            Return Density11km * Pressure(Altitude) / Pressure(11000)
        End If
    End Function

    Public Shared Function SoundVelocity(Altitude As Double) As Double
        If Altitude < 11000 Then
            ' Scales 340.429 m/s by the square root of the temperature ratio, so it is constant
            ' wherever temperature is.
            Return 340.429 * Sqrt((Temperature(Altitude)) / (15 + 273.16))
        Else
            Return SoundVelocity11km          '11km-固定值
        End If
    End Function

    ''' <summary>
    ''' With the default altitude of 0, the Mach number is taken against sea-level sound speed.
    ''' </summary>
    Public Shared Function Mach(Velocity As Double, Optional Altitude As Double = 0) As Double
        Return Velocity / SoundVelocity(Altitude)
    End Function

    Public Shared Function AccelerationOfGravity(Optional GeographicalLatitude As Double = 45) As Double
        ' Latitude is in degrees. At the default of 45, the squared sines are 0.5 and 1, giving
        ' about 9.8063.
        Return 9.78049 * (1 + 5.2884 * Pow(10, -3) * Pow(Sin(GeographicalLatitude * PI / 180), 2) - 5.9 * Pow(10, -6) * Pow(Sin(2 * GeographicalLatitude * PI / 180), 2))
    End Function


    Public Overrides Function DeepCopy() As Atmosphere_Stratified_BaseType
        ' Needs a public one-argument constructor accepting the instance, as the Harmonoise copy
        ' does.
        Return Activator.CreateInstance(Me.GetType, Me)
    End Function

    ''' <summary>
    ''' Both overloads reject Nothing before the base in-place copy runs.
    ''' </summary>
    Public Overridable Overloads Sub DeepCopyInPlace(target As Object)
        If target Is Nothing Then Throw Basics.ExceptionThrower.ForcedException(Nothing)
        MyBase.DeepCopyInPlace(target)
    End Sub

    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_ICAO)
        If target Is Nothing Then Throw Basics.ExceptionThrower.ForcedException(Nothing)
        MyBase.DeepCopyInPlace(target)
    End Sub
End Class
