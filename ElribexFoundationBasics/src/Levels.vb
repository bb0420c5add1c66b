''' <summary>
''' Decibel level arithmetic as shared functions on Double, where negative infinity (NodB) means no
''' level and NaN (LevelNotSet) means unset. The energetic functions turn each level into an energy
''' with 10^(L/10), combine the energies and convert back with 10·log10. LevelToFactor and
''' FactorToLevel expose those two steps separately. Binary operations throw through
''' ExceptionThrower on NaN input and deal with NodB before anything reaches Log10.
''' </summary>
Public MustInherit Class Levels

    Public Const NodB As Double = Double.NegativeInfinity
    Public Const LevelNotSet As Double = Double.NaN
    ''' <summary>
    ''' About 3.0103 dB, the level drop when an energy is halved; LEnergieMittel subtracts it when
    ''' one side is NodB.
    ''' </summary>
    Public Shared LevelDiffForFactor2 As Double = 10 * Math.Log10(2)

    Public Shared Function isLevelSet(ByVal a As Double) As Boolean
        If Double.IsNaN(a) Then Return False Else Return True
    End Function

    Public Shared Function isLevelNotSet(ByVal a As Double) As Boolean
        If Double.IsNaN(a) Then Return True Else Return False
    End Function

    Public Shared Function LevelToFactor(ByVal a As Double) As Double
        ' 20 dB gives 100; NodB gives 0.
        Return 10 ^ (0.1 * a)
    End Function

    Public Shared Function FactorToLevel(ByVal a As Double) As Double
        Return 10 * Math.Log10(a)
    End Function

    Public Shared Function LplusL(ByVal a As Double, ByVal b As Double) As Double ': rechnet einen dB-Pegel mit einem Bezeichner-Pegel zusammen
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        ' A NodB offset b is rejected, but a NodB level a stays NodB whatever b is.
        If Double.IsNegativeInfinity(b) Then Throw ExceptionThrower.ForcedException("ungültige Pegeloperation")
        If Double.IsNegativeInfinity(a) Then Return Double.NegativeInfinity Else Return a + b
    End Function

    Public Shared Function LminusL(ByVal a As Double, ByVal b As Double) As Double ': rechnet einen dB-Pegel mit einem Bezeichner-Pegel zusammen
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        If Double.IsNegativeInfinity(b) Then Throw ExceptionThrower.ForcedException("ungültige Pegeloperation")
        If Double.IsNegativeInfinity(a) Then Return Double.NegativeInfinity Else Return a - b
    End Function

    Public Shared Function LplusLEnergie(ByVal a As Double, ByVal b As Double) As Double ': rechnet zwei gleiche Pegel energetisch zusammen
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        If Double.IsNegativeInfinity(a) Then Return b
        If Double.IsNegativeInfinity(b) Then Return a
        ' Example: 60 dB and 60 dB give 10·log10(2·10^6) ≈ 63.01 dB.
        Return 10 * Math.Log10(10 ^ (a / 10) + 10 ^ (b / 10))
    End Function

    Public Shared Function LminusLEnergie(ByVal a As Double, ByVal b As Double) As Double ': rechnet zwei gleiche Pegel energetisch zusammen
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        ' NodB minus a finite level yields NaN rather than throwing; NodB minus NodB gives NodB.
        If Double.IsNegativeInfinity(a) Then Return If(Double.IsNegativeInfinity(b), a, Double.NaN)
        If Double.IsNegativeInfinity(b) Then Return a
        ' Equal levels give Log10(0), which is NodB; b above a gives NaN.
        Return 10 * Math.Log10(10 ^ (a / 10) - 10 ^ (b / 10))
    End Function


    Public Shared Function LgreaterL(ByVal a As Double, ByVal b As Double) As Double
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        ' NodB sorts below every finite level, so it is returned only when both inputs are NodB.
        If a > b Then Return a Else Return b
    End Function


    Public Shared Function LEnergieMittel(ByVal a As Double, ByVal b As Double) As Double ': rechnet zwei gleiche Pegel energetisch zusammen
        If Double.IsNaN(a) Or Double.IsNaN(b) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
        If Double.IsNegativeInfinity(a) Then
            If Double.IsNegativeInfinity(b) Then Return Double.NegativeInfinity Else Return b - LevelDiffForFactor2
        Else
            ' Example: 60 dB and 70 dB give 10·log10(5.5·10^6) ≈ 67.40 dB; 60 dB with NodB gives
            ' about 56.99 dB.
            If Double.IsNegativeInfinity(b) Then Return a - LevelDiffForFactor2 Else Return 10 * Math.Log10((10 ^ (a / 10) + 10 ^ (b / 10)) / 2)
        End If
    End Function

    Public Shared Function SumOfLevels(ByVal ar() As Double) As Double ': Berechnet die energetische Summe
        Dim Sum As Double = 0
        For i As Integer = 0 To ar.Count - 1
            If Double.IsNaN(ar(i)) Then Throw ExceptionThrower.ForcedException("ungültige Werte")
            If Not Double.IsNegativeInfinity(ar(i)) Then Sum = Sum + 10 ^ (0.1 * ar(i))
        Next
        ' An empty or all-NodB array leaves Sum at 0, and Log10(0) returns NodB; {60, 60, 60}
        ' gives about 64.77 dB.
        Sum = 10 * Math.Log10(Sum)
        Return Sum
    End Function


    Protected Sub New()
    End Sub

End Class
