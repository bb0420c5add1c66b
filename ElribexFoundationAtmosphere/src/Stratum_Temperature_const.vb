''' <summary>
''' Neutral temperature stratum with constant potential temperature T0, 288.16 K by default, and
''' zero Theta slope; the real temperature still changes with height, because the base class
''' converts Theta through the pressure profile.
''' </summary>
Public Class Stratum_Temperature_const
    Inherits Stratum_Temperature_base
    Private T0 As Double
    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure, Optional inT0 As Double = 288.16)
        MyBase.New(in_hmin, in_hmax, in_p_profile)
        T0 = inT0
        stability = stability.neutral
    End Sub

    Public Overrides Function dTheta_dh(h As Double) As Double
        Return 0
    End Function

    Public Overrides Function Theta(h As Double) As Double
        Return T0
    End Function

    Public Overrides Function ToString() As String
        Return "const [" + hmin.ToString + " - " + hmax.ToString + "] T0: " + T0.ToString
    End Function

End Class
