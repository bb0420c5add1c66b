' Defines the map theme for OSM elements carrying the WaterwayTag key with the value "stream",
' handled as lines. It is set up the same way as the lake theme, but its default style has only a
' stroke. Stream returns an OSMStream only for IDs that the theme's list contains.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry

Public Class StreamTheme : Inherits AnyTheme

#Region "Constructors"

    Public Sub New(Map As OSMMap)
        MyBase.New(Map)
        ' Elements match this theme through this tag pair, which is added to the tag collection
        ' inherited from AnyTheme.
        ThemeDefinitionOSMTags.Add(New OSMTag(WaterwayTag, "stream"))
        Text = "Wasserlauf"
        _DrawStyle = DefaultDrawstyle()
        Visible = True
    End Sub

#End Region

#Region "Properties"

    Public Overrides ReadOnly Property ElementOfTheme As String
        Get
            Return "Stream"
        End Get
    End Property

    Public Overrides ReadOnly Property ShapeTypeOfTheme As ThemeShapeType
        Get
            Return ThemeShapeType.Line
        End Get
    End Property

    Public ReadOnly Property List As List(Of Long)
        Get
            Return GetList(False)
        End Get
    End Property

#End Region

#Region "Functions"

    Public Function Stream(StreamID As Long) As OSMStream
        ' Each call to List queries GetList again. An unknown ID returns Nothing instead of
        ' raising an error.
        If List.Contains(StreamID) Then Return New OSMStream(_ParentMap, Me, StreamID) Else Return Nothing
    End Function

    Public Shared Function DefaultDrawstyle() As DrawStyle
        Dim DS As New DrawStyle
        With DS
            ' A line theme has no fill, so the area attribute stays empty and only the line
            ' attribute sets how a stream looks.
            .AreaAttribute = Nothing
            .LineAttribute = New LineAttribute
            With .LineAttribute
                .Color = Color.Aqua
                ' At width 3, streams are drawn thicker than the width-1 outline used for lakes.
                .Width = 3
                .DashStyle = DashStyle.Solid
            End With
        End With
        Return DS
    End Function

#End Region

End Class
