''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind MilitaryArea.
''' </summary>
Public Class OSMMilitaryArea
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.MilitaryArea)
    End Sub

End Class
