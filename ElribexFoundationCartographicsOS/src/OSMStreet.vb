''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind Street.
''' </summary>
Public Class OSMStreet
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.Street)
    End Sub

End Class
