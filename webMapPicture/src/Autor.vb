''' <summary>
''' Eight author values, 0 to 7, the same count as AutorShort.
''' </summary>
Public Enum Autor
    unbekannt
    RalneLia
    NN2
    NN3
    NN4
    NN5
    NN6
    GarveNor

End Enum
