' Turns a Peano precision into metres per pixel as 2^value × 1000.
Option Strict On

Imports Elribex.Foundation.Cartographics.Peano


Public Class PrecisionAssistant

    Public Shared Function GetMetersPerPixel(pp As PrecisionOfPeano) As Double
        Return 2 ^ CInt(pp) * 1000
    End Function

End Class
