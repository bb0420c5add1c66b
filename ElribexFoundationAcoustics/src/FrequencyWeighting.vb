''' <summary>
''' Lists the A, C and Z frequency weightings with an unspecified zero default, in three naming
''' variants.
''' </summary>
Public Enum FrequencyWeighting
    unspezified
    A
    C
    Z
End Enum
Public Enum FrequencyWeightingEN
    unspezified
    A_weighting
    C_weighting
    Z_weighting
End Enum
Public Enum FrequencyWeightingDE
    unspezifisch
    A_Bewertung
    C_Bewertung
    Z_Bewertung
End Enum
