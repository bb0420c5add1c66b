''' <summary>
''' Unstable-stratification temperature stratum with Theta(z) = T0 + 0.49333·scale/(0.4·√z). Its
''' derivative, -0.24667·scale/(0.4·z^1.5), uses the same coefficient halved and negated. Heights
''' must be positive; at z=1 Theta is T0 + 1.2333·scale, and it tends to T0 as z grows.
''' </summary>
Public Class Stratum_Temperature_3783_8_unstable
    Inherits Stratum_Temperature_base
    Private T0 As Double
    Private scale As Double
    Private Const kappa As Double = 0.4


    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure, inT0 As Double, in_scale As Double)
        MyBase.New(in_hmin, in_hmax, in_p_profile)
        stability = stability.unstable
        T0 = inT0
        scale = in_scale
    End Sub

    Public Overrides Function Theta(z As Double) As Double
        Return T0 + 0.4933333333333333 * scale / (kappa * Math.Sqrt(z))
    End Function
    Public Overrides Function dTheta_dh(h As Double) As Double
        Return (-0.24666666666666665 * scale) / (kappa * h ^ 1.5)
    End Function

    Public Overrides Function ToString() As String
        Return "VDI3783_8_unstable [" + hmin.ToString + " - " + hmax.ToString + "] T0: " + T0.ToString + " scale: " + scale.ToString
    End Function
End Class
