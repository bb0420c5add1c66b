' Theme for objects tagged landuse=military, shown as a magenta dashed-upward hatch on a
' transparent background with a magenta one-pixel outline. The constructor sets the tag pair,
' display text and style, and MilitaryArea turns a listed id into an OSMMilitaryArea.
Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing

Public Class MilitaryAreaTheme
    Inherits AnyTheme

    Public Sub New(ByVal Map As OSMMap)
        MyBase.New(Map)

        ThemeDefinitionOSMTags.Add(New OSMTag(LandUseTag, "military"))

        Text = "Militärisches Gebiet"
        _DrawStyle = DefaultDrawstyle()

        Visible = True

    End Sub

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Military Area"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme() As ThemeShapeType
        Get
            Return ThemeShapeType.Area
        End Get
    End Property

    ''' <summary>
    ''' Returns the cached scan result; it refreshes only when empty or when a draw method passes
    ''' ReRead True.
    ''' </summary>
    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

    ''' <summary>
    ''' Gives Nothing unless the id is in the theme list, where relations appear negated; every
    ''' successful call creates a new wrapper.
    ''' </summary>
    Public Function MilitaryArea(ByVal MilitaryAreaID As Long) As OSMMilitaryArea
        If List.Contains(MilitaryAreaID) Then
            Return New OSMMilitaryArea(_ParentMap, Me, MilitaryAreaID)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates a separate style object per call, so instances do not share settings.
    ''' </summary>
    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim RetVal As New DrawStyle

        With RetVal
            .AreaAttribute = New AreaAttribute
            With .AreaAttribute
                .BackColor = Color.Transparent
                .ForeColor = Color.Magenta
                .HatchStyle = Drawing2D.HatchStyle.DashedUpwardDiagonal
            End With
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.Magenta
                .Width = DrawingLineWidth._1_Pixel
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With

        Return RetVal
    End Function

End Class
