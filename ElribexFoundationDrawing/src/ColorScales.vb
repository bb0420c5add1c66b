' Converts numeric levels into System.Drawing colours under several scales chosen by the
' ColorScale enum and, for some scales, turns colours back into values or range text. GetColor is
' the entry point: noise-rose scales go to GetColorForLevelOfNoiseRose, the WL scales go to
' GetWinLarmColor and then Farbe, and Cmet goes to GetCmetColor. The reverse direction runs
' through GetLevelRangeFromColorOfNoiseRose for the noise-rose scales, and through Farbe called
' with explicit channel values for the WL scales. The only shared state is the 128-entry Cmet
' table and its flag, which are filled on the first Cmet lookup. Getting a value back from a
' colour only works when the same scale and limits are used in both directions.
Imports System.Drawing

''' <summary>
''' Declares a scale for internal or external use
''' </summary>
Public MustInherit Class ColorScales
    ''' <summary>
    ''' Set to True once FillColorArray_MPL_PuBu has run, so the table is parsed only on the first
    ''' Cmet lookup and reused after that.
    ''' </summary>
    Private Shared _initColors As Boolean = False
    ''' <summary>
    ''' Upper bound 127 gives 128 slots, indexed 0 to 127, which matches the clamp in GetColorCmet's
    ''' index calculation.
    ''' </summary>
    Private Shared ReadOnly CmetColorArray(127) As Color

    ''' <summary>
    ''' Returns the color of the given level in accordance with DIN 45682, appendix B
    ''' </summary>
    ''' <param name="level">The level to be converted</param>
    ''' <param name="offset">The upper limit of the lowest class</param>
    ''' <returns>The color of the class which holds the given level</returns>
    Public Shared Function getColorDIN45682_AppendixB(level As Integer, Optional offset As Integer = 35) As Color
        ' Eleven classes, each five units wide, sit above offset, and each upper bound is
        ' inclusive. With offset 35, a level of 35 or less gets the first colour, 52 passes
        ' offset+15=50 and stops at offset+20=55, and anything above 80 gets the last colour.
        If level <= offset Then
            Return Color.FromArgb(160, 186, 191)
        ElseIf level <= offset + 5 Then
            Return Color.FromArgb(171, 193, 204)
        ElseIf level <= offset + 10 Then
            Return Color.FromArgb(184, 214, 209)
        ElseIf level <= offset + 15 Then
            Return Color.FromArgb(206, 228, 204)
        ElseIf level <= offset + 20 Then
            Return Color.FromArgb(226, 242, 191)
        ElseIf level <= offset + 25 Then
            Return Color.FromArgb(243, 198, 131)
        ElseIf level <= offset + 30 Then
            Return Color.FromArgb(232, 126, 77)
        ElseIf level <= offset + 35 Then
            Return Color.FromArgb(205, 70, 62)
        ElseIf level <= offset + 40 Then
            Return Color.FromArgb(161, 26, 77)
        ElseIf level <= offset + 45 Then
            Return Color.FromArgb(117, 8, 92)
        Else
            Return Color.FromArgb(67, 10, 74)
        End If
    End Function

    ''' <summary>
    ''' Returns the level of a given value and a given type of scale
    ''' </summary>
    ''' <param name="value">The value to be converted</param>
    ''' <param name="scale">The predefined type of scale</param>
    ''' <param name="scaleMin">The start value of the scale (if any)</param>
    ''' <param name="scaleMax">The end value of the scale (if any)</param>
    ''' <returns>The color which holds the given level (value)</returns>
    Public Shared Function GetColor(value As Double, scale As ColorScale, Optional scaleMin As Double = 60, Optional scaleMax As Double = 150) As Color
        ' scaleMin and scaleMax are used only by the WL scales. Cmet uses scaleMax as the top of
        ' its range, so its default here is 150, not GetCmetColor's own default of 10. The
        ' noise-rose scales ignore both.
        Select Case scale
            Case ColorScale.NoiseRoseStandard, ColorScale.NoiseRoseDetail, ColorScale.Simple16
                Return GetColorForLevelOfNoiseRose(value, scale)
            Case ColorScale.WLOvershoot, ColorScale.WLTr, ColorScale.WLDeltaAt0, ColorScale.WLClassifiedBin5, ColorScale.WLDin, ColorScale.WLRainbow
                ' CSng(value) is a temporary, so the ByRef parameter of GetWinLarmColor cannot
                ' write back into the caller's value.
                Return GetWinLarmColor(CSng(value), CSng(scaleMin), CSng(scaleMax), scale)
            Case ColorScale.Cmet
                Return GetCmetColor(value, scaleMax)
        End Select
        ' Any scale not listed gives the default Color value, which is the same as Color.Empty.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the value of a given color and a given type of scale
    ''' </summary>
    ''' <param name="valueColor">The color to be converted</param>
    ''' <param name="scale">The color scale type</param>
    ''' <returns>The value which holds the the given color</returns>
    Public Shared Function GetValue(valueColor As Color, scale As ColorScale) As Double
        ' Scales not listed, and WLClassifiedBin5 with its empty branch, leave the function
        ' without a Return, so the Double default of 0 comes back.
        Select Case scale
            Case ColorScale.NoiseRoseDetail, ColorScale.NoiseRoseStandard, ColorScale.Simple16
                ' The helper returns text such as "< -18 dB" or "-18 bis -12 dB". The leading sign
                ' is trimmed, and Val reads only the leading number, using a period as the decimal
                ' point. So a range yields its lower bound (-18 here), and text with no number,
                ' such as "unbestimmt dB", yields 0.
                Return Val(GetLevelRangeFromColorOfNoiseRose(valueColor, scale, "#.#").TrimStart("<"c, ">"c))
            Case ColorScale.WLClassifiedBin5
        End Select
    End Function

    ''' <summary>
    ''' Returns the value of a given color and a given type of scale
    ''' </summary>
    ''' <param name="valueColor">The color to be converted</param>
    ''' <param name="scale">The predefined color scale type</param>
    ''' <param name="formatString">The format string</param>
    ''' <returns>The value which holds the given color</returns>
    Public Shared Function GetValueString(valueColor As Color, scale As ColorScale, Optional formatString As String = "0") As String
        Select Case scale
            Case ColorScale.NoiseRoseDetail, ColorScale.NoiseRoseStandard, ColorScale.Simple16
                ' The formatString only shapes the intermediate text that Val reads. The returned
                ' string is the parsed Double printed again with ToString in the current culture.
                Return Val(GetLevelRangeFromColorOfNoiseRose(valueColor, scale, formatString).TrimStart("<"c, ">"c)).ToString()
            Case ColorScale.WLClassifiedBin5
        End Select
        ' Scales not handled here return a null string rather than an empty one.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the value range of a given color and a given type of scale
    ''' </summary>
    ''' <param name="valueColor">The color to be converted</param>
    ''' <param name="scale">The predefined color scale type</param>
    ''' <param name="formatString">The format string</param>
    ''' <returns>The value which holds the given color</returns>
    Public Shared Function GetValueRangeString(valueColor As Color, scale As ColorScale, Optional formatString As String = "0") As String
        Select Case scale
            Case ColorScale.NoiseRoseDetail, ColorScale.NoiseRoseStandard, ColorScale.Simple16
                ' Unlike GetValueString, this returns the full helper text unparsed, for example
                ' "2 bis 4 dB".
                Return GetLevelRangeFromColorOfNoiseRose(valueColor, scale, formatString)
            Case ColorScale.WLClassifiedBin5
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Inverts GetColorForLevelOfNoiseRose for the Detail and Standard scales. Any colour or scale
    ''' that matches no branch keeps the text "unbestimmt", and " dB" is appended in every case.
    ''' </summary>
    Private Shared Function GetLevelRangeFromColorOfNoiseRose(levelColor As Color, scale As ColorScale, Optional formatString As String = "0") As String
        Dim temp As String = "unbestimmt"
        Dim r As Integer = levelColor.R
        Dim g As Integer = levelColor.G
        Dim b As Integer = levelColor.B

        Select Case scale
            Case ColorScale.NoiseRoseDetail
                ' Pure white is the level-0 colour. For positive levels the forward path keeps red
                ' at 255 and lowers green and blue by 25 per unit, so blue 205 decodes to 2. For
                ' negative levels it lowers red and blue instead, so red 155 decodes to -4. The
                ' divisor 25 matches the default sens, which is the only value GetColor passes.
                If r = 255 AndAlso g = 255 AndAlso b = 255 Then
                    temp = "0"
                Else
                    If r = 255 Then
                        temp = Format((255 - b) / 25, formatString)
                    Else
                        temp = Format((-(255 - r)) / 25, formatString)
                    End If
                End If
            Case ColorScale.NoiseRoseStandard
                ' Yellow must be tested first, because its red of 255 would otherwise match the
                ' "0,5 bis 2" red branch. Color equality also compares the known-colour identity,
                ' so only a Color.Yellow value itself takes this branch; an ARGB-built 255,255,0
                ' does not.
                If levelColor = Color.Yellow Then
                    temp = "-0,5 bis 0,5"
                Else
                    ' The forward Standard scale gives negative classes red 0 with the class in
                    ' green, and positive classes the class in red. The branch therefore uses red
                    ' 0 to pick the table to search.
                    If r = 0 Then
                        Select Case g
                            Case 64
                                temp = "< -18"
                            Case 96
                                temp = "-18 bis -12"
                            Case 128
                                temp = "-12 bis -9"
                            Case 160
                                temp = "-9 bis -6"
                            Case 192
                                temp = "-6 bis -4"
                            Case 224
                                temp = "-4 bis -2"
                            Case 255
                                temp = "-2 bis -0,5"
                        End Select
                    Else
                        Select Case r
                            Case 255
                                temp = "0,5 bis 2"
                            Case 224
                                temp = "2 bis 4"
                            Case 192
                                temp = "4 bis 6"
                            Case 160
                                temp = "6 bis 9"
                            Case 128
                                temp = "9 bis 12"
                            Case 96
                                temp = "12 bis 18"
                            Case 64
                                temp = "> 18"
                        End Select
                    End If
                End If
        End Select
        ' The suffix is added even to "unbestimmt", which GetValue and GetValueString then parse
        ' to 0.
        Return temp & " dB"
    End Function

    ''' <summary>
    ''' Returns the color of the given value
    ''' </summary>
    ''' <param name="wert">The value to be converted</param>
    ''' <param name="minLimit">The start value of the scale (if any)</param>
    ''' <param name="maxLimit">The end value of the scale (if any)</param>
    ''' <param name="farbMode">The predefined color scale type</param>
    Private Shared Function GetWinLarmColor(ByRef wert As Single, Optional minLimit As Single = 60.0, Optional maxLimit As Single = 150.0, Optional farbMode As ColorScale = ColorScale.WLTr, Optional red As Integer = -1, Optional green As Integer = -1, Optional blue As Integer = -1) As Color
        ' Calls Farbe in forward mode only, since the channel arguments default to -1. None of the
        ' forward paths assign wert, so the ByRef argument comes back unchanged.
        Dim colorValue As Integer
        colorValue = Farbe(wert, minLimit, maxLimit, farbMode, red, green, blue)
        ' Farbe returns a packed Integer with red in the low byte and a zero top byte, so it
        ' is read as a Win32 colour, and the next line keeps alpha at 255.
        Dim tmp As Color = ColorTranslator.FromWin32(colorValue)
        tmp = Color.FromArgb(255, tmp)
        GetWinLarmColor = tmp
    End Function

    ''' <summary>
    ''' Returns the value of the given color
    ''' </summary>
    ''' <param name="valueColor">The color to be converted</param>
    ''' <param name="minLimit">The start value of the scale (if any)</param>
    ''' <param name="maxLimit">The end value of the scale (if any)</param>
    ''' <param name="farbMode">The predefined color scale type</param>
    Private Shared Function GetWinValue(valueColor As Color, Optional minLimit As Single = 60.0, Optional maxLimit As Single = 150.0, Optional farbMode As ColorScale = ColorScale.WLTr) As Double
        ' Channel bytes are always 0 to 255, so all three pass the "> -1" test and Farbe always
        ' runs in reverse here. WLClassifiedBin5 returns before writing, leaving level at 0. WLDin
        ' leaves it at 0 plus 2.5 when the colour is not one of its eleven.
        Dim level As Single
        ' In reverse mode Farbe writes the decoded level into wert, and its Integer result is
        ' not used.
        Farbe(level, minLimit, maxLimit, farbMode, valueColor.R, valueColor.G, valueColor.B)
        Return (level)
    End Function

    ''' <summary>
    ''' Works in both directions. Forward, it maps wert to an RGB value packed by the VB RGB
    ''' function, clamping wert to minLimit..maxLimit for the ramp modes. Reverse, which needs all
    ''' three channels to be non-negative, it writes the decoded level into wert and returns -1 (0
    ''' for WLClassifiedBin5). Results are set by assigning to the function name, so a path that
    ''' sets nothing returns 0.
    ''' </summary>
    Private Shared Function Farbe(ByRef wert As Single,
                                  Optional minLimit As Single = 60,
                                  Optional maxLimit As Single = 150,
                                  Optional farbMode As ColorScale = ColorScale.WLTr,
                                  Optional red As Integer = -1,
                                  Optional green As Integer = -1,
                                  Optional blue As Integer = -1) As Integer
        Dim limit1 As Single, limit2 As Single, limit3 As Single
        Dim limit4 As Single, limit5 As Single, limit6 As Single
        Dim limit7 As Single
        Dim schritt As Single
        Dim w As Single

        Dim rd As Integer = 0

        Dim unten As Single
        Dim oben As Single
        Dim reverse As Boolean

        unten = minLimit
        oben = maxLimit
        ' A single channel of -1 is enough to keep forward mode, so callers must pass all three
        ' channels to decode.
        If red > -1 AndAlso green > -1 AndAlso blue > -1 Then reverse = True

        Select Case farbMode
            Case ColorScale.WLOvershoot
                If reverse Then
                    ' Overshoot has only two colours. Forward, a negative value is green and zero
                    ' or above is red. Reverse, any non-zero red decodes to 1, everything else to
                    ' -1.
                    If red <> 0 Then wert = 1 Else wert = -1
                    Return -1
                End If
                w = wert
                If w < 0 Then
                    Farbe = RGB(0, 255, 0)
                Else
                    Farbe = RGB(255, 0, 0)
                End If
            Case ColorScale.WLTr
                ' The range is split into three equal bands. With 60 and 150 the step is 30,
                ' limit1 is 90 and limit2 is 120. A value of 105 lies in the middle band, giving
                ' rd = (105-90)/30*254 = 127 and RGB(0,127,128). Reverse, green 127 gives
                ' 127/254*30+90 = 105.
                schritt = (oben - unten) / 3
                limit1 = unten + schritt
                limit2 = limit1 + schritt
                If reverse Then    ' Revers?
                    ' The band is recognised by which channels are zero: red and green both zero
                    ' is the blue band, red zero alone is the green band, and any red is the red
                    ' band. The ramp channel then rescales within that band.
                    If red = 0 And green = 0 Then  ' blau
                        rd = blue
                        unten = minLimit
                    ElseIf red = 0 Then  ' gruen
                        rd = green
                        unten = limit1
                    Else     '' rot
                        rd = red
                        unten = limit2
                    End If
                    wert = (rd / 254 * schritt) + unten
                    Return -1

                Else
                    w = wert
                    ' Clamping keeps rd within 0 to 254 for valid RGB bytes. Both 150 and anything
                    ' above it encode as RGB(254,1,0).
                    If w < unten Then w = unten
                    If w > oben Then w = oben


                    If w < limit1 Then
                        rd = (w - unten) / schritt * 254
                        Farbe = RGB(0, 0, rd)
                    Else
                        If w < limit2 Then
                            rd = (w - limit1) / schritt * 254
                            Farbe = RGB(0, rd, 255 - rd)
                        Else
                            rd = (w - limit2) / schritt * 254
                            Farbe = RGB(rd, 255 - rd, 0)
                        End If
                    End If
                End If
            Case ColorScale.WLDeltaAt0
                ' The range is widened to cover at least -20 to 20, while the inner limits stay
                ' fixed at -10, 0 and 10. limit4 to limit7 are the four band widths, and each is
                ' at least 10, so no division by zero occurs. With GetColor's defaults, unten
                ' becomes -20 and oben stays 150.
                If unten > 20 - 40 Then unten = 20 - 40
                If oben < 40 - 20 Then oben = 40 - 20
                limit1 = 20 - 30
                limit2 = 20 - 20
                limit3 = 20 - 10
                limit4 = limit1 - unten
                limit5 = limit2 - limit1
                limit6 = limit3 - limit2
                limit7 = oben - limit3
                If reverse Then   ' Revers?
                    ' Tests run in order, so the green band is tried first and the
                    ' magenta-to-black band last. The forward colour at exactly 10 is
                    ' RGB(255,0,255), which the red test catches, decoding to about 10.04.
                    If red = 0 And blue = 0 Then   ' gruen
                        wert = (((green - 102) / 153) * limit4) + unten
                    ElseIf red > 0 And green = 255 Then   ' gelb
                        wert = (((red - 0) / 254) * limit5) + limit1
                    ElseIf red = 255 And green = 0 Then   ' rot
                        wert = (((blue - 0) / 254) * limit6) + limit2
                    ElseIf green = 0 And red = blue Then
                        wert = (((255 - red) / 254) * limit7) + limit3
                    End If
                    Return -1

                Else
                    w = wert
                    If w < unten Then w = unten
                    If w > oben Then w = oben
                    If w < limit1 Then   ' Werte kleiner 20 dB
                        ' Each band ramps one channel over its own width. For example, w = 5 gives
                        ' (5-0)/10*254 = 127, which is RGB(255,0,127), and the reverse of that
                        ' gives 127/254*10+0 = 5.
                        rd = ((((w - unten) / limit4) * 153) + 102)
                        Farbe = RGB(0, rd, 0)
                    Else
                        If w < limit2 Then   ' Werte von 20 dB bis 40 dB
                            rd = ((w - limit1) / limit5) * 254
                            Farbe = RGB(rd, 255, 0)
                        Else
                            If w < limit3 Then   ' Werte von 40 dB bis 60 dB
                                rd = ((w - limit2) / limit6) * 254
                                Farbe = RGB(255, 0, rd)
                            Else
                                rd = ((w - limit3) / limit7) * 254
                                Farbe = RGB(255 - rd, 0, 255 - rd)
                            End If
                        End If
                    End If
                End If
            Case ColorScale.WLClassifiedBin5
                ' No reverse mapping exists for this mode, so the function returns 0 without
                ' touching wert.
                If reverse Then Return 0
                ' The sign is ignored. Values above 40 recurse with 40 subtracted, so 43 and 83
                ' both fall back to the colour for 3. The recursive call omits the channels, so it
                ' stays in forward mode.
                w = Math.Abs(wert)
                If w > 40 Then
                    Dim w2 As Single = w - 40
                    Farbe = Farbe(w2, unten, oben, farbMode)
                Else
                    ' Eight classes each five wide, with inclusive ranges where the first match
                    ' wins. A shared bound such as 5 therefore goes to the lower class.
                    Select Case w
                        Case 0 To 5
                            Farbe = 65280     ' Grün
                        Case 5 To 10
                            Farbe = 32768 'Dunkelgrün
                        Case 10 To 15
                            Farbe = 65535 'Gelb
                        Case 15 To 20
                            Farbe = 49344 'Orange
                        Case 20 To 25
                            Farbe = 16776960  'hellblau
                        Case 25 To 30
                            Farbe = 16711680  'dunkelblau
                        Case 30 To 35
                            Farbe = 16711935 'pink
                        Case 35 To 40
                            Farbe = 255   'rot
                    End Select
                End If
            Case ColorScale.WLDin
                If reverse Then
                    ' Only the exact eleven class colours decode. Each gives its class's lower
                    ' bound, and the 2.5 added afterwards moves it to the class middle. For
                    ' example, RGB(229,204,0) decodes to 47.5, which the forward table maps back
                    ' to that same colour.
                    If red = 178 And green = 204 And blue = 128 Then
                        wert = 30
                    ElseIf red = 51 And green = 153 And blue = 0 Then
                        wert = 35
                    ElseIf red = 0 And green = 102 And blue = 0 Then
                        wert = 40
                    ElseIf red = 229 And green = 204 And blue = 0 Then
                        wert = 45
                    ElseIf red = 153 And green = 102 And blue = 0 Then
                        wert = 50
                    ElseIf red = 229 And green = 102 And blue = 0 Then
                        wert = 55
                    ElseIf red = 204 And green = 0 And blue = 0 Then
                        wert = 60
                    ElseIf red = 128 And green = 0 And blue = 0 Then
                        wert = 65
                    ElseIf red = 128 And green = 77 And blue = 128 Then
                        wert = 70
                    ElseIf red = 0 And green = 102 And blue = 153 Then
                        wert = 75
                    ElseIf red = 0 And green = 77 And blue = 102 Then
                        wert = 80
                    Else
                    End If
                    wert = wert + 2.5
                    Return -1
                End If
                w = wert
                ' The thresholds are fixed values written as x-25, covering 35 to 80, and minLimit
                ' and maxLimit play no part. Bounds are inclusive to the lower class, so 40 gives
                ' RGB(51,153,0).
                Select Case w
                    Case Is < 60 - 25
                        Farbe = RGB(178, 204, 128)
                    Case 60 - 25 To 65 - 25
                        Farbe = RGB(51, 153, 0)
                    Case 65 - 25 To 70 - 25
                        Farbe = RGB(0, 102, 0)
                    Case 70 - 25 To 75 - 25
                        Farbe = RGB(229, 204, 0)
                    Case 75 - 25 To 80 - 25
                        Farbe = RGB(153, 102, 0)
                    Case 80 - 25 To 85 - 25
                        Farbe = RGB(229, 102, 0)
                    Case 85 - 25 To 90 - 25
                        Farbe = RGB(204, 0, 0)
                    Case 90 - 25 To 95 - 25
                        Farbe = RGB(128, 0, 0)
                    Case 95 - 25 To 100 - 25
                        Farbe = RGB(128, 77, 128)
                    Case 100 - 25 To 105 - 25
                        Farbe = RGB(0, 102, 153)
                    Case Is > 105 - 25
                        Farbe = RGB(0, 77, 102)
                End Select
            Case ColorScale.WLRainbow
                ' Five equal bands. With 60 and 150 the step is 18 and the limits are 78, 96, 114
                ' and 132. The colour runs from black through blue, cyan, green and yellow to red.
                schritt = (oben - unten) / 5
                limit1 = unten + schritt
                limit2 = limit1 + schritt
                limit3 = limit2 + schritt
                limit4 = limit3 + schritt
                If reverse Then
                    ' The band is chosen by which channels are fixed at 0 or 255, and order
                    ' matters where bands touch. Forward, 105 gives RGB(0,255,128), which matches
                    ' the cyan test and decodes to 96+126/254*18, about 104.9.
                    If green = 0 And red = 0 Then     ' blau
                        rd = blue
                        unten = minLimit
                    ElseIf blue = 255 And red = 0 Then     ' gruen
                        rd = green
                        unten = limit1
                    ElseIf green = 255 And red = 0 Then     ' cyan
                        rd = 254 - blue
                        unten = limit2
                    ElseIf blue = 0 And green = 255 Then     ' gelb
                        rd = red
                        unten = limit3
                    Else     '' rot
                        rd = 254 - green
                        unten = limit4
                    End If
                    wert = unten + (rd / 254 * schritt)
                    ' Unlike the other reverse paths, this sets the result and falls through to
                    ' End Function, which still returns -1.
                    Farbe = -1
                Else
                    w = wert
                    If w < unten Then w = unten
                    If w > oben Then w = oben

                    If w < limit1 Then
                        rd = (w - unten) / schritt * 254
                        Farbe = RGB(0, 0, rd)
                    Else
                        If w < limit2 Then
                            rd = (w - limit1) / schritt * 254
                            Farbe = RGB(0, rd, 255)
                        Else
                            If w < limit3 Then
                                rd = (w - limit2) / schritt * 254
                                Farbe = RGB(0, 255, 255 - rd)
                            Else
                                If w < limit4 Then
                                    ' The last two bands scale by 255 rather than 254, so their
                                    ' channel reaches 255 at the band's top.
                                    rd = (w - limit3) / schritt * 255
                                    Farbe = RGB(rd, 255, 0)
                                Else
                                    rd = (w - limit4) / schritt * 255
                                    Farbe = RGB(255, 255 - rd, 0)
                                End If
                            End If
                        End If
                    End If
                End If
            Case Else
                ' Reached by noise-rose or Cmet modes passed in directly. A message box is shown
                ' and the function returns 0.
                MsgBox("Für den Programmierer: Keinen gültigen Farbmodi gewählt!")
        End Select
    End Function

    ''' <summary>
    ''' Returns the color for the given level in accordance with the specified scale
    ''' </summary>
    ''' <param name="level">The level to be converted</param>
    ''' <param name="scale">The predefined color scale type</param>
    ''' <param name="sens">The sensivity </param>
    Private Shared Function GetColorForLevelOfNoiseRose(level As Double, scale As ColorScale, Optional sens As Integer = 25) As Color
        ' NaN is handled before any scale, so every scale shows it in the same colour.
        If Double.IsNaN(level) Then Return Color.AntiqueWhite
        Select Case scale
            Case ColorScale.Simple16
                ' CInt rounds to the nearest integer, with halves going to even, so 2.5 becomes 2
                ' (blue) and 3.5 becomes 4. Levels outside the Integer range make CInt throw.
                Dim ilevel As Integer = CInt(level)
                Select Case ilevel
                    Case Is < 0
                        Return Color.Black
                    Case 0
                        Return Color.Black
                    Case 1
                        Return Color.Gray
                    Case 2
                        Return Color.Blue
                    Case 3
                        Return Color.LightBlue
                    Case 4
                        Return Color.Cyan
                    Case 5
                        Return Color.LightCyan
                    Case 6
                        Return Color.Green
                    Case 7
                        Return Color.LightGreen
                    Case 8
                        Return Color.Yellow
                    Case 9
                        Return Color.LightYellow
                    Case 10
                        Return Color.Magenta
                    Case 11
                        Return Color.LightCoral
                    Case 12
                        Return Color.Red
                    Case 13
                        Return Color.LightPink
                    Case 14
                        Return Color.White
                    Case 15, Is > 15
                        Return Color.GhostWhite
                End Select
            Case ColorScale.NoiseRoseDetail
                ' The level is clamped to plus or minus 10, so with sens 25 the channel change
                ' stays within 250. Level 4 gives col 100 and RGB(255,155,155), level -4 gives col
                ' -100 and RGB(155,255,155), and 0 takes the negative branch and yields white.
                If Math.Abs(level) > 10 Then level = 10 * Math.Sign(level)
                Dim col As Integer = CInt(sens * level)
                If level > 0 Then
                    Return Color.FromArgb(255, 255 - col, 255 - col)
                Else
                    level = -level
                    Return Color.FromArgb(255 + col, 255, 255 + col)
                End If
            Case ColorScale.NoiseRoseStandard
                ' Classes are tested on the level itself. Select Case ranges are inclusive and the
                ' first match wins, so a shared bound goes to the lower class. Level 0 gives
                ' yellow, level -1 gives full green, and level 1.5 gives (255,0,0).
                Dim temp As Double = level
                Select Case temp
                    Case Is < -18
                        Return Color.FromArgb(0, 64, 0)
                    Case -18 To -12
                        Return Color.FromArgb(0, 96, 0)
                    Case -12 To -9
                        Return Color.FromArgb(0, 128, 0)
                    Case -9 To -6
                        Return Color.FromArgb(0, 160, 0)
                    Case -6 To -4
                        Return Color.FromArgb(0, 192, 0)
                    Case -4 To -2
                        Return Color.FromArgb(0, 224, 0)
                    Case -2 To -0.5
                        Return Color.FromArgb(0, 255, 0)
                    Case -0.5 To 0.5
                        Return Color.Yellow
                    Case 0.5 To 2
                        Return Color.FromArgb(255, 0, 0)
                    Case 2 To 4
                        Return Color.FromArgb(224, 0, 0)
                    Case 4 To 6
                        Return Color.FromArgb(192, 0, 0)
                    Case 6 To 9
                        Return Color.FromArgb(160, 0, 0)
                    Case 9 To 12
                        Return Color.FromArgb(128, 0, 0)
                    Case 12 To 18
                        Return Color.FromArgb(96, 0, 0)
                    Case Is > 18
                        Return Color.FromArgb(64, 0, 0)
                End Select
            ' Every other scale, including the WL and Cmet ones, gets black here.
            Case Else : Return Color.Black
        End Select
        Return Nothing
    End Function

