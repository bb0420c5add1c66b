''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind Stream.
''' </summary>
Public Class OSMStream
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.Stream)
    End Sub

End Class
