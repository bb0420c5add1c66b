' Collects the options for generating one bitmap: its size, theme and background, then a form and
' a character, each with its own rotation, shift, scale, visibility and colors, plus a color
' transformation. It only stores values, and the two constructors differ only in the theme they
' leave set and whether a font is created.
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Basics.Drawing.ColorTheme

Namespace Elribex.Foundation.Controls.Bitmaps

    Public Class BitmapGenerationSettings

        Public Property IsPredefinedForm As Boolean = True

        ''' <summary>
        ''' The defaults give a 32 by 32 bitmap.
        ''' </summary>
        Public Property Width As Integer = 32
        Public Property Height As Integer = 32
        ''' <summary>
        ''' Each instance builds its own Preset ColorTheme when it is created.
        ''' </summary>
        Public Property ColorTheme As ColorTheme = New ColorTheme(PredefinedColorThemeNames.Preset)
        Public Property BackgroundTransparent As Boolean = False
        Public Property BackColor As ColorMeaning = ColorMeaning.Text_bright_1
        ''' <summary>
        ''' With the defaults, FormVisible is True and CharacterVisible is False, so only the form
        ''' is shown.
        ''' </summary>
        Public Property FormOverCharacter As Boolean = False

        Public Property FormSelected As FormEnumeration = FormEnumeration.Elribex_Logo_CC
        Public Property FormRotation As Single = 0
        Public Property FormStretchY As Boolean = False
        Public Property FormVisible As Boolean = True
        Public Property FormShiftX As Single = 0
        Public Property FormShiftY As Single = 0
        ''' <summary>
        ''' Both form and character default to scale 1, with zero shift and zero rotation.
        ''' </summary>
        Public Property FormScale As Single = 1
        Public Property FormFill As Boolean = True
        Public Property FormOutline As Boolean = False
        Public Property FormFillColor As ColorMeaning = ColorMeaning.Text_dark_1
        Public Property FormOutlineColor As ColorMeaning = ColorMeaning.Text_dark_1
        Public Property FormOutlineLineWidth As Integer = 1

        Public Property CharacterRotation As Single = 0
        ''' <summary>
        ''' Only the themed constructor fills this, so readers must allow for Nothing.
        ''' </summary>
        Public Property CharacterFont As System.Drawing.Font = Nothing
        ''' <summary>
        ''' The default here is 64, while BitmapChildDefinition defaults its CharacterCode to 0.
        ''' </summary>
        Public Property CharacterCode As Integer = 64
        Public Property CharacterVisible As Boolean = False
        Public Property CharacterShiftX As Single = 0
        Public Property CharacterShiftY As Single = 0
        Public Property CharacterScale As Single = 1
        Public Property CharacterColor As ColorMeaning = ColorMeaning.Text_dark_1

        Public Property ColorTransformation As ColorThemeTransfomation = ColorThemeTransfomation.normal

        ''' <summary>
        ''' Leaves CharacterFont as Nothing and the theme at Preset. Use the themed constructor to
        ''' get a default font.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Replaces the Preset theme with the chosen one and creates an Arial 8.25 font matching
        ''' BitmapChildDefinition's defaults.
        ''' </summary>
        Public Sub New(ByVal Theme As PredefinedColorThemeNames)
            ' The Preset theme built by the field initializer runs first and is then replaced
            ' here.
            ColorTheme = New ColorTheme(Theme)
            CharacterFont = New System.Drawing.Font("Arial", 8.25)
        End Sub

    End Class

End Namespace
