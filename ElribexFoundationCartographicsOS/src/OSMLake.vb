''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind Lake.
''' </summary>
Public Class OSMLake
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.Lake)
    End Sub

End Class
