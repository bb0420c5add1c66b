''' <summary>
''' Power-law wind speed stratum with v = a·h^b and slope a·b·h^(b-1). With a=2, b=0.5 and h=100, v
''' is 20 and the slope is 0.1; at h=0 the slope is infinite for b&lt;1.
''' </summary>
Public Class Stratum_Windspeed_potential
    Inherits Stratum_Windspeed_base

    ReadOnly Property a As Double
    ReadOnly Property b As Double

    Public Sub New(in_hmin As Double, in_hmax As Double, ina As Double, inb As Double)
        MyBase.New(in_hmin, in_hmax)

        a = ina
        b = inb

    End Sub

    Public Overrides Function v(h As Double) As Double
        Return a * h ^ b
    End Function

    Public Overrides Function dv_dh(h As Double) As Double
        Return a * b * h ^ (b - 1)
    End Function

    Public Overrides Function ToString() As String
        Return "pot [" + hmin.ToString + " - " + hmax.ToString + "] a: " + a.ToString + " b: " + b.ToString
    End Function
End Class
