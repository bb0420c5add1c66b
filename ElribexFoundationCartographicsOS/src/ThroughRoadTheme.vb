' Line theme for the regional road network: objects whose highway value is motorway, trunk,
' primary, secondary or tertiary match. The constructor registers these five pairs, display text
' and a yellow two-pixel line style, and ThroughRoad wraps a listed id in an OSMThroughRoad.
Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Public Class ThroughRoadTheme
    Inherits AnyTheme

    Public Sub New(ByVal Map As OSMMap)
        MyBase.New(Map)

        ' Five road classes under one key; a single matching pair is enough to include the object.
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "motorway"))
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "trunk"))
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "primary"))
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "secondary"))
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "tertiary"))

        Text = "Regionales Straßennetz"
        ' Qualified call to this class's own shared DefaultDrawstyle.
        _DrawStyle = ThroughRoadTheme.DefaultDrawstyle()
        Visible = True
    End Sub

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Through roads"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme() As ThemeShapeType
        Get
            Return ThemeShapeType.Line
        End Get
    End Property

    ''' <summary>
    ''' Cached id list, rebuilt only when empty or when a draw method passes ReRead True.
    ''' </summary>
    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for unlisted ids; relation ids must be negated, and each call creates a new
    ''' wrapper.
    ''' </summary>
    Public Function ThroughRoad(ByVal ThroughRoadID As Long) As OSMThroughRoad
        If List.Contains(ThroughRoadID) Then
            Return New OSMThroughRoad(_ParentMap, Me, ThroughRoadID)
        End If
        Return Nothing
    End Function

    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim RetVal As New DrawStyle

        With RetVal
            ' No area attribute: through roads are drawn as lines only, matching the Line shape
            ' type.
            .AreaAttribute = Nothing
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.Yellow
                ' Twice the one-pixel width of the local street style.
                .Width = DrawingLineWidth._2_Pixel
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With

        Return RetVal
    End Function

End Class
