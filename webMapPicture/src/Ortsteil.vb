''' <summary>
''' Sixteen district values. Scherberg is pinned to 13, so Bardenberg is 14 and Schweilbach is 15.
''' </summary>
Public Enum Ortsteil

    alle  '  = 0
    Linden '  = 1
    Neusen ' = 2
    Weiden ' = 3
    Vorweiden ' = 4
    Euchen ' = 5
    Würselen_Zentrum ' = 6
    Preck ' = 7
    Neuhaus ' = 8
    Elchenrath ' = 9
    Dobach ' = 10
    Morsbach ' = 11
    Merzbrück ' = 12
    Scherberg = 13
    Bardenberg
    Schweilbach

End Enum
