' Temperature stratum whose potential temperature changes linearly with height, with a default
' slope of -0.00979 K/m.
Imports Elribex.Foundation.Basics

Public Class Stratum_Temperature_lin
    Inherits Stratum_Temperature_base

    Protected Theta0 As Double
    Protected dTheta_dh0 As Double

    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure, inT0 As Double, Optional in_dT_dh As Double = -0.00979)
        MyBase.New(in_hmin, in_hmax, in_p_profile)

        Theta0 = inT0
        dTheta_dh0 = in_dT_dh
        ' A zero slope is refused in favour of Stratum_Temperature_const; a positive slope marks
        ' the stratum stable and a negative one unstable.
        If dTheta_dh0 = 0 Then Throw ExceptionThrower.ForcedException("const-Profile should be created")

        If dTheta_dh0 > 0 Then
            stability = stability.stable
        Else
            stability = stability.unstable
        End If
    End Sub

    Public Overrides Function Theta(h As Double) As Double
        ' Theta0 is the value at h=0, not at hmin: with Theta0=290 and slope 0.01, h=100 gives
        ' 291.
        Return Theta0 + h * dTheta_dh0
    End Function

    Public Overrides Function dTheta_dh(h As Double) As Double
        Return dTheta_dh0
    End Function

    Public Overrides Function ToString() As String
        Return "linear [" + hmin.ToString + " - " + hmax.ToString + "] T0: " + Theta0.ToString + " dT/dh: " + dTheta_dh0.ToString
    End Function
End Class
