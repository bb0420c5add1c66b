''' <summary>
''' Wind speed stratum with the same speed v0 at every height and zero slope; h is never read, and
''' stability stays unknown.
''' </summary>
Public Class Stratum_Windspeed_const
    Inherits Stratum_Windspeed_base

    Private v0 As Double

    Public Sub New(in_hmin As Double, in_hmax As Double, inv0 As Double)
        MyBase.New(in_hmin, in_hmax)
        v0 = inv0
    End Sub

    Public Overrides Function dv_dh(h As Double) As Double
        Return 0
    End Function
    Public Overrides Function v(h As Double) As Double
        Return v0
    End Function

    Public Overrides Function ToString() As String
        Return "const [" + hmin.ToString + " - " + hmax.ToString + "] v0: " + v0.ToString
    End Function
End Class
