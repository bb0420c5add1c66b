''' <summary>
''' Wraps a map id as an AnyMapThemeObject of kind ResidentialArea.
''' </summary>
Public Class OSMResidentialArea
    Inherits AnyMapThemeObject

    Public Sub New(ByVal map As OSMMap, ByVal Theme As AnyTheme, ByVal WayID As Long)
        MyBase.New(WayID, Theme, map, OSMMapTheme.ResidentialArea)
    End Sub

End Class
