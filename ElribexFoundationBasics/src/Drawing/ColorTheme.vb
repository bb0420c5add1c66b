' Holds a palette that maps each ColorMeaning to a Color and answers lookups in four variants: as
' stored, alternate, inverted, or both. AssignTransformation builds the three variant dictionaries
' as copies of the palette with only the four text entries swapped. For that reason the
' constructors, the ThemeColors setter and Clear call it each time they replace the palette.
' Shared factory functions build the predefined palettes, and the enum-based constructor takes its
' colors from a fresh factory result. A palette must contain the four text meanings, and lookups
' throw KeyNotFoundException for any meaning it lacks.
Imports System.Drawing

Namespace Drawing
    ''' <summary>
    ''' this class contains a selection of colors. the color selection can be use d as a color theme, as the names
    ''' describe, what the color should be used for. 
    ''' </summary>
    Public Class ColorTheme
        ''' <summary>
        ''' Primary palette. The variants below are derived from it and become outdated if it is
        ''' edited in place instead of being replaced through the ThemeColors setter.
        ''' </summary>
        Private _ThemeColors As Dictionary(Of ColorMeaning, Color) = Nothing
        Private _Name As String = ""
        Private _ColorThemeDefinition As PredefinedColorThemeNames = PredefinedColorThemeNames.Preset
        Private Shadows ThemeColorsAlternate As Dictionary(Of ColorMeaning, Color) = Nothing
        Private Shadows ThemeColorsInverted As Dictionary(Of ColorMeaning, Color) = Nothing
        Private Shadows ThemeColorsAlternateInverted As Dictionary(Of ColorMeaning, Color) = Nothing

        ''' <summary>
        ''' Bit flags: inverted Or alternate equals 3 and selects the combined variant; normal is 0.
        ''' </summary>
        <Flags>
        Public Enum ColorThemeTransfomation
            normal = 0
            inverted = 1
            alternate = 2
        End Enum

        ''' <summary>
        ''' Builds the matching factory theme and keeps its dictionary. No recursion arises because
        ''' the factories use the dictionary constructor. Userdefined has no palette of its own and
        ''' falls back to the Preset colors.
        ''' </summary>
        Public Sub New(Theme As PredefinedColorThemeNames)
            Select Case Theme
                Case PredefinedColorThemeNames.Preset
                    _ThemeColors = Preset.ThemeColors
                Case PredefinedColorThemeNames.Office_Standard
                    _ThemeColors = MSOffice.ThemeColors
                Case PredefinedColorThemeNames.Elribex
                    _ThemeColors = Elribex.ThemeColors
                Case PredefinedColorThemeNames.Clear_Colors
                    _ThemeColors = ClearColors.ThemeColors
                Case PredefinedColorThemeNames.userdefined
                    _ThemeColors = Preset.ThemeColors
            End Select
            ' The display name comes from the enum value through EnumWrapper, not from the
            ' factory's own name string.
            _Name = EnumWrapper.GetNameOfValue(GetType(PredefinedColorThemeNames), Theme, True, False, False)
            _ColorThemeDefinition = Theme
            AssignTransformation()
        End Sub


        ''' <summary>
        ''' Stores the caller's dictionary itself, not a copy, so later edits by the caller change
        ''' this theme's normal colors but not its variants.
        ''' </summary>
        Public Sub New(Themecolor As Dictionary(Of ColorMeaning, Color), Name As String,
                       Optional PredefinedColorThemeName As PredefinedColorThemeNames = PredefinedColorThemeNames.userdefined)
            _Name = Name
            _ThemeColors = Themecolor
            _ColorThemeDefinition = PredefinedColorThemeName
            AssignTransformation()
        End Sub

        ''' <summary>
        ''' Copies every entry into the three variants first, so accents and hyperlinks are
        ''' identical in all of them, then overwrites only the four text entries. Alternate swaps
        ''' the _1 and _2 colors of the same brightness, and inverted swaps dark and bright of the
        ''' same number. Alternate-inverted does both, so its Text_dark_1 gets Text_bright_2.
        ''' </summary>
        Private Sub AssignTransformation()

            ' New dictionaries on every call, so rerunning after a palette change leaves no old
            ' entries behind.
            ThemeColorsAlternate = New Dictionary(Of ColorMeaning, Color)
            ThemeColorsAlternateInverted = New Dictionary(Of ColorMeaning, Color)
            ThemeColorsInverted = New Dictionary(Of ColorMeaning, Color)
            For Each k As ColorMeaning In _ThemeColors.Keys
                ThemeColorsAlternate.Add(k, ThemeColors(k))
                ThemeColorsInverted.Add(k, ThemeColors(k))
                ThemeColorsAlternateInverted.Add(k, ThemeColors(k))
            Next
            ' Every right side reads the unchanged primary palette, so the swaps do not depend on
            ' the order of these assignments.
            ThemeColorsAlternate(ColorMeaning.Text_dark_1) = _ThemeColors(ColorMeaning.Text_dark_2)
            ThemeColorsAlternate(ColorMeaning.Text_bright_1) = _ThemeColors(ColorMeaning.Text_bright_2)
            ThemeColorsAlternate(ColorMeaning.Text_dark_2) = _ThemeColors(ColorMeaning.Text_dark_1)
            ThemeColorsAlternate(ColorMeaning.Text_bright_2) = _ThemeColors(ColorMeaning.Text_bright_1)

            ' With the Preset palette, inverted Text_dark_1 is White and inverted Text_bright_1 is
            ' Black.
            ThemeColorsInverted(ColorMeaning.Text_dark_1) = _ThemeColors(ColorMeaning.Text_bright_1)
            ThemeColorsInverted(ColorMeaning.Text_bright_1) = _ThemeColors(ColorMeaning.Text_dark_1)
            ThemeColorsInverted(ColorMeaning.Text_dark_2) = _ThemeColors(ColorMeaning.Text_bright_2)
            ThemeColorsInverted(ColorMeaning.Text_bright_2) = _ThemeColors(ColorMeaning.Text_dark_2)

            ThemeColorsAlternateInverted(ColorMeaning.Text_dark_1) = _ThemeColors(ColorMeaning.Text_bright_2)
            ThemeColorsAlternateInverted(ColorMeaning.Text_bright_1) = _ThemeColors(ColorMeaning.Text_dark_2)
            ThemeColorsAlternateInverted(ColorMeaning.Text_dark_2) = _ThemeColors(ColorMeaning.Text_bright_1)
            ThemeColorsAlternateInverted(ColorMeaning.Text_bright_2) = _ThemeColors(ColorMeaning.Text_dark_1)
        End Sub

        Public Function GetThemeColor(ByVal Name As ColorMeaning,
                                      Optional Transformation As ColorThemeTransfomation = ColorThemeTransfomation.normal) As Color

            ' The combined test must come first, because with value 3 the single inverted test
            ' would also pass and return the inverted-only variant.
            If Transformation.HasFlag(ColorThemeTransfomation.inverted) AndAlso
                Transformation.HasFlag(ColorThemeTransfomation.alternate) Then
                Return ThemeColorsAlternateInverted(Name)
            ElseIf Transformation.HasFlag(ColorThemeTransfomation.inverted) Then
                Return ThemeColorsInverted(Name)
            ElseIf Transformation.HasFlag(ColorThemeTransfomation.alternate) Then
                Return ThemeColorsAlternate(Name)
            End If
            Return _ThemeColors(Name)
        End Function

        ''' <summary>
        ''' Same variant lookup, formatted as a hex string by RGBColor.
        ''' </summary>
        Public Function GetThemeColorHexString(Name As ColorMeaning,
                                               Optional Transformation As ColorThemeTransfomation = ColorThemeTransfomation.normal) As String

            Return RGBColor.HexStringFromColor(Me.GetThemeColor(Name, Transformation))
        End Function

        Public Function GetThemeColorARGB(Name As ColorMeaning,
                                          Optional Transformation As ColorThemeTransfomation = ColorThemeTransfomation.normal) As Integer
            ' ToArgb packs alpha, red, green and blue into one Integer, so opaque white gives −1.
            Return Me.GetThemeColor(Name, Transformation).ToArgb
        End Function

        Public ReadOnly Property ColorThemeDefinition As PredefinedColorThemeNames
            Get
                Return _ColorThemeDefinition
            End Get
        End Property

        ''' <summary>
        ''' The getter returns the live dictionary, not a copy.
        ''' </summary>
        Public Property ThemeColors As Dictionary(Of ColorMeaning, Color)
            Get
                Return _ThemeColors
            End Get
            Set(value As Dictionary(Of ColorMeaning, Color))
                ' Nothing is ignored and the current palette stays. Any other value marks the
                ' theme as userdefined and rebuilds the variants, and the name is kept.
                If value IsNot Nothing Then
                    _ThemeColors = value
                    _ColorThemeDefinition = PredefinedColorThemeNames.userdefined
                    AssignTransformation()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Uses the same variant selection as GetThemeColor, then asks RGBColor for a name for the
        ''' chosen color.
        ''' </summary>
        Public Function ColorName(Name As ColorMeaning,
                                          Optional Transformation As ColorThemeTransfomation = ColorThemeTransfomation.normal) As String
            If Transformation.HasFlag(ColorThemeTransfomation.inverted) AndAlso
                Transformation.HasFlag(ColorThemeTransfomation.alternate) Then
                Return RGBColor.FindNameOfColor(ThemeColorsAlternateInverted(Name), False)
            ElseIf Transformation.HasFlag(ColorThemeTransfomation.inverted) Then
                Return RGBColor.FindNameOfColor(ThemeColorsInverted(Name), False)
            ElseIf Transformation.HasFlag(ColorThemeTransfomation.alternate) Then
                Return RGBColor.FindNameOfColor(ThemeColorsAlternate(Name), False)
            End If
            Return RGBColor.FindNameOfColor(_ThemeColors(Name), False)
        End Function

        ''' <summary>
        ''' Resets the palette, name and definition to a predefined theme exactly as the enum
        ''' constructor does, with Preset as the default.
        ''' </summary>
        Private Sub Clear(Optional ResetColorScheme As PredefinedColorThemeNames = PredefinedColorThemeNames.Preset)
            Select Case ResetColorScheme
                Case PredefinedColorThemeNames.Preset
                    _ThemeColors = Preset.ThemeColors
                Case PredefinedColorThemeNames.Office_Standard
                    _ThemeColors = MSOffice.ThemeColors
                Case PredefinedColorThemeNames.Elribex
                    _ThemeColors = Elribex.ThemeColors
                Case PredefinedColorThemeNames.Clear_Colors
                    _ThemeColors = ClearColors.ThemeColors
                Case PredefinedColorThemeNames.userdefined
                    _ThemeColors = Preset.ThemeColors
            End Select
            _Name = EnumWrapper.GetNameOfValue(GetType(PredefinedColorThemeNames), ResetColorScheme, True, False, False)
            _ColorThemeDefinition = ResetColorScheme
            AssignTransformation()
        End Sub

        ''' <summary>
        ''' Each factory builds a new dictionary with all twelve meanings and wraps it in a theme,
        ''' so separate calls never share a palette.
        ''' </summary>
        Public Shared Function Elribex() As ColorTheme
            Dim d As New Dictionary(Of ColorMeaning, Color)

            d.Add(ColorMeaning.Text_dark_1, Color.FromArgb(46, 64, 107))
            d.Add(ColorMeaning.Text_bright_1, Color.FromArgb(255, 255, 255))
            d.Add(ColorMeaning.Text_dark_2, Color.FromArgb(143, 119, 62))
            d.Add(ColorMeaning.Text_bright_2, Color.FromArgb(255, 235, 180))
            d.Add(ColorMeaning.Accent_1, Color.FromArgb(0, 190, 200))
            d.Add(ColorMeaning.Accent_2, Color.FromArgb(178, 0, 34))
            d.Add(ColorMeaning.Accent_3, Color.FromArgb(247, 212, 23))
            d.Add(ColorMeaning.Accent_4, Color.FromArgb(99, 143, 56))
            d.Add(ColorMeaning.Accent_5, Color.FromArgb(255, 0, 0))
            d.Add(ColorMeaning.Accent_6, Color.FromArgb(87, 138, 214))
            d.Add(ColorMeaning.Hyperlink, Color.FromArgb(0, 0, 192))
            d.Add(ColorMeaning.Visited_Hyperlink, Color.FromArgb(254, 55, 93))
            ' Passing its own enum value makes ColorThemeDefinition report the predefined theme
            ' rather than userdefined.
            Return New ColorTheme(d, "Elribex", PredefinedColorThemeNames.Elribex)
        End Function

        Public Shared Function Preset() As ColorTheme
            Dim d As New Dictionary(Of ColorMeaning, Color)

            d.Add(ColorMeaning.Text_dark_1, Color.Black)
            d.Add(ColorMeaning.Text_bright_1, Color.White)
            d.Add(ColorMeaning.Text_dark_2, Color.FromArgb(68, 84, 106))
            d.Add(ColorMeaning.Text_bright_2, Color.FromArgb(231, 230, 230))
            d.Add(ColorMeaning.Accent_1, Color.FromArgb(68, 114, 196))
            d.Add(ColorMeaning.Accent_2, Color.FromArgb(237, 125, 49))
            d.Add(ColorMeaning.Accent_3, Color.FromArgb(165, 165, 165))
            d.Add(ColorMeaning.Accent_4, Color.FromArgb(255, 192, 0))
            d.Add(ColorMeaning.Accent_5, Color.FromArgb(91, 155, 213))
            d.Add(ColorMeaning.Accent_6, Color.FromArgb(112, 173, 71))
            d.Add(ColorMeaning.Hyperlink, Color.FromArgb(5, 99, 193))
            d.Add(ColorMeaning.Visited_Hyperlink, Color.FromArgb(149, 79, 114))
            Return New ColorTheme(d, "Preset", PredefinedColorThemeNames.Preset)
        End Function

        ''' <summary>
        ''' Holds the same twelve colors as Preset; only the name and definition differ.
        ''' </summary>
        Public Shared Function MSOffice() As ColorTheme
            Dim d As New Dictionary(Of ColorMeaning, Color)

            d.Add(ColorMeaning.Text_dark_1, Color.Black)
            d.Add(ColorMeaning.Text_bright_1, Color.White)
            d.Add(ColorMeaning.Text_dark_2, Color.FromArgb(68, 84, 106))
            d.Add(ColorMeaning.Text_bright_2, Color.FromArgb(231, 230, 230))
            d.Add(ColorMeaning.Accent_1, Color.FromArgb(68, 114, 196))
            d.Add(ColorMeaning.Accent_2, Color.FromArgb(237, 125, 49))
            d.Add(ColorMeaning.Accent_3, Color.FromArgb(165, 165, 165))
            d.Add(ColorMeaning.Accent_4, Color.FromArgb(255, 192, 0))
            d.Add(ColorMeaning.Accent_5, Color.FromArgb(91, 155, 213))
            d.Add(ColorMeaning.Accent_6, Color.FromArgb(112, 173, 71))
            d.Add(ColorMeaning.Hyperlink, Color.FromArgb(5, 99, 193))
            d.Add(ColorMeaning.Visited_Hyperlink, Color.FromArgb(149, 79, 114))
            Return New ColorTheme(d, "Office Standard", PredefinedColorThemeNames.Office_Standard)
        End Function
        ''' <summary>
        ''' Uses named System.Drawing colors instead of RGB triples.
        ''' </summary>
        Public Shared Function ClearColors() As ColorTheme
            Dim d As New Dictionary(Of ColorMeaning, Color)

            d.Add(ColorMeaning.Text_dark_1, Color.Black)
            d.Add(ColorMeaning.Text_bright_1, Color.White)
            d.Add(ColorMeaning.Text_dark_2, Color.DarkGray)
            d.Add(ColorMeaning.Text_bright_2, Color.LightGray)
            d.Add(ColorMeaning.Accent_1, Color.Red)
            d.Add(ColorMeaning.Accent_2, Color.Blue)
            d.Add(ColorMeaning.Accent_3, Color.Green)
            d.Add(ColorMeaning.Accent_4, Color.Yellow)
            d.Add(ColorMeaning.Accent_5, Color.Cyan)
            d.Add(ColorMeaning.Accent_6, Color.Magenta)
            d.Add(ColorMeaning.Hyperlink, Color.Brown)
            d.Add(ColorMeaning.Visited_Hyperlink, Color.Pink)
            Return New ColorTheme(d, "Clear Colors", PredefinedColorThemeNames.Clear_Colors)
        End Function
    End Class
End Namespace
