' Settings for a label's marker symbol, plus a shared helper that draws one font character centred
' in a square bitmap. GetImage measures the character with a 10-point probe font, scales the font
' so that the larger measured side fits the requested width, and draws the character anti-aliased
' at the bitmap centre. Every instance and every call share one FontFactory for font lookup.
Imports System.Drawing
Imports Elribex.Foundation.Basics.Fonts

Namespace DrawLabel

    Public Class DrawLabelSymbol

        Public Property Size As New SizeF(10, 10)
        Public RotationAngle As Double = 0

        Public Property Fontname As String = "Symbol"
        Public Property Fontstyle As FontStyle = FontStyle.Regular
        Public Property SymbolText As String = String.Empty

        Public Property FillBrush As Brush = New SolidBrush(Color.Cyan)
        Public Property OutlinePen As Pen = New Pen(Color.DarkCyan, 1)

        Public Property Fill As Boolean = True
        Public Property Outline As Boolean = False

        Public Property Shift As PointF = New PointF(0, 0)

        Public Property VectorShape As VectorShape = Global.Elribex.Foundation.Drawing.DrawLabel.VectorShape.FontCharacter

        ''' <summary>
        ''' Shared across all instances, so each GetImage call resolves fonts through the same
        ''' factory.
        ''' </summary>
        Private Shared FF As New FontFactory

        Public Shared Function GetImage(CharacterCode As Integer, Fontname As String, Fontstyle As System.Drawing.FontStyle, width As Integer, Color As Color) As Bitmap
            ' Dividing an Integer with / gives a Double, and assigning it to an Integer rounds
            ' half to even: a width of 15 gives 7.5, which becomes 8, while 13 gives 6.5, which
            ' becomes 6.
            Dim MidWidth As Integer = width / 2
            Dim IMG As Bitmap = New Bitmap(width, width)
            Dim BR As Brush = New SolidBrush(Color)

            Dim SymbolFont As Font = FF.GetFontOrDefault(Fontname, 10, Fontstyle, GraphicsUnit.Point)
            Dim G As Graphics = Graphics.FromImage(IMG)
            G.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

            ' ChrW accepts only one UTF-16 code unit and throws ArgumentException for codes
            ' outside -32768 to 65535.
            Dim CharString As String = ChrW(CharacterCode)

            Dim sf As StringFormat = New StringFormat(StringFormatFlags.NoClip)
            sf.LineAlignment = StringAlignment.Center
            sf.Alignment = StringAlignment.Center

            Dim MeaseuredSize As SizeF = G.MeasureString(CharString, SymbolFont)
            ' Dividing by 10 gives the character's size per point of the probe font. For example,
            ' a 14 by 16 measurement gives MaxSize 1.6, and with width 32 the font becomes 32 /
            ' 1.6 = 20 points.
            Dim MaxSize As Single = Math.Max(MeaseuredSize.Width, MeaseuredSize.Height) / 10
            SymbolFont = FF.GetFontOrDefault(Fontname, width / MaxSize, Fontstyle, GraphicsUnit.Point)

            ' Centre alignment on both axes, drawn at the midpoint, places the glyph's measured
            ' box in the middle of the square; NoClip lets any overhang be drawn instead of cut
            ' off.
            G.DrawString(CharString, SymbolFont, BR, MidWidth, MidWidth, sf)

            ' The format, graphics and brush are released here, but the bitmap is returned to the
            ' caller, who then owns it and must dispose it.
            sf.Dispose()
            G.Dispose()
            BR.Dispose()

            Return IMG
        End Function

    End Class

End Namespace
