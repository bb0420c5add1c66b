''' <summary>
''' Logarithmic wind speed stratum with v = v0 + scale·ln h and slope scale/h, so v0 is the speed at
''' h=1 and heights must be positive. With scale 1, going from 10 m to 100 m adds about 2.3.
''' </summary>
Public Class Stratum_Windspeed_log
    Inherits Stratum_Windspeed_base

    Private Const kappa As Double = 0.4

    Public ReadOnly Property v0 As Double
    Public ReadOnly Property scale As Double

    Public Sub New(in_hmin As Double, in_hmax As Double, inv0 As Double, in_scale As Double)
        MyBase.New(in_hmin, in_hmax)

        v0 = inv0
        scale = in_scale
    End Sub

    Public Overrides Function v(h As Double) As Double
        Return v0 + scale * Math.Log(h)
    End Function

    Public Overrides Function dv_dh(h As Double) As Double
        Return scale / h
    End Function

    Public Overrides Function ToString() As String
        Return "log [" + hmin.ToString + " - " + hmax.ToString + "] v0: " + v0.ToString + " scale: " + scale.ToString
    End Function
End Class
