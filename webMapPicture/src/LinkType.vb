''' <summary>
''' Marks a link as pointing outside or inside the application.
''' </summary>
Public Enum LinkType
    external
    internal
End Enum
