Public MustInherit Class LevelConversion

    ''' <summary>
    ''' Converts a physical value to a decibel (dB)
    ''' </summary>
    Public Shared Function ToLevel(a As Double) As Double
        ' Reference is 1e-12 (one picowatt); e.g. 0.001 gives 90 dB, zero gives negative infinity.
        Return 10 * Math.Log10(a / BezugWatt)
    End Function

End Class
