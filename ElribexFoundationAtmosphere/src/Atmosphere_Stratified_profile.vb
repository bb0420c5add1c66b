' Provides ready-made profiles with preset parameters. The constant ones pass a fixed value to
' Atmosphere_Stratified_Profile_Const: 333 for sound speed, the ICAO standard temperature or
' humidity, or 0 for wind direction and wind speed. The lin-log ones forward their arguments to
' Atmosphere_Stratified_Profile_LogLin, and the wind version fixes the offset at 0.
Option Explicit On
Option Strict On

Public Structure SoundSpeed
    ''' <summary>
    ''' Used by GetSoundSpeed and by the parameterless ConstantCProfile.
    ''' </summary>
    Public Const c0 As Double = 333
    ''' <summary>
    ''' Gets the airs sound speed
    ''' </summary>
    Public Function GetSoundSpeed() As Double
        Return c0
    End Function
End Structure
Public Class ConstantCProfile
    Inherits Atmosphere_Stratified_Profile_Const
    Public Sub New()
        MyBase.New(SoundSpeed.c0)
    End Sub
    Public Sub New(in_c0 As Double)
        MyBase.New(in_c0)
    End Sub
End Class
Public Class ConstantTemperatureProfile
    Inherits Atmosphere_Stratified_Profile_Const

    Public Sub New()
        MyBase.New(Atmosphere_Standard_ICAO._standardTemperature.Value)
    End Sub
End Class
Public Class ConstantHumidityProfile
    Inherits Atmosphere_Stratified_Profile_Const

    Public Sub New()
        MyBase.New(Atmosphere_Stratified_ICAO._standardHumidity.Value)
    End Sub
End Class
Public Class ConstantWindDirectionProfile
    Inherits Atmosphere_Stratified_Profile_Const

    Public Sub New()
        MyBase.New(0)
    End Sub
End Class
Public Class ConstantWindSpeedProfile
    Inherits Atmosphere_Stratified_Profile_Const

    Public Sub New()
        MyBase.New(0)
    End Sub
End Class

Public Class LinLogCProfile
    Inherits Atmosphere_Stratified_Profile_LogLin
    Public Sub New(ioffset As Double, ih0 As Double, ilinfac As Double, ilogfac As Double)
        MyBase.New(ioffset, ih0, ilinfac, ilogfac)
    End Sub
End Class

Public Class LinLogWindSpeedProfile
    Inherits Atmosphere_Stratified_Profile_LogLin

    ''' <summary>
    ''' The offset is fixed at 0, so only the linear and logarithmic parts remain.
    ''' </summary>
    Public Sub New(ih0 As Double, ilinfac As Double, ilogfac As Double)
        MyBase.New(0, ih0, ilinfac, ilogfac)
    End Sub
End Class
