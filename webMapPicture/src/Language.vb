''' <summary>
''' Language filter: all languages, German or English.
''' </summary>
Public Enum Language
    all
    DE
    EN
End Enum
