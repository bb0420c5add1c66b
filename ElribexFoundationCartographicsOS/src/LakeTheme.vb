' Defines the map theme for OSM elements carrying the NaturalTag key with the value "water",
' handled as areas. The constructor registers that tag, sets the display text, applies the default
' style and makes the theme visible. Lake looks an ID up in the theme's ID list before wrapping it
' in an OSMLake bound to the parent map and this theme.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry

Public Class LakeTheme : Inherits AnyTheme

#Region "Constructors"

    Public Sub New(Map As OSMMap)
        MyBase.New(Map)
        ' This key/value pair decides which elements belong to the theme; it is added to the
        ' inherited tag collection after the base constructor has run.
        ThemeDefinitionOSMTags.Add(New OSMTag(NaturalTag, "water"))
        Text = "Wasserfläche"
        _DrawStyle = DefaultDrawstyle()
        Visible = True
    End Sub

#End Region

#Region "Properties"

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Lake"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme As ThemeShapeType
        Get
            Return ThemeShapeType.Area
        End Get
    End Property

    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

#End Region

#Region "Functions"

    Public Function Lake(LakeID As Long) As OSMLake
        ' List calls GetList again on every access. An ID that is not in the list gives Nothing
        ' rather than an error, so callers must check the result.
        If List.Contains(LakeID) Then Return New OSMLake(_ParentMap, Me, LakeID) Else Return Nothing
    End Function

    ''' <summary>
    ''' Each call builds new style objects, so changing one returned style leaves other themes'
    ''' styles untouched.
    ''' </summary>
    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim DS As New DrawStyle
        With DS
            .AreaAttribute = New AreaAttribute
            With .AreaAttribute
                .BackColor = Color.Transparent
                .ForeColor = Color.Aqua
                .HatchStyle = HatchStyle.Horizontal
            End With
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.DarkBlue
                .Width = 1
                .DashStyle = DashStyle.Solid
            End With
        End With
        Return DS
    End Function

#End Region

End Class
