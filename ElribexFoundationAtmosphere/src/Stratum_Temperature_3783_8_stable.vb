''' <summary>
''' Stable-stratification temperature stratum with potential temperature Theta(z) = T0 + (5·Ts·z +
''' 0.74·L·Ts·ln z)/(0.4·L) and its analytic derivative. z is the absolute height, not measured from
''' hmin, and must be positive: ln 0 is minus infinity and dTheta_dh divides by h.
''' </summary>
Public Class Stratum_Temperature_3783_8_stable
    Inherits Stratum_Temperature_base

    Private T0 As Double
    Private Ts As Double
    Private L As Double

    Private Const kappa As Double = 0.4

    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure, inT0 As Double, in_Ts As Double, in_L As Double)
        MyBase.New(in_hmin, in_hmax, in_p_profile)
        stability = stability.stable
        T0 = inT0
        Ts = in_Ts
        L = in_L
    End Sub

    Public Overrides Function Theta(z As Double) As Double
        Return T0 + (5 * Ts * z + 0.74 * L * Ts * Math.Log(z)) / (kappa * L)
    End Function
    Public Overrides Function dTheta_dh(h As Double) As Double
        Return (5 * Ts + 0.74 * L * Ts / h) / (kappa * L)
    End Function
    Public Overrides Function ToString() As String
        Return "VDI3783_8_stable [" + hmin.ToString + " - " + hmax.ToString + "] T0: " + T0.ToString + " Ts: " + Ts.ToString + " L: " + L.ToString
    End Function
End Class
