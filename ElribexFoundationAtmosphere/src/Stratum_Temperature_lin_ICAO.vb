''' <summary>
''' Linear stratum preset to the ICAO standard temperature at h=0 and a slope of -0.00979 K/m, so it
''' is always classed unstable.
''' </summary>
Public Class Stratum_Temperature_lin_ICAO
    Inherits Stratum_Temperature_lin


    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure)
        MyBase.New(in_hmin, in_hmax, in_p_profile, Atmosphere_Standard_ICAO._standardTemperature.Value, -0.00979)
    End Sub

    Public Overrides Function ToString() As String
        Return "linear(ICAO) [" + hmin.ToString + " - " + hmax.ToString + "] T0: " + Theta0.ToString + " dT/dh: " + dTheta_dh0.ToString
    End Function
End Class
