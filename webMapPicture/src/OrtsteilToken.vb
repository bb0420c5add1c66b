''' <summary>
''' Sixteen short district tokens, 0 to 15, the same values as Ortsteil. Do is bracketed because it
''' is a keyword.
''' </summary>
Public Enum OrtsteilToken
    all      ' = 0
    Li       ' = 1
    Ns       ' = 2
    Wd       ' = 3
    Vw       ' = 4
    Eu       ' = 5
    Wz       ' = 6
    Pr       ' = 7
    Nh       ' = 8
    El       ' = 9
    [Do]    ' = 10
    Mo      ' = 11
    Mz      ' = 12
    Sb      ' = 13
    Ba     ' = 14
    Sl  ' = 15
End Enum
