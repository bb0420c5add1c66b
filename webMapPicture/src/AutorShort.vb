''' <summary>
''' Eight short author values, 0 to 7, the same count as Autor.
''' </summary>
Public Enum AutorShort
    unbek
    SYVORA
    NN2
    NN3
    NN4
    NN5
    NN6
    IE
End Enum
