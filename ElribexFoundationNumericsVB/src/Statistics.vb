' Statistical helpers built on the Visual Basic runtime random generator. GetRandomGaussNumber
' draws normally distributed values with the polar Box–Muller method, and
' GetSplineValueOfCosinusTransform6 evaluates a seven-term cosine series at an angle.
Imports Microsoft.VisualBasic.DateAndTime

Module Statistics

    Public Function GetRandomGaussNumber(ByVal Mean As Double, ByVal Sigma As Double) As Double
        'BoxMüller nach Abramowski/Stegun und Späth
        Dim v1, v2, s As Double
        ' Keeps its value across calls, so the generator is seeded from Timer only on the first
        ' call.
        Static seeded As Boolean
        '------ Ziehe Zufallszahlen v1 und v2, die im Quadrat kleiner 1 sind (Polarkoordinaten)
        Do
            If Not seeded Then Randomize(Timer) : seeded = True
            v1 = -1.0F + 2.0F * Rnd()
            v2 = -1.0F + 2.0F * Rnd()
            s = v1 * v1 + v2 * v2
        Loop While (s > 1) And (s > 0)
        ' Only the v2 variate of the pair is used; it is scaled by Sigma and shifted by Mean.
        GetRandomGaussNumber = Sigma * v2 * Math.Sqrt(-2 * System.Math.Log(s) / s) + Mean
    End Function

    Public Function GetCosinusTransfom6(ByVal Messwerte() As Double) As Double()
        'THIS IS CRAP
        Dim ua() As Double
        Dim t As Double
        Dim s(0 To 6)
        t = 2 * Math.Sqrt(3)
        Throw New ArgumentException("unfertig")
    End Function
    Public Function GetSplineValueOfCosinusTransform6(ByVal Angle As Double, ByVal CosinusCoefficient() As Double) As Double
        'THIS IS RRAP
        Dim temp As Double
        ' Sums c_k·cos(k·Angle) for k = 0..6, so CosinusCoefficient needs at least seven entries.
        For k As Integer = 0 To 6
            temp += CosinusCoefficient(k) * Math.Cos(k * Angle)
        Next
        Return temp
    End Function
End Module
