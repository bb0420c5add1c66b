''' <summary>
''' Nine English topic values, 0 to 8, in the same order as Thema.
''' </summary>
Public Enum ThemaEN
    General
    Church
    Monument
    Historic
    Business
    Entrance_Exit
    Countryside
    Street
    Arial_Photo
End Enum
