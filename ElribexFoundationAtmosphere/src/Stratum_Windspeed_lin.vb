' Wind speed stratum whose speed changes linearly with absolute height.
Imports Elribex.Foundation.Basics

Public Class Stratum_Windspeed_lin
    Inherits Stratum_Windspeed_base

    Protected v0 As Double
    Protected dv_dh0 As Double

    Public Sub New(in_hmin As Double, in_hmax As Double, inv0 As Double, in_dv_dh As Double)
        MyBase.New(in_hmin, in_hmax)

        v0 = inv0
        dv_dh0 = in_dv_dh
        ' A zero slope is refused; Stratum_Windspeed_const covers that case.
        If dv_dh0 = 0 Then Throw ExceptionThrower.ForcedException("const-Profile should be created")
    End Sub

    Public Overrides Function v(h As Double) As Double
        ' v0 is the speed at h=0, not at hmin: v0=2 with slope 0.01 gives 3 at h=100.
        Return v0 + h * dv_dh0
    End Function

    Public Overrides Function dv_dh(h As Double) As Double
        Return dv_dh0
    End Function

    Public Overrides Function ToString() As String
        Return "linear [" + hmin.ToString + " - " + hmax.ToString + "] v0: " + v0.ToString + " dv/dh: " + dv_dh0.ToString
    End Function
End Class
