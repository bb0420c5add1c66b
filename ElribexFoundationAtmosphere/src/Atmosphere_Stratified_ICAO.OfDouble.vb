' Models the ICAO standard atmosphere as a stratified atmosphere. Shared functions give
' temperature, pressure, density and sound speed from altitude in metres. Below 11000 m the
' temperature falls linearly. From 11000 m up the temperature and sound speed stay at the 11 km
' constants, and pressure and density decay exponentially. The shared constructor fixes the
' standard humidity at 0.7, which the Harmonoise type also reads. Copies go through the copy
' constructor and the base DeepCopyInPlace.
Imports System.Math
Partial Public Class Atmosphere_Stratified_ICAO
    Inherits Atmosphere_Stratified_BaseType

    Sub New()
    End Sub

    Sub New(sourceAtmosphere As Atmosphere_Stratified_ICAO)
        MyBase.New(sourceAtmosphere)
    End Sub

    Public Overrides ReadOnly Property DefaultAirDensity As Double
        Get
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    Shared Sub New()
        _standardHumidity = 0.7
    End Sub

    Public Overrides ReadOnly Property DefaultHumidity As Double
        Get
            Return _standardHumidity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPressure As Double
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property


    Public Overrides ReadOnly Property DefaultSoundspeed As Double
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultTemperature As Double
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property

    Public Shared Function Temperature(altitude As Double) As Double
        If altitude < 11000 Then
            ' Example: 1000 m gives 288.16 - 6.5 = 281.66 K.
            Return 288.16 - 0.0065 * altitude
        Else
            Return Temperature11km
        End If
    End Function

    Public Shared Function Pressure(altitude As Double) As Double
        If altitude < 11000 Then
            ' Example: at 1000 m, (281.66 / 288.16)^5.2561 ≈ 0.887, which gives about 89870 Pa.
            Return 101325 * Pow(Temperature(altitude) / 288.16, 5.2561)
        Else
            ' Pressure drops by a factor of 10 every 14602 m. At exactly 11000 m this equals
            ' Pressure11km, so the two branches join. At 25602 m it gives 2263.2 Pa.
            Return Pressure11km * Pow(10, (11000 - altitude) / 14602)
        End If
    End Function

    Public Shared Function Density(altitude As Double) As Double
        If altitude < 11000 Then
            Return 1.225 * Pow(Temperature(altitude) / 288.16, 4.2561)
        Else
            ' Pressure(11000) returns Pressure11km, so the density above 11 km follows the
            ' pressure ratio at constant temperature.
            Return Density11km * Pressure(altitude) / Pressure(11000)
        End If
    End Function

    Public Shared Function SoundVelocity(altitude As Double) As Double
        If altitude < 11000 Then
            Return 340.429 * Sqrt(Temperature(altitude) / 288.16)
        Else
            Return SoundVelocity11km
        End If
    End Function

    ''' <summary>
    ''' With the default altitude of 0, the sound speed is 340.429 m/s, so 680.858 m/s gives Mach 2.
    ''' </summary>
    Public Shared Shadows Function Mach(velocity As Double, Optional altitude As Double = 0) As Double
        Return velocity / SoundVelocity(altitude)
    End Function

    Public Shared Function AccelerationOfGravity(Optional geographicalLatitude As Double = 45) As Double
        ' The latitude is in degrees and is converted to radians. At 45°, sin² is 0.5 and
        ' sin²(90°) is 1, which gives 9.78049 × 1.0026383 ≈ 9.8063 m/s².
        Return 9.78049 * (1 + 0.0052884 * Pow(Sin(geographicalLatitude * PI / 180), 2) - 0.0000059 * Pow(Sin(2 * geographicalLatitude * PI / 180), 2))
    End Function

    Public Overrides Function DeepCopy() As Atmosphere_Stratified_BaseType
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), Atmosphere_Stratified_ICAO)
    End Function

    ''' <summary>
    ''' A null target throws before the base copy runs.
    ''' </summary>
    Public Overridable Overloads Sub DeepCopyInPlace(target As Object)
        If target Is Nothing Then
            Throw Basics.ExceptionThrower.ForcedException(Nothing)
        End If
        MyBase.DeepCopyInPlace(target)
    End Sub

    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_ICAO)
        If target Is Nothing Then
            Throw Basics.ExceptionThrower.ForcedException(Nothing)
        End If
        MyBase.DeepCopyInPlace(DirectCast(target, Atmosphere_Stratified_BaseType))
    End Sub
End Class
