' Turns energy or power quantities into decibel levels: ten times log10 of the default-unit value
' over a fixed reference.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Public Module Conversion

    Public Function ToLevel(ByVal a As IPhysicalQuantityOfDouble_Energy_readonly) As Double
        ' An energy of 1.0E-10 gives 10 * log10(100) = 20; zero gives negative infinity, and a
        ' negative value gives NaN.
        Return 10 * Math.Log10(CType(a, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value / 1.0E-12)
    End Function

    Public Function ToLevel(ByVal a As IPhysicalQuantityOfDouble_Power_readonly) As Double
        Return 10 * Math.Log10(CType(a, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value / BezugWatt)
    End Function

End Module
