''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind IndustrialArea.
''' </summary>
Public Class OSMIndustrialArea
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.IndustrialArea)
    End Sub

End Class
