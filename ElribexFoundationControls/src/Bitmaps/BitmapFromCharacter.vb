' Renders one character, chosen by its code point, into a new bitmap, either as theme-coloured
' text or as a filled and outlined glyph path, and also supplies the glyph as a path list for
' Elements.ScaleBMP. Both CharacterBMP overloads measure the character at 10 pixels and scale the
' font size linearly to the target height. They then rotate about the centre of the drawing area
' through the Graphics transform and place the text with fractional shifts. They dispose their
' fonts, brushes and Graphics before returning, and the caller owns the bitmap.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Elribex.Foundation.Basics.Fonts

Namespace Elribex.Foundation.Controls.Bitmaps
    Public MustInherit Class BitmapFromCharacter
        Private Shared Factory As New FontFactory
        Public Shared Function CharacterBMP(ByVal Settings As BitmapGenerationSettings) As Bitmap
            Dim CharacterChar As String = ChrW(Settings.CharacterCode)
            Dim FontObj As Font = Nothing
            Dim Transformator As New Matrix
            Dim Position As New Matrix
            Dim Rotator As New Matrix
            Dim formWidth, formHeight As Integer
            formWidth = Settings.Width
            formHeight = Settings.Height
            Dim fBrush As Brush = Nothing
            Dim bmpBase As New Bitmap(formWidth, formHeight)
            Dim g As Graphics = Elements.GraphicContext(bmpBase)
            g.SmoothingMode = SmoothingMode.HighQuality
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            g.Clear(Color.Transparent)

            Dim fw, fh As Single
            fw = formWidth - 1
            fh = formHeight - 1

            ' Without FormStretchY the area is a square of the bitmap's height: in a 100 x 50
            ' bitmap fw = fh = 49, the centre is (24.5, 24.5) and the character stays in the left
            ' square.
            If Not Settings.FormStretchY Then
                fw = fh
            End If

            Dim center As New PointF(fw / 2.0F, fh / 2.0F)

            Rotator.RotateAt(Settings.CharacterRotation, center)

            FontObj = New Font(Settings.CharacterFont.FontFamily, 10.0F, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim cHeight As Single = g.MeasureString(CharacterChar, FontObj).Height
            Dim cWidth As Single = g.MeasureString(CharacterChar, FontObj).Width

            ' Measured height grows in proportion to font size, so for a 65-pixel bitmap (fh = 64)
            ' and a 10 px height of 16 the size is 64 / 16 * 10 = 40 px, before CharacterScale
            ' multiplies it.
            Dim FontSize As Single = fh / cHeight * 10.0F

            FontSize = FontSize * Settings.CharacterScale

            FontObj.Dispose()
            FontObj = New Font(Settings.CharacterFont.FontFamily, FontSize, FontStyle.Regular, GraphicsUnit.Pixel)
            cHeight = g.MeasureString(CharacterChar, FontObj).Height
            cWidth = g.MeasureString(CharacterChar, FontObj).Width

            ' Centres the measured text box, then offsets it by CharacterShiftX and
            ' CharacterShiftY as fractions of the area, so 0.25 on a 49-pixel width moves it about
            ' 12 pixels right.
            Dim drawingOrigin As New PointF((fw - cWidth) / 2.0F + Settings.CharacterShiftX * fw, (fh - cHeight) / 2.0F + Settings.CharacterShiftY * fh)

            ' The rotation is set on the Graphics before DrawString so the text turns about the
            ' area centre while the origin stays in unrotated coordinates.
            g.Transform = Rotator

            fBrush = New SolidBrush(Settings.ColorTheme.GetThemeColor(Settings.CharacterColor, Settings.ColorTransformation))

            g.DrawString(CharacterChar, FontObj, fBrush, drawingOrigin)
            fBrush.Dispose()
            FontObj.Dispose()
            Transformator.Dispose()
            Position.Dispose()
            Rotator.Dispose()
            g.Dispose()
            Return bmpBase
        End Function
        ''' <summary>
        ''' Same sizing and placement as the settings overload, but without subtracting one from the
        ''' size, and the glyph becomes a path that is filled with FillBrush, outlined with
        ''' OutlinePen, or both.
        ''' </summary>
        Public Shared Function CharacterBMP(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Child As BitmapChildDefinition) As Bitmap
            Dim CharacterChar As String = ChrW(Child.CharacterCode)
            Dim FontObj As Font = Nothing
            Dim Transformator As New Matrix
            Dim Position As New Matrix
            Dim Rotator As New Matrix
            Dim formWidth, formHeight As Single

            Dim bmpBase As New Bitmap(Width, Height)
            Dim g As Graphics = Elements.GraphicContext(bmpBase)
            formWidth = Width
            formHeight = Height
            If Not Child.FormStretchY Then
                formWidth = formHeight
            End If


            Dim Center As New PointF(formWidth / 2.0F, formHeight / 2.0F)

            Rotator.RotateAt(Child.FormRotation, Center)

            FontObj = Factory.GetFontOrDefault(Child.CharacterFontname, 10.0F, Child.CharacterFontStyle, GraphicsUnit.Pixel)
            Dim cHeight As Single = g.MeasureString(CharacterChar, FontObj).Height
            Dim cWidth As Single = g.MeasureString(CharacterChar, FontObj).Width

            Dim FontSize As Single = formHeight / cHeight * 10.0F

            FontSize *= Child.FormScale

            FontObj.Dispose()
            FontObj = New Font(Child.CharacterFontname, FontSize, Child.CharacterFontStyle, GraphicsUnit.Pixel)
            cHeight = g.MeasureString(CharacterChar, FontObj).Height
            cWidth = g.MeasureString(CharacterChar, FontObj).Width

            Dim drawingOrigin As New PointF((formWidth - cWidth) / 2.0F + Child.FormShiftX * formWidth, (formHeight - cHeight) / 2.0F + Child.FormShiftY * formHeight)

            g.Transform = Rotator

            Dim drawingPath As New GraphicsPath()
            ' AddString takes the style as an integer, hence the CInt; the path is built in pixel
            ' coordinates and g.Transform rotates it when drawn.
            drawingPath.AddString(CharacterChar, FontObj.FontFamily, CInt(FontObj.Style), FontSize, drawingOrigin, StringFormat.GenericDefault)
            drawingPath.CloseAllFigures()

            ' Fill precedes outline so the outline is not covered; with neither flag set nothing
            ' is drawn.
            If Child.FormFill Then
                g.FillPath(FillBrush, drawingPath)
            End If
            If Child.FormOutline Then
                g.DrawPath(OutlinePen, drawingPath)
            End If
            drawingPath.Dispose()
            FontObj.Dispose()
            Transformator.Dispose()
            Position.Dispose()
            Rotator.Dispose()
            g.Dispose()
            Return bmpBase
        End Function

        ''' <summary>
        ''' Uses a fixed layout instead of measuring: em size is three quarters of h and the origin
        ''' is (w/8, h/16), so a 64 x 64 area gives a 48-unit glyph starting at (8, 4). Only the
        ''' font family is used and the style is always regular.
        ''' </summary>
        Public Shared Function Path_Character(ByVal w As Single, ByVal h As Single, ByVal Child As BitmapChildDefinition) As List(Of GraphicsPath)
            Dim outputPaths As New List(Of GraphicsPath)
            Dim myFont As System.Drawing.Font
            myFont = Factory.GetFontOrDefault(Child.CharacterFontname, 10.0F, FontStyle.Regular, GraphicsUnit.Point)
            Dim TXP As New PointF(w / 8, ((h / 16)))

            Dim gfxPath As New GraphicsPath
            gfxPath.AddString(ChrW(Child.CharacterCode), myFont.FontFamily, FontStyle.Regular, CSng(h * (3 / 4)), TXP, StringFormat.GenericDefault)
            gfxPath.CloseAllFigures()
            outputPaths.Add(gfxPath)
            Return outputPaths
        End Function
        Public Shared Function BMP_Character(ByVal Width As Integer, ByVal Height As Integer, ByVal OutlinePen As Pen, ByVal FillBrush As Brush, ByVal Scaling As BitmapChildDefinition) As Bitmap
            Dim w, h As Single
            w = Width
            h = Height
            Dim outputPaths As List(Of GraphicsPath) = Path_Character(w, h, Scaling)
            Return Elements.ScaleBMP(outputPaths, w, h, OutlinePen, FillBrush, Scaling)
        End Function
    End Class
End Namespace
