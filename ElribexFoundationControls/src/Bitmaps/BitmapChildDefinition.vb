' Holds the settings for one child element of a bitmap definition, either a predefined form or a
' character, with its fill, outline, gradient, font and size range. It only stores values, each
' with a default, and has no logic of its own.
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Basics.Drawing.ColorTheme
Imports System.Drawing.Drawing2D

Namespace Elribex.Foundation.Controls.Bitmaps

    Public Class BitmapChildDefinition
        Inherits BitmapDefinitionScaling

        Public Property Name As String = ""
        ''' <summary>
        ''' Parent defaults to Nothing, so a child made on its own is linked to no BitmapDefinition
        ''' until this is set.
        ''' </summary>
        Public Property Parent As BitmapDefinition = Nothing
        Public Property IsPredefinedForm As Boolean = False
        Public Property Form As FormEnumeration = FormEnumeration.none
        Public Property FormStretchY As Boolean = False
        ''' <summary>
        ''' Colors are held as ColorMeaning theme roles rather than fixed colors, and each
        ''' opaqueness value beside them defaults to 100.
        ''' </summary>
        Public Property FillColor As ColorMeaning = ColorMeaning.Text_dark_1
        Public Property FillColorOpaqueness As Integer = 100
        Public Property FillStyle As HatchStyle = HatchStyle.Cross
        Public Property ApplyFillStyle As Boolean = False
        Public Property OutlineColor As ColorMeaning = ColorMeaning.Text_dark_1
        Public Property OutlineLineWidth As Integer = 1
        Public Property LineStyle As DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Public Property LineColorOpaqueness As Integer = 100
        ''' <summary>
        ''' These Arial 8.25 defaults match the font made by the themed BitmapGenerationSettings
        ''' constructor.
        ''' </summary>
        Public Property CharacterFontname As String = "Arial"
        Public Property CharacterFontSize As Single = 8.25
        Public Property CharacterFontStyle As System.Drawing.FontStyle = FontStyle.Regular
        Public Property CharacterCode As Integer = 0
        Public Property GradientColor As ColorMeaning = ColorMeaning.Accent_1
        Public Property GradientColorOpaqueness As Integer = 100
        Public Property ApplyGradient As Boolean = False
        ''' <summary>
        ''' With the defaults 0 and 9999, the visible range spans every size from zero to 9999.
        ''' </summary>
        Public Property VisibleFromSize As Integer = 0
        Public Property VisibleUpToSize As Integer = 9999

    End Class

End Namespace