#Region " Colors matplotlib "
    ''' <summary>
    ''' The index is scaled linearly from 0 to scalemax onto 0 to 127, rounded by CInt and clamped.
    ''' With scalemax 150, cmet 30 gives 127/150*30 = 25.4, which is index 25. A scalemax of 0 gives
    ''' an infinite or NaN quotient, which makes CInt throw.
    ''' </summary>
    Private Shared Function GetCmetColor(cmet As Double, Optional scalemax As Double = 10) As Color
        Dim colorCount = 127
        ' The table is built on the first call that needs it, and the flag is set only after
        ' filling completes.
        If Not _initColors Then
            FillColorArray_MPL_PuBu()
            _initColors = True
        End If
        Dim index As Integer = CInt(colorCount / scalemax * cmet)
        If index < 0 Then index = 0
        If index > 127 Then index = 127
        Return CmetColorArray(index)
    End Function

    ''' <summary>
    ''' Builds the 128 Cmet colours from text rows of "r,g,b" with trailing padding. Row order is
    ''' index order, so row 0 is what a cmet of 0 or below returns.
    ''' </summary>
    Private Shared Sub FillColorArray_MPL_PuBu()
        Dim temp(127) As String
        ' Starting at -1 lets every row use the same "i += 1" before its assignment, so the first
        ' row lands at 0. There are exactly 128 rows, ending at 127.
        Dim i = -1
        'Punkt 0
        i += 1
        temp(i) = "254,246,251       "
        i += 1
        temp(i) = "253,245,250       "
        i += 1
        temp(i) = "252,244,250       "
        i += 1
        temp(i) = "251,243,249       "
        i += 1
        temp(i) = "250,242,248       "
        i += 1
        temp(i) = "248,241,248       "
        i += 1
        temp(i) = "247,240,247       "
        i += 1
        temp(i) = "246,239,247       "
        i += 1
        temp(i) = "245,238,246       "
        i += 1
        temp(i) = "244,238,246       "
        i += 1
        temp(i) = "242,236,245       "
        i += 1
        temp(i) = "242,236,245       "
        i += 1
        temp(i) = "240,234,244       "
        i += 1
        temp(i) = "240,234,244       "
        i += 1
        temp(i) = "238,232,243       "
        i += 1
        temp(i) = "237,232,243       "
        i += 1
        temp(i) = "235,230,242       "
        i += 1
        temp(i) = "233,229,241       "
        i += 1
        temp(i) = "232,228,240       "
        i += 1
        temp(i) = "230,226,239       "
        i += 1
        temp(i) = "228,225,239       "
        i += 1
        temp(i) = "226,223,238       "
        i += 1
        temp(i) = "225,223,237       "
        i += 1
        temp(i) = "223,221,236       "
        i += 1
        temp(i) = "221,219,236       "
        i += 1
        temp(i) = "219,218,235       "
        i += 1
        temp(i) = "218,217,234       "
        i += 1
        temp(i) = "216,215,233       "
        i += 1
        temp(i) = "214,214,233       "
        i += 1
        temp(i) = "212,212,232       "
        i += 1
        temp(i) = "211,212,231       "
        i += 1
        temp(i) = "209,210,230       "
        i += 1
        temp(i) = "206,208,230       "
        i += 1
        temp(i) = "204,207,229       "
        i += 1
        temp(i) = "201,206,228       "
        i += 1
        temp(i) = "198,204,227       "
        i += 1
        temp(i) = "196,203,227       "
        i += 1
        temp(i) = "194,203,226       "
        i += 1
        temp(i) = "191,201,225       "
        i += 1
        temp(i) = "188,199,225       "
        i += 1
        temp(i) = "185,198,224       "
        i += 1
        temp(i) = "183,197,223       "
        i += 1
        temp(i) = "180,196,223       "
        i += 1
        temp(i) = "177,194,222       "
        i += 1
        temp(i) = "175,193,221       "
        i += 1
        temp(i) = "173,193,221       "
        i += 1
        temp(i) = "169,191,220       "
        i += 1
        temp(i) = "167,189,219       "
        i += 1
        temp(i) = "164,188,218       "
        i += 1
        temp(i) = "161,187,218       "
        i += 1
        temp(i) = "158,186,217       "
        i += 1
        temp(i) = "154,184,216       "
        i += 1
        temp(i) = "151,183,215       "
        i += 1
        temp(i) = "150,182,215       "
        i += 1
        temp(i) = "145,181,214       "
        i += 1
        temp(i) = "142,179,213       "
        i += 1
        temp(i) = "139,178,212       "
        i += 1
        temp(i) = "136,177,212       "
        i += 1
        temp(i) = "132,176,211       "
        i += 1
        temp(i) = "129,174,210       "
        i += 1
        temp(i) = "126,173,209       "
        i += 1
        temp(i) = "125,172,209       "
        i += 1
        temp(i) = "120,171,208       "
        i += 1
        temp(i) = "117,169,207       "
        i += 1
        temp(i) = "113,168,206       "
        i += 1
        temp(i) = "109,166,205       "
        i += 1
        temp(i) = "105,165,204       "
        i += 1
        temp(i) = "101,163,203       "
        i += 1
        temp(i) = "98,162,203        "
        i += 1
        temp(i) = "94,160,202        "
        i += 1
        temp(i) = "90,158,201        "
        i += 1
        temp(i) = "86,157,200        "
        i += 1
        temp(i) = "82,155,199        "
        i += 1
        temp(i) = "78,154,198        "
        i += 1
        temp(i) = "74,152,197        "
        i += 1
        temp(i) = "72,151,196        "
        i += 1
        temp(i) = "66,149,195        "
        i += 1
        temp(i) = "63,147,194        "
        i += 1
        temp(i) = "59,146,193        "
        i += 1
        temp(i) = "55,144,192        "
        i += 1
        temp(i) = "52,142,191        "
        i += 1
        temp(i) = "48,140,190        "
        i += 1
        temp(i) = "45,138,189        "
        i += 1
        temp(i) = "42,136,188        "
        i += 1
        temp(i) = "39,134,187        "
        i += 1
        temp(i) = "36,132,186        "
        i += 1
        temp(i) = "33,130,185        "
        i += 1
        temp(i) = "30,128,184        "
        i += 1
        temp(i) = "27,126,183        "
        i += 1
        temp(i) = "24,124,182        "
        i += 1
        temp(i) = "21,122,181        "
        i += 1
        temp(i) = "19,121,181        "
        i += 1
        temp(i) = "15,118,179        "
        i += 1
        temp(i) = "12,116,178        "
        i += 1
        temp(i) = "8,114,177         "
        i += 1
        temp(i) = "5,112,176         "
        i += 1
        temp(i) = "5,111,174         "
        i += 1
        temp(i) = "5,109,172         "
        i += 1
        temp(i) = "5,108,170         "
        i += 1
        temp(i) = "5,107,167         "
        i += 1
        temp(i) = "5,105,165         "
        i += 1
        temp(i) = "5,104,163         "
        i += 1
        temp(i) = "5,103,161         "
        i += 1
        temp(i) = "5,101,159         "
        i += 1
        temp(i) = "4,100,157         "
        i += 1
        temp(i) = "4,98,154          "
        i += 1
        temp(i) = "4,97,152          "
        i += 1
        temp(i) = "4,96,151          "
        i += 1
        temp(i) = "4,94,148          "
        i += 1
        temp(i) = "4,93,146          "
        i += 1
        temp(i) = "4,91,143          "
        i += 1
        temp(i) = "4,90,141          "
        i += 1
        temp(i) = "4,88,138          "
        i += 1
        temp(i) = "4,86,135          "
        i += 1
        temp(i) = "4,84,131          "
        i += 1
        temp(i) = "4,82,128          "
        i += 1
        temp(i) = "3,79,125          "
        i += 1
        temp(i) = "3,77,121          "
        i += 1
        temp(i) = "3,75,118          "
        i += 1
        temp(i) = "3,73,115          "
        i += 1
        temp(i) = "3,71,111          "
        i += 1
        temp(i) = "3,69,108          "
        i += 1
        temp(i) = "3,67,105          "
        i += 1
        temp(i) = "3,66,103          "
        i += 1
        temp(i) = "2,62,98           "
        i += 1
        temp(i) = "2,60,95           "
        i += 1
        temp(i) = "2,58,91           "
        i += 1
        temp(i) = "2,56,88           "
        'Punkt 0 ENDE

        For i = 0 To 127
            ' Trim removes the padding before the split, leaving three numeric tokens. These are
            ' passed as strings to Color.FromArgb, which depends on implicit string-to-Integer
            ' conversion.
            Dim tokens() As String = Split(Trim(temp(i)), ",")
            CmetColorArray(i) = Color.FromArgb(tokens(0), tokens(1), tokens(2))
        Next

    End Sub

#End Region
End Class
