''' <summary>
''' The sign follows stability: +1 stable, 0 neutral, -1 unstable. Unknown lies outside that
''' range.
''' </summary>
Public Enum Stability
    stable = 1 'stabil
    neutral = 0 'neutral
    unstable = -1 'instabil
    unknown = 2 'unknownStable
End Enum

#Region "Stabilitätsklassen Harmonoise"
Public Enum HarmonoiseStabilityClass
    S1 = 1 'stabil
    S2 = 2 'neutral
    S3 = 3 'neutral
    S4 = 4 'instabil
    S5 = 5 'instabil
End Enum
#End Region
