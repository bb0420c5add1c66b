''' <summary>
''' Lists the Fast and Slow time weightings with an unspecified zero default, in three naming
''' variants.
''' </summary>
Public Enum TimeWeighting
    unspezified
    Fast
    Slow
End Enum
Public Enum TimeWeightingEN
    unspezified
    fast_weighting
    slow_weighting
End Enum
Public Enum TimeWeightingDE
    unspezifisch
    FAST_Bewertung
    SLOW_Bewertung
End Enum
