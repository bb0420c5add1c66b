''' <summary>
''' Nine topic values, 0 to 8, the same count as ThemaEN and ThemaToken.
''' </summary>
Public Enum Thema
    allgemein
    Kirche
    Denkmal
    Historisch
    Geschäft
    Eingang_Ausgang
    Landschaft
    Straße
    Luftaufnahme
End Enum
