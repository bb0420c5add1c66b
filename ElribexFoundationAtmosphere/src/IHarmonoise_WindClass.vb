' A Harmonoise wind class, described by its number, its name, the 10 m wind speed range from
' min_u_10m to max_u_10m, and us.
Imports Elribex.Foundation.Numerics.VB
Public Interface IHarmonoise_WindClass
    ReadOnly Property number As Integer
    ReadOnly Property name As String
    ReadOnly Property min_u_10m As Double
    ReadOnly Property max_u_10m As Double
    ReadOnly Property us As Double
End Interface
