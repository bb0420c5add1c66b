' Renders formula labels into a new bitmap or onto a caller's Graphics: a main part, a subscript
' after "_" and a superscript after "^", with <b>/<i> tags, Greek names and word tags for comma
' and brackets. The constructor builds eight fonts from the given font and measures reference
' letters on a scratch surface. GetSymbolBMP splits the text with ParsedText and turns each part
' into style runs via SplitText. It sizes the output with GetTotalSize, then draws the main runs
' and both script parts from where the main part ends. GetTextFromList supplies markup or HTML for
' fixed symbols, and every render replaces the fields G and BMP.
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Provides functions to parse strings for special sequences of a specific language and draw them to graphics.
''' </summary>
Public Class SymbolWriter

#Region "Constants"
    ''' <summary>
    ''' Tags are recognised only at SplitText's current read position and are removed there; each
    ''' one found switches the bold or italic flag and starts a new style run.
    ''' </summary>
    Private Const BoldBeginTag As String = "<b>"
    Private Const BoldEndTag As String = "</b>"
    Private Const ItalicBeginTag As String = "<i>"
    Private Const ItalicEndTag As String = "</i>"
    ''' <summary>
    ''' A word tag at the read position becomes the literal "(", ")" or ","; this also starts a new
    ''' run, and the character itself is added on the next pass.
    ''' </summary>
    Private Const BracketOpenTag As String = "openbracket"
    Private Const BracketCloseTag As String = "closebracket"
    Private Const CommaTag As String = "comma"
#End Region

#Region "Private Variables"
    'Basic
    Private TextCharacterForSize As String = "B"
    ''' <summary>
    ''' Clears each new bitmap and becomes the HTML background colour; alpha is dropped there, so
    ''' the default Transparent gives rgb(255,255,255).
    ''' </summary>
    Private BackColor As Color = Color.Transparent
    Private Brush As Brush = System.Drawing.Brushes.Black
    ''' <summary>
    ''' The 100 by 40 bitmap made in the constructor only serves for measuring; each own render of
    ''' GetSymbolBMP replaces BMP, Width and Height with a bitmap sized to the measured text.
    ''' </summary>
    Private BMP As Bitmap = Nothing
    Private Width As Integer = 100
    Private Height As Integer = 40
    'Seizes
    Private CharSizeNormalUpp As SizeF = New SizeF With {.Width = 0, .Height = 0}
    ''' <summary>
    ''' Sizes of "B" and "b" measured once in the constructor; a third of a lower-case width sets
    ''' the per-run overlap in GetTotalSize and HighLowNull, and the heights fix the vertical
    ''' layout.
    ''' </summary>
    Private CharSizeNormalLow As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeNormalUppBold As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeNormalLowBold As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeSubUpp As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeSubLow As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeSubUppBold As SizeF = New SizeF With {.Width = 0, .Height = 0}
    Private CharSizeSubLowBold As SizeF = New SizeF With {.Width = 0, .Height = 0}
    'Paint
    Private G As Graphics = Nothing
    ''' <summary>
    ''' Script fonts are the base size times 1/1.2, so a 12 pt base gives 10 pt subscripts and
    ''' superscripts.
    ''' </summary>
    Private FontSubFactor As Single = 1 / 1.2
    Private FontNormal As Font = Nothing
    Private FontNormalBold As Font = Nothing
    Private FontNormalItalic As Font = Nothing
    Private FontNormalItalicBold As Font = Nothing
    Private FontSub As Font = Nothing
    Private FontSubBold As Font = Nothing
    Private FontSubItalic As Font = Nothing
    Private FontSubItalicBold As Font = Nothing
    'Translations
    Private Greek As Collections.Generic.IReadOnlyDictionary(Of String, Integer)
    'Set External Graphcs for output
    Private ExternalGraphics As Graphics = Nothing
