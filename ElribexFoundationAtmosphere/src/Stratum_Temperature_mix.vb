''' <summary>
''' Blends two temperature strata across [hmin, hmax] with weights that shift linearly and meet at
''' 0.5 at hz. Below hz, z = (hz-h)/(hz-hmin) and stratum1 gets 0.5+0.5z; above hz, z =
''' (h-hz)/(hmax-hz) and stratum2 gets 0.5+0.5z, so stratum1 has full weight at hmin and stratum2 at
''' hmax. With hmin=0, hz=100, hmax=300 and h=50 the weights are 0.75 and 0.25. dTheta_dh uses the
''' product rule: stratum1's weight falls by 0.5/(interval) per metre and stratum2's rises by the
''' same. The code needs hmin &lt; hz &lt; hmax, and stability stays unknown.
''' </summary>
Public Class Stratum_Temperature_mix
    Inherits Stratum_Temperature_base
    Public hz As Double
    Public stratum1 As Stratum_Temperature_base
    Public stratum2 As Stratum_Temperature_base

    Public Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure, in_hz As Double, in_stratum1 As Stratum_Temperature_base, in_stratum2 As Stratum_Temperature_base)
        MyBase.New(in_hmin, in_hmax, in_p_profile)
        stratum1 = in_stratum1
        stratum2 = in_stratum2
        hz = in_hz
    End Sub

    Public Overrides Function dTheta_dh(h As Double) As Double
        Dim val1 As Double = stratum1.Theta(h)
        Dim val2 As Double = stratum2.Theta(h)
        Dim s1 As Double = stratum1.dTheta_dh(h)
        Dim s2 As Double = stratum2.dTheta_dh(h)

        Dim am1 As Double
        Dim am2 As Double
        Dim bm1 As Double
        Dim bm2 As Double
        Dim dz As Double = h - hz
        If dz < 0 Then
            Dim z As Double = -dz / (hz - hmin)
            am1 = 0.5 + 0.5 * z
            am2 = 0.5 * (1 - z)
            bm1 = -0.5 / (hz - hmin)
            bm2 = -bm1
        Else
            Dim z As Double = (dz) / (hmax - hz)
            am1 = 0.5 * (1 - z)
            am2 = 0.5 + 0.5 * z
            bm1 = -0.5 / (hmax - hz)
            bm2 = -bm1
        End If

        Return am1 * s1 + am2 * s2 + bm1 * val1 + bm2 * val2
    End Function


    Public Overrides Function Theta(h As Double) As Double
        Dim val1 As Double = stratum1.Theta(h)
        Dim val2 As Double = stratum2.Theta(h)
        Dim am1 As Double
        Dim am2 As Double
        Dim dz As Double = h - hz
        If dz < 0 Then
            Dim z As Double = -dz / (hz - hmin)
            am1 = 0.5 + 0.5 * z
            am2 = 0.5 * (1 - z)
        Else
            Dim z As Double = (dz) / (hmax - hz)
            am1 = 0.5 * (1 - z)
            am2 = 0.5 + 0.5 * z
        End If

        Return am1 * val1 + am2 * val2
    End Function

    Public Overrides Function ToString() As String
        Return "mixed [" + hmin.ToString + " - " + hmax.ToString + "] "
    End Function
End Class
