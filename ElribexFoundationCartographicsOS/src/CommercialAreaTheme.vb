' Theme for objects tagged landuse=commercial, drawn as a beige dashed-downward hatch on a
' transparent background with a dark-blue one-pixel outline. The constructor adds the single tag
' pair, sets the display text and installs its own style, and CommercialArea wraps a listed id in
' an OSMCommercialArea.
Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Public Class CommercialAreaTheme
    Inherits AnyTheme

    Public Sub New(ByVal Map As OSMMap)
        MyBase.New(Map)

        ThemeDefinitionOSMTags.Add(New OSMTag(LandUseTag, "commercial"))

        Text = "Gewerbegebiet"
        _DrawStyle = DefaultDrawstyle()

    End Sub

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Commercial Area"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme() As ThemeShapeType
        Get
            Return ThemeShapeType.Area
        End Get
    End Property

    ''' <summary>
    ''' Uses the cached scan; a draw method called with ReRead True refreshes it.
    ''' </summary>
    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for ids not in the theme list; a relation must be passed as its negated id,
    ''' as GetList stores it, and each call builds a new wrapper.
    ''' </summary>
    Public Function CommercialArea(ByVal CommercialAreaID As Long) As OSMCommercialArea
        If List.Contains(CommercialAreaID) Then
            Return New OSMCommercialArea(_ParentMap, Me, CommercialAreaID)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a fresh style on every call, so each theme instance owns its own copy.
    ''' </summary>
    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim RetVal As New DrawStyle

        With RetVal
            .AreaAttribute = New AreaAttribute
            With .AreaAttribute
                .BackColor = Color.Transparent
                .ForeColor = Color.Beige
                .HatchStyle = Drawing2D.HatchStyle.DashedDownwardDiagonal
            End With
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.DarkBlue
                .Width = DrawingLineWidth._1_Pixel
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With

        Return RetVal
    End Function

End Class