#End Region

    ''' <summary>
    ''' Only the family name and size of Font are reused; its style is replaced by four fixed
    ''' styles, each made at base size and at script size.
    ''' </summary>
    Public Sub New(BackgroundColor As Color, Font As Font, Brush As Brush)
        MyBase.New()
        BackColor = BackgroundColor
        Me.Brush = Brush

        'Fonts
        FontNormal = New Font(Font.FontFamily.Name, Font.Size)
        FontNormalBold = New Font(Font.FontFamily.Name, Font.Size, FontStyle.Bold)
        FontNormalItalic = New Font(Font.FontFamily.Name, Font.Size, FontStyle.Italic)
        FontNormalItalicBold = New Font(Font.FontFamily.Name, Font.Size, FontStyle.Bold Or FontStyle.Italic)
        FontSub = New Font(Font.FontFamily.Name, FontSubFactor * Font.Size)
        FontSubBold = New Font(Font.FontFamily.Name, FontSubFactor * Font.Size, FontStyle.Bold)
        FontSubItalic = New Font(Font.FontFamily.Name, FontSubFactor * Font.Size, FontStyle.Italic)
        FontSubItalicBold = New Font(Font.FontFamily.Name, FontSubFactor * Font.Size, FontStyle.Bold Or FontStyle.Italic)

        'Paint
        BMP = New Bitmap(Width, Height)
        ' The scratch Graphics must exist before the measurements below, and GetTotalSize later
        ' measures through G before GetSymbolBMP swaps it.
        G = Graphics.FromImage(BMP)
        G.Clear(BackColor)
        G.SmoothingMode = SmoothingMode.AntiAlias

        'Size
        CharSizeNormalUpp = G.MeasureString(UCase(TextCharacterForSize), FontNormal)
        ' UCase and LCase of TextCharacterForSize give "B" and "b"; every combination of case,
        ' weight and script size is measured.
        CharSizeNormalLow = G.MeasureString(LCase(TextCharacterForSize), FontNormal)
        CharSizeNormalUppBold = G.MeasureString(UCase(TextCharacterForSize), FontNormalBold)
        CharSizeNormalLowBold = G.MeasureString(LCase(TextCharacterForSize), FontNormalBold)
        CharSizeSubUpp = G.MeasureString(UCase(TextCharacterForSize), FontSub)
        CharSizeSubLow = G.MeasureString(LCase(TextCharacterForSize), FontSub)
        CharSizeSubUppBold = G.MeasureString(UCase(TextCharacterForSize), FontSubBold)
        CharSizeSubLowBold = G.MeasureString(LCase(TextCharacterForSize), FontSubBold)

        'Init Greeks
        InitGreek()

    End Sub

    ''' <summary>
    ''' While ExternalGraphics is set, GetSymbolBMP draws onto that surface and creates no
    ''' bitmap. It is cleared again so later calls draw into a bitmap of their own, and G gets
    ''' back the writer's own surface, which those calls measure with before making that bitmap.
    ''' </summary>
    Public Sub DrawSymbolToGraphics(ByVal Text As String, ByVal ExternalGraphics As Graphics)
        Dim OwnGraphics As Graphics = G
        Me.ExternalGraphics = ExternalGraphics
        ' Drawing starts at the origin of the caller's surface; the bitmap returned is whatever
        ' BMP held from an earlier render and is ignored here.
        GetSymbolBMP(Text)
        Me.ExternalGraphics = Nothing
        G = OwnGraphics
    End Sub

    Public Function GetSymbolBMP(ByVal Symbol As SpecialSymbol) As Bitmap
        Return GetSymbolBMP(GetSymbolText(Symbol))
    End Function

    Public Function GetSymbolText(ByVal Symbol As SpecialSymbol) As String
        Return GetTextFromList(Symbol, False)
    End Function

    Public Function GetSymbolHTML(ByVal Symbol As SpecialSymbol) As String
        Return GetTextFromList(Symbol, True)
    End Function

    ''' <summary>
    ''' Wraps Text in a span whose inline style carries the background colour, base font family,
    ''' base size in points and text colour.
    ''' </summary>
    Private Function GetHTMLCode(ByVal Text As String) As String
        Dim spanstart As String = "<span "
        Dim fontText As String = "font-family:" + FontNormal.FontFamily.Name + "; "
        Dim sizeText As String = "font-size:" + FontNormal.Size.ToString + "pt; "

        ' The text colour is read from a Pen built from Brush; only R, G and B go into rgb().
        Dim colcolor As System.Drawing.Color = New Pen(Brush).Color
        Dim coltext As String = "color: rgb(" + colcolor.R.ToString + "," + colcolor.G.ToString + "," + colcolor.B.ToString + "); "
        colcolor = BackColor
        Dim colback As String = "background-color: rgb(" + colcolor.R.ToString + "," + colcolor.G.ToString + "," + colcolor.B.ToString + "); "

        Dim style As String = "style ='" + colback + fontText + sizeText + coltext + "'>"
        Dim spanend As String = "</span>"
        Return spanstart + style + Text + spanend
    End Function

    ''' <summary>
    ''' Two measuring steps fix width and height, then three drawing passes place main, low and high
    ''' runs left to right. With ExternalGraphics set, the same drawing goes to that surface instead
    ''' of a new bitmap.
    ''' </summary>
    Public Function GetSymbolBMP(ByVal Text As String) As Bitmap
        'Constants
        Dim HighLowFactor As Single = 1 / 3

        'Divide Text
        Dim t As SymbolWriter.ParsedText = New SymbolWriter.ParsedText(Text)
        ' Row 0 of each array holds run text and row 1 its style code; an empty part yields zero
        ' columns, so its drawing loop below does nothing.
        Dim PartsMain(,) As String = SplitText(t.MainText)
        Dim PartsMainLow(,) As String = SplitText(t.LowText)
        Dim PartsMainHigh(,) As String = SplitText(t.HighText)

        'Get whole size used by text
        'Breite
        Dim HighLowNull As Single = CharSizeNormalLow.Width * HighLowFactor
        Dim BoxReduceH As Single = CharSizeNormalLow.Height / 4
        Dim BoxReduceV As Single = CharSizeSubLow.Width * HighLowFactor
        ' Low and high parts start at the same X, so only the wider one adds to the main width.
        ' Example: main 47.3, low 30, high 20 and a lower-case "b" 9 wide give 47.3 + 30 − 3 =
        ' 74.3, rounded up to 75 pixels.
        Dim width_TOTAL As Single = GetTotalSize(PartsMain, False) + Math.Max(GetTotalSize(PartsMainLow, True), GetTotalSize(PartsMainHigh, True))
        width_TOTAL -= HighLowNull
        ' Total height is one bold script line plus one bold main line, less a quarter of the
        ' lower-case height.
        Dim height_TOTAL As Single = (CharSizeSubUppBold.Height + CharSizeNormalUppBold.Height) - BoxReduceH

        'Prepare Paint
        If ExternalGraphics Is Nothing Then
            Width = Math.Ceiling(width_TOTAL)
            Height = Math.Ceiling(height_TOTAL)
            BMP = New Bitmap(Width, Height)
            G = Graphics.FromImage(BMP)
            G.Clear(BackColor)
            G.SmoothingMode = SmoothingMode.AntiAlias
        Else
            G = ExternalGraphics
        End If

        'Set FixedSeizes
        Dim HeightFixedLowPos As Single = CharSizeSubLowBold.Height / 2
        Dim HeightFixedMidPos As Single = HeightFixedLowPos + CharSizeNormalUppBold.Height / 3
        Dim HeightFixedHigPos As Single = HeightFixedLowPos - CharSizeNormalUppBold.Height + CharSizeNormalUppBold.Height * 2 / 3

        'Draw Text
        Dim WidthMain As Single = 0
        Dim WidthOfChar As Single = 0

        Dim CharText As String = ""
        Dim fontToUse As Font = Nothing
        Dim PosMain As PointF = New PointF With {.X = 0, .Y = 0}
        Dim PosStartMain As PointF

        WidthMain = 0
        'Main
        PosMain = New PointF With {.X = 0, .Y = HeightFixedLowPos}

        ' Codes 0 to 3 pick plain, bold, italic or bold italic base fonts. After each draw, X
        ' advances by the run's measured width less a third of the width of "B" in that font, so
        ' neighbouring runs overlap by that amount.
        For i As Integer = 0 To PartsMain.GetLength(1) - 1
            CharText = PartsMain(0, i)
            Select Case PartsMain(1, i)
                Case "0"
                    'Normal Font
                    fontToUse = FontNormal
                Case "1"
                    'Normal Font Bold
                    fontToUse = FontNormalBold
                Case "2"
                    'Normal Font Italic
                    fontToUse = FontNormalItalic
                Case "3"
                    'Normal Font Italic Bold
                    fontToUse = FontNormalItalicBold
            End Select
            WidthOfChar = G.MeasureString(CharText, fontToUse).Width
            G.DrawString(CharText, fontToUse, Brush, PosMain)
            Dim prevwidth As Single = G.MeasureString(UCase(TextCharacterForSize), fontToUse).Width * HighLowFactor
            PosMain = New PointF With {.X = PosMain.X + WidthOfChar - prevwidth, .Y = PosMain.Y}
        Next

        'Set MainPos to first letter for high and low part
        PosStartMain = PosMain
        WidthMain = 0
        PosMain = New PointF With {.X = PosStartMain.X, .Y = HeightFixedMidPos}

        ' Same walk as the main loop, but with script fonts at the lowered Y.
        For i As Integer = 0 To PartsMainLow.GetLength(1) - 1
            CharText = PartsMainLow(0, i)
            Select Case PartsMainLow(1, i)
                Case "0"
                    'Sub Font
                    fontToUse = FontSub
                Case "1"
                    'Sub Font Bold
                    fontToUse = FontSubBold
                Case "2"
                    'Sub Font Italic
                    fontToUse = FontSubItalic
                Case "3"
                    'Sub Font Italic Bold
                    fontToUse = FontSubItalicBold
            End Select
            WidthOfChar = G.MeasureString(CharText, fontToUse).Width
            G.DrawString(CharText, fontToUse, Brush, PosMain)
            Dim prevwidth As Single = G.MeasureString(UCase(TextCharacterForSize), fontToUse).Width * HighLowFactor
            PosMain = New PointF With {.X = PosMain.X + WidthOfChar - prevwidth, .Y = PosMain.Y}
        Next

        WidthMain = 0

        'High
        PosMain = New PointF With {.X = PosStartMain.X, .Y = HeightFixedHigPos}

        For i As Integer = 0 To PartsMainHigh.GetLength(1) - 1
            CharText = PartsMainHigh(0, i)
            Select Case PartsMainHigh(1, i)
                Case "0"
                    'Sub Font
                    fontToUse = FontSub
                Case "1"
                    'Sub Font Bold
                    fontToUse = FontSubBold
                Case "2"
                    'Sub Font Italic
                    fontToUse = FontSubItalic
                Case "3"
                    'Sub Font Italic Bold
                    fontToUse = FontSubItalicBold
            End Select
            WidthOfChar = G.MeasureString(CharText, fontToUse).Width
            G.DrawString(CharText, fontToUse, Brush, PosMain)
            Dim prevwidth As Single = G.MeasureString(UCase(TextCharacterForSize), fontToUse).Width * HighLowFactor
            PosMain = New PointF With {.X = PosMain.X + WidthOfChar - prevwidth, .Y = PosMain.Y}
        Next

        ' After an external render this is the bitmap left from an earlier call, or the
        ' constructor's scratch bitmap.
        Return BMP
    End Function

    ''' <summary>
    ''' The new Graphics wraps the freshly rendered bitmap, which BMP also keeps until the next own
    ''' render.
    ''' </summary>
    Public Function GetSymbolGraphics(ByVal Text As String) As Graphics
        Return Graphics.FromImage(GetSymbolBMP(Text))
    End Function

    ''' <summary>
    ''' Column i holds a run's text in row 0 and its style code in row 1: 0 plain, 1 bold, 2 italic,
    ''' 3 bold italic. Example, if no Greek name matches: "&lt;i&gt;p&lt;/i&gt;,AF" gives run "p"
    ''' with 2 and run ",AF" with 0.
    ''' </summary>
    Private Function SplitText(ByVal Text As String) As String(,)
        'Parse Text
        Dim n As Integer = -1
        ' n indexes the current run; starting it at -1 with ChangedCatType True makes the first
        ' pass open run 0 before any character is added.
        Dim result(,) As String = New String(1, 0) {}
        ' Empty text gets one empty run, which the trim at the end removes, so the caller receives
        ' zero columns.
        If Text = "" Then
            n = 0
            result = New String(1, 0) {}
            result(0, 0) = ""
            result(1, 0) = "0"
        Else
            ' One column per character suffices: every run after the first follows a removed tag
            ' of at least three characters, and replacements only shorten the text.
            result = New String(1, Text.Length - 1) {}
            'Direct Text Modifier
            Dim bold As Boolean = False
            Dim italic As Boolean = False
            Dim it As Integer = 0
            Dim RestText As String = Text


            'Try to fetch special characters first
            Dim ChangedCatType As Boolean = True


            ' Each pass either strips the tags at the read position and opens a new run, or
            ' appends one character or one Greek letter to the current run. The tag checks run in
            ' sequence, so several adjacent tags can be consumed in one pass.
            Do
                If Left(RestText, Len(BoldBeginTag)) = BoldBeginTag Then
                    bold = True
                    RestText = Mid(RestText, Len(BoldBeginTag) + 1)
                    ChangedCatType = True
                End If
                If Left(RestText, Len(BoldEndTag)) = BoldEndTag Then
                    bold = False
                    RestText = Mid(RestText, Len(BoldEndTag) + 1)
                    ChangedCatType = True
                End If
                If Left(RestText, Len(ItalicBeginTag)) = ItalicBeginTag Then
                    italic = True
                    RestText = Mid(RestText, Len(ItalicBeginTag) + 1)
                    ChangedCatType = True
                End If
                If Left(RestText, Len(ItalicEndTag)) = ItalicEndTag Then
                    italic = False
                    RestText = Mid(RestText, Len(ItalicEndTag) + 1)
                    ChangedCatType = True
                End If

                If Left(RestText, Len(CommaTag)) = CommaTag Then
                    RestText = "," + Mid(RestText, Len(CommaTag) + 1)
                    ChangedCatType = True
                End If
                If Left(RestText, Len(BracketOpenTag)) = BracketOpenTag Then
                    RestText = "(" + Mid(RestText, Len(BracketOpenTag) + 1)
                    ChangedCatType = True
                End If
                If Left(RestText, Len(BracketCloseTag)) = BracketCloseTag Then
                    RestText = ")" + Mid(RestText, Len(BracketCloseTag) + 1)
                    ChangedCatType = True
                End If

                ' The new run takes the style of the flags after this pass's tags; a run left
                ' empty by two tag passes in a row stays in the array.
                If ChangedCatType Then
                    'if Change of Cat then add new string
                    n += 1
                    result(0, n) = ""
                    If Not bold And Not italic Then
                        result(1, n) = "0"
                    Else
                        If bold And italic Then result(1, n) = "3"
                        If bold And Not italic Then result(1, n) = "1"
                        If Not bold And italic Then result(1, n) = "2"
                    End If

                End If
                If Not ChangedCatType Then
                    'Else add char(s) to string
                    Dim IsFound As Boolean = False
                    If Not ChangedCatType Then
                        ' Greek names are matched only at the read position of the lower-cased
                        ' text, so a key with upper-case letters never matches; the first matching
                        ' key in enumeration order wins and its whole name is consumed.
                        For Each greekKey As String In Greek.Keys
                            'Try to fetch special characters
                            Dim stop_ As Integer = 0
                            stop_ = InStr(LCase(RestText), greekKey)
                            If stop_ = 1 Then
                                Dim addText As String
                                ' If the first source character equals its upper-case form, the
                                ' Greek letter is upper-cased too.
                                If Mid(RestText, stop_, 1) = UCase(Mid(RestText, stop_, 1)) Then
                                    addText = UCase(ChrW(Greek(greekKey)))
                                Else
                                    addText = ChrW(Greek(greekKey))
                                End If
                                result(0, n) = result(0, n) + addText
                                RestText = Mid(RestText, Len(greekKey) + 1)
                                IsFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not IsFound Then
                        result(0, n) = result(0, n) + Left(RestText, 1)
                        RestText = Mid(RestText, 2)
                    End If
                Else
                    'If changed Cat then process all valid substituions
                    ChangedCatType = False
                End If
                If RestText = "" Then Exit Do
            Loop
        End If
        ' A final empty run, as after a closing tag at the end, is dropped; otherwise the array is
        ' cut to the runs used. Example: "<b>x</b>" gives "x" with 1 and then an empty run that is
        ' removed.
        If result(0, n) = "" Then
            ReDim Preserve result(1, n - 1)
        Else
            ReDim Preserve result(1, n)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Adds each run's measured width less a third of the lower-case "b" width in the matching
    ''' weight, then adds one such third back once. Italic codes are measured with the upright font
    ''' of the same weight. Example: runs 30 and 20 wide, "b" 9 wide and bold "b" 10 wide give 27 +
    ''' 17 + 3.33 = 47.33.
    ''' </summary>
    Private Function GetTotalSize(ByVal TextParts(,) As String, ByVal SubFont As Boolean) As Single
        Dim Result As Single = 0

        If Not TextParts Is Nothing Then
            For i As Integer = 0 To TextParts.GetLength(1) - 1
                Dim charText As String = TextParts(0, i)
                Dim charType As String = TextParts(1, i)

                Select Case charType
                    Case "0", "2"
                        If SubFont Then
                            Result = Result + G.MeasureString(charText, FontSub).Width - CharSizeSubLow.Width * 1 / 3
                        Else
                            Result = Result + G.MeasureString(charText, FontNormal).Width - CharSizeNormalLow.Width * 1 / 3
                        End If
                    Case "1", "3"
                        If SubFont Then
                            Result = Result + G.MeasureString(charText, FontSubBold).Width - CharSizeSubLowBold.Width * 1 / 3
                        Else
                            Result = Result + G.MeasureString(charText, FontNormalBold).Width - CharSizeNormalLowBold.Width * 1 / 3
                        End If
                End Select
            Next
        End If

        If SubFont Then
            Result += CharSizeSubLowBold.Width * 1 / 3
        Else
            Result += CharSizeNormalLowBold.Width * 1 / 3
        End If

        Return Result
    End Function

    ''' <summary>
    ''' SplitText uses each key of Greek as a name to find in the text and each value as the
    ''' character code passed to ChrW.
    ''' </summary>
    Private Sub InitGreek()
        Greek = EnumWrapper.GetNameValueDictionary(GetType(Greek), False)
    End Sub

    ''' <summary>
    ''' Returns renderer markup, where "_" starts the subscript and "^" the superscript, or HTML
    ''' with &lt;sub&gt;/&lt;sup&gt;. Example: LpAF gives "L_&lt;i&gt;p&lt;/i&gt;,AF", drawn as L
    ''' with an italic subscript p followed by ",AF". Symbols without a case give empty text, which
    ''' GetHTMLCode still wraps in a span.
    ''' </summary>
    Private Function GetTextFromList(ByVal Symbol As SpecialSymbol, ByVal HTML As Boolean) As String
        Dim result As String = ""
        Dim HTMLCharacter As String = ""
        Dim textGreek As String = EnumWrapper.GetNameOfValue(GetType(SpecialSymbol), Symbol, False, False, False)
        Select Case Symbol
            Case SpecialSymbol.LpAFmax
                result = "L_<i>p</i>,AFmax"
                HTMLCharacter = "L<sub><i>p</i>,AFmax</sub>"
            Case SpecialSymbol.LpCFmax
                result = "L_<i>p</i>,CFmax"
                HTMLCharacter = "L<sub><i>p</i>,CFmax</sub>"
            Case SpecialSymbol.LpZFmax
                result = "L_<i>p</i>,ZFmax"
                HTMLCharacter = "L<sub><i>p</i>,ZFmax</sub>"
            Case SpecialSymbol.LpASmax
                result = "L_<i>p</i>,ASmax"
                HTMLCharacter = "L<sub><i>p</i>,ASmax</sub>"
            Case SpecialSymbol.LpCSmax
                result = "L_<i>p</i>,CSmax"
                HTMLCharacter = "L<sub><i>p</i>,CSmax</sub>"
            Case SpecialSymbol.LpZSmax
                result = "L_<i>p</i>,ZSmax"
                HTMLCharacter = "L<sub><i>p</i>,ZSmax</sub>"
            Case SpecialSymbol.LpAF
                result = "L_<i>p</i>,AF"
                HTMLCharacter = "L<sub><i>p</i>,AF</sub>"
            Case SpecialSymbol.LpCF
                result = "L_<i>p</i>,CF"
                HTMLCharacter = "L<sub><i>p</i>,CF</sub>"
            Case SpecialSymbol.LpZF
                result = "L_<i>p</i>,ZF"
                HTMLCharacter = "L<sub><i>p</i>,ZF</sub>"
            Case SpecialSymbol.LpAPeak
                result = "L_<i>p</i>,APeak"
                HTMLCharacter = "L<sub><i>p</i>,APeak</sub>"
            Case SpecialSymbol.LpCPeak
                result = "L_<i>p</i>,CPeak"
                HTMLCharacter = "L<sub><i>p</i>,CPeak</sub>"
            Case SpecialSymbol.LpZPeak
                result = "L_<i>p</i>,ZPeak"
                HTMLCharacter = "L<sub><i>p</i>,ZPeak</sub>"
            Case SpecialSymbol.LEA
                result = "L_<i>E</i>,A"
                HTMLCharacter = "L<sub><i>E</i>,A</sub>"
            Case SpecialSymbol.LEC
                result = "L_<i>E</i>,C"
                HTMLCharacter = "L<sub><i>E</i>,C</sub>"
            Case SpecialSymbol.LEZ
                result = "L_<i>E</i>,Z"
                HTMLCharacter = "L<sub><i>E</i>,Z</sub>"
            Case SpecialSymbol.LWA
                result = "L_<i>W</i>,A"
                HTMLCharacter = "L<sub><i>W</i>,A</sub>"
            Case SpecialSymbol.LWC
                result = "L_<i>W</i>,C"
                HTMLCharacter = "L<sub><i>W</i>,C</sub>"
            Case SpecialSymbol.LWZ
                result = "L_<i>W</i>,Z"
                HTMLCharacter = "L<sub><i>W</i>,Z</sub>"
            Case SpecialSymbol.r2
                result = "r^2"
                HTMLCharacter = "r<sup>2</sup>"
        End Select
        If HTML Then
            Return GetHTMLCode(HTMLCharacter)
        Else
            Return result
        End If
    End Function

    ''' <summary>
    ''' Provides functionality to parse special High, Low and Normal characters.
    ''' </summary>
    Private Class ParsedText
        ''' <summary>
        ''' Represents the high token of this class.
        ''' </summary>
        Public Const high As String = "^"
        ''' <summary>
        ''' Represents the low token of this class.
        ''' </summary>
        Public Const low As String = "_"
        ''' <summary>
        ''' Gets or sets the content of the high part of the unparsed text.
        ''' </summary>
        Public Property HighText As String = ""
        ''' <summary>
        ''' Gets or sets the content of the main part of the unparsed text.
        ''' </summary>
        Public Property MainText As String = ""
        ''' <summary>
        ''' Gets or sets the content of the low part of the unparsed text.
        ''' </summary>
        Public Property LowText As String = ""
        ''' <summary>
        ''' Gets or sets a value which defines, if the width of a drawn text is using capital letters for calculations.
        ''' </summary>
        Public Property MeasureUppercase As Boolean = True
        ''' <summary>
        ''' Creates a new object which splits the parts of an text into high, main and low.
        ''' </summary>
        ''' <param name="Text">The text to split.</param>
        Public Sub New(ByVal Text As String)
            MyBase.New()
            Parse(Text)
        End Sub
        ''' <summary>
        ''' Parses the object from the given text.
        ''' </summary>
        ''' <param name="Text">The text to split.</param>
        Public Sub Parse(ByVal Text As String)
            ' Splits at the first "_" and the first "^": text before the earlier marker is the
            ' main part, and each marker's part runs to the other marker or to the end; later
            ' markers stay in the text. Examples: "A^b_c" and "A_c^b" both give main "A", high
            ' "b", low "c"; "r^2" gives main "r", high "2".
            Dim shownText As String = Text
            Dim countLow As Integer = InStr(shownText, low)
            Dim countHigh As Integer = InStr(shownText, high)
            If countLow > 0 And countHigh > 0 Then
                'Low and high -> check if low before high
                If countLow > countHigh Then
                    'High then low
                    MainText = Left(shownText, countHigh - 1)
                    HighText = Mid(shownText, countHigh + 1, countLow - countHigh - 1)
                    LowText = Mid(shownText, countLow + 1)
                Else
                    'Low then high
                    MainText = Left(shownText, countLow - 1)
                    HighText = Mid(shownText, countHigh + 1)
                    LowText = Mid(shownText, countLow + 1, countHigh - countLow - 1)
                End If
            Else
                If countLow = 0 And countHigh > 0 Then
                    'Only high
                    MainText = Left(shownText, countHigh - 1)
                    HighText = Mid(shownText, countHigh + 1)
                    LowText = ""
                Else
                    If countLow > 0 And countHigh = 0 Then
                        'Only low
                        MainText = Left(shownText, countLow - 1)
                        HighText = ""
                        LowText = Mid(shownText, countLow + 1)
                    Else
                        'No special symbol
                        MainText = shownText
                        HighText = ""
                        LowText = ""
                    End If
                End If
            End If
        End Sub
    End Class

End Class
