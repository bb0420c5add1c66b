''' <summary>
''' Provides helping functions for units.
''' </summary>
Public Class EnumerationTools

    ''' <summary>
    ''' Returns the unit string related to a specific unit.
    ''' </summary>
    ''' <param name="Measure">The unit, the unit string is required for.</param>
    ''' <returns>The unit string related to the given measure.</returns>
    Public Shared Function GetUnitLabel(ByVal Measure As Measure) As String
        ' Labels are indexed by the numeric value of Measure, so this order must match the
        ' enum. Index 0 has an empty label.
        Dim result(17) As String

        result(0) = ""
        result(1) = "m"
        result(2) = "kg"
        result(3) = "s"
        result(4) = "A"
        result(5) = "K"
        result(6) = "mol"
        result(7) = "cd"
        result(8) = "rad"
        result(9) = "Hz"
        result(10) = "N"
        result(11) = "Pa"
        result(12) = "J"
        result(13) = "W"
        result(14) = "%"
        result(15) = "°"
        result(16) = "kg/m³"
        result(17) = "dB"

        ' Values outside 0 to 17 throw IndexOutOfRangeException.
        Return result(Measure)
    End Function

End Class
