''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind CommercialArea.
''' </summary>
Public Class OSMCommercialArea
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.CommercialArea)
    End Sub

End Class
