' Defines the forest area theme by registering three tag/value pairs (forest, park and wood, under
' the base class's tag keys), the display text "Wald", visibility and a green hatched default
' style. Forest wraps an ID as an OSMForest bound to this theme and its map, but only when the ID
' appears in List.
Imports System.Drawing
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing


Public Class ForestTheme
    Inherits AnyTheme

    Public Sub New(Map As OSMMap)
        MyBase.New(Map)


        ThemeDefinitionOSMTags.Add(New OSMTag(LandUseTag, "forest"))
        ThemeDefinitionOSMTags.Add(New OSMTag(LeisureTag, "park"))
        ThemeDefinitionOSMTags.Add(New OSMTag(NaturalTag, "wood"))

        Text = "Wald"
        _DrawStyle = DefaultDrawstyle()
        Visible = True
    End Sub
    Public Overrides ReadOnly Property ElementOfTheme() As String
        Get
            Return "Forest"
        End Get
    End Property
    Public Overrides ReadOnly Property ShapeTypeOfTheme() As ThemeShapeType
        Get
            Return ThemeShapeType.Area
        End Get
    End Property
    ''' <summary>
    ''' Recomputed through GetList on every read, so each Forest lookup rebuilds it.
    ''' </summary>
    Public ReadOnly Property List() As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing for IDs that are not in List.
    ''' </summary>
    Public Function Forest(ForestID As Long) As OSMForest
        If List.Contains(ForestID) Then
            Return New OSMForest(_ParentMap, Me, ForestID)
        End If

        Return Nothing

    End Function
#Region "Standarddarstellung"

    ''' <summary>
    ''' Shared, so the style is available without a theme instance: transparent background with a
    ''' horizontal ForestGreen hatch, outlined by a solid ForestGreen line of width 1.
    ''' </summary>
    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim result As New DrawStyle
        '
        'Flächen-Attribute
        '
        result.AreaAttribute = New AreaAttribute
        With result.AreaAttribute
            .BackColor = Color.Transparent
            .ForeColor = Color.ForestGreen
            .HatchStyle = Drawing2D.HatchStyle.Horizontal

        End With
        '
        'Linien-Attribute
        '
        result.LineAttribute = New LineAttribute
        With result.LineAttribute
            .Color = Color.ForestGreen
            .Width = 1
            .DashStyle = Drawing2D.DashStyle.Solid

        End With
        Return result
    End Function

#End Region

End Class
