''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind ThroughRoad.
''' </summary>
Public Class OSMThroughRoad
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.ThroughRoad)
    End Sub

End Class
