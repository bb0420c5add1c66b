' Line theme for local roads: any way or relation whose highway value is residential or
' living_street matches. The constructor registers both pairs, display text and a gold one-pixel
' line style, and Street wraps a listed id in an OSMStreet.
Imports System.Drawing
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Public Class StreetTheme
    Inherits AnyTheme

    Public Sub New(ByVal Map As OSMMap)
        MyBase.New(Map)

        ' Two values for the same key; matching either one includes the object.
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "residential"))
        ThemeDefinitionOSMTags.Add(New OSMTag(HighwayTag, "living_street"))

        Text = "Lokales Straßennetz"
        _DrawStyle = DefaultDrawstyle()

        Visible = True
    End Sub

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Local street"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme() As ThemeShapeType
        Get
            Return ThemeShapeType.Line
        End Get
    End Property

    ''' <summary>
    ''' Cached scan result; refreshed only on first use or through ReRead True on a draw method.
    ''' </summary>
    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

    ''' <summary>
    ''' Nothing unless the id is in the list, where relations are negated; each hit builds a new
    ''' wrapper.
    ''' </summary>
    Public Function Street(ByVal StreetID As Long) As OSMStreet
        If List.Contains(StreetID) Then
            Return New OSMStreet(_ParentMap, Me, StreetID)
        End If
        Return Nothing
    End Function

    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim RetVal As New DrawStyle

        With RetVal
            ' Line-only style with no area attribute, in line with the Line shape type.
            .AreaAttribute = Nothing
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.Gold
                .Width = DrawingLineWidth._1_Pixel
                .DashStyle = Drawing2D.DashStyle.Solid
            End With
        End With

        Return RetVal
    End Function

End Class
