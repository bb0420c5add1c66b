''' <summary>
''' Nine one-letter topic tokens, 0 to 8, in the same order as Thema.
''' </summary>
Public Enum ThemaToken
    u
    K
    D
    H
    G
    E
    L
    S
    A
End Enum
