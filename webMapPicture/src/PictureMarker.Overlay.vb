' Draws the current picture's markers onto a transparent overlay bitmap and shows it as the
' picture box's Image, above the photo held in BackgroundImage. It also handles the marker grid
' and the marker editing controls. Marker positions and sizes are stored as fractions of the image
' size, so NewOverlay scales them to pixels on every redraw. The grid handlers pick CurrentMarker,
' and the edit handlers change it and set CurrentPicture.Dirty before calling NewMarker.
' InternalCall is checked first so that changes the code makes to the controls itself are ignored.
Imports Elribex.Foundation.Basics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    ''' <summary>
    ''' Rebuilds the whole overlay from scratch, so stale shapes never remain. When
    ''' Onlycurrentmarker is True, the new bitmap holds only CurrentMarker and the other markers
    ''' disappear from view until the next full redraw.
    ''' </summary>
    Private Sub NewOverlay(Optional Onlycurrentmarker As Boolean = False)

        ' Without a loaded picture and its bitmap there is nothing to annotate, so the current
        ' overlay is left unchanged.
        If CurrentPicture Is Nothing Then Exit Sub
        If CurrentPicture.BMP Is Nothing Then Exit Sub

        Dim MarkerPen As Pen = Nothing
        Dim BrushBackground As Brush = Nothing
        Dim BrushLabel As Brush = Nothing
        Dim mFont As System.Drawing.Font = Nothing

        ' No overlay is drawn over an indexed-colour background, and picPicture.Image stays as it
        ' was.
        If picPicture.BackgroundImage.PixelFormat.HasFlag(PixelFormat.Indexed) = False Then

            Dim PointDest As PointF
            PointDest = New PointF

            ' The overlay size is taken from the picture box's current Image, not from the
            ' background, so Image must already hold a bitmap. A new Bitmap starts fully
            ' transparent, which lets the photo show through.
            Dim myBitmap As New Bitmap(picPicture.Image.Width, picPicture.Image.Height)
            Dim g As Graphics = Graphics.FromImage(myBitmap)

            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            g.TextContrast = 5

            If CurrentPicture IsNot Nothing Then

                ' The legend is drawn before the markers, so markers that overlap it paint on top.
                If CurrentPicture.TagLegend.ShowLegend Then
                    ShowLegend(g)
                End If

                For Each Marker As HiMarker In CurrentPicture.Markers
                    ' Draws every marker, or only the one that is the same object as CurrentMarker
                    ' when the flag is set.
                    If (Onlycurrentmarker = True AndAlso Marker Is CurrentMarker) OrElse Onlycurrentmarker = False Then
                        MarkerPen = New Pen(Marker.Color, Marker.DrawWidth)
                        ' Alpha 48 gives a faint shape fill. The label background at alpha 200 is
                        ' nearly opaque so the name stays readable.
                        BrushBackground = New SolidBrush(Color.FromArgb(48, Marker.Color))
                        BrushLabel = New SolidBrush(Color.FromArgb(200, Marker.Color))
                        ' These defaults are written back into the marker itself, not only used
                        ' for this drawing.
                        If Marker.FontSizePoints < 1.0 Then Marker.FontSizePoints = 10
                        If Marker.FontFamily = "" Then Marker.FontFamily = "Arial"
                        ' The point size is divided by PictureScaler and rounded to a whole
                        ' number. For example, 12 pt with a scaler of 2 gives a 6 pt font.
                        mFont = New Font(Marker.FontFamily,
                                    CInt(Marker.FontSizePoints / PictureScaler),
                                    GraphicsUnit.Point)
                        ' L and T are the marker's centre in overlay pixels, and W and H are its
                        ' full extent. For example, LeftFraction 0.25 on an 800 px wide image
                        ' gives L = 200.
                        Dim L As Integer = Marker.LeftFraction * picPicture.Image.Width
                        Dim T As Integer = Marker.TopFraction * picPicture.Image.Height
                        Dim W As Integer = Marker.Width * picPicture.Image.Width
                        Dim H As Integer = Marker.Height * picPicture.Image.Height

                        ' In numbering mode each marker is drawn as its index number inside a
                        ' circle with a fixed 2 px pen, and the shape and name are ignored. The
                        ' pen and label brush are replaced, so the first ones are disposed here.
                        If CurrentPicture.UseNumbering Then
                            MarkerPen.Dispose()
                            MarkerPen = New Pen(Marker.Color, 2)
                            BrushLabel.Dispose()
                            BrushLabel = New SolidBrush(Marker.Color)
                            ' This first value of W and H is overwritten below. The circle size
                            ' comes from the text height instead.
                            W = 0.025 * picPicture.Image.Width
                            H = W
                            Dim TextFont As Font = mFont

                            Dim NumberSize As PointF = g.MeasureString(Trim(Marker.Index.ToString), TextFont)
                            ' The circle diameter is 1.5 times the number's text height. For
                            ' example, text 20 px high gives a 30 px circle.
                            H = 1.5 * NumberSize.Y
                            W = H

                            ' Places the number's top-left corner around the point (L, T). A
                            ' position value not listed here keeps PointDest from the previous
                            ' marker, or (0, 0) for the first one.
                            Select Case Marker.MarkerPosition
                                Case "center"
                                    PointDest = New PointF(L - NumberSize.X / 2.0F, T - NumberSize.Y \ 2)
                                Case "bottom"
                                    PointDest = New PointF(L - NumberSize.X / 2.0F, T + H / 2 + NumberSize.Y / 2)
                                Case "top"
                                    PointDest = New PointF(L - NumberSize.X / 2.0F, T - H / 2 - 3 * NumberSize.Y / 2)
                                Case "left"
                                    PointDest = New PointF(L - W / 2 - NumberSize.X - NumberSize.Y \ 2, T - NumberSize.Y \ 2)
                                Case "right"
                                    PointDest = New PointF(L + W / 2 + NumberSize.Y \ 2, T - NumberSize.Y \ 2)
                                Case "topright"
                                    PointDest = New PointF(L + W / 2 + NumberSize.Y \ 2, T - H / 2 - 3 * NumberSize.Y / 2)
                                Case "topleft"
                                    PointDest = New PointF(L - W / 2 - NumberSize.X - NumberSize.Y \ 2, T - H / 2 - 3 * NumberSize.Y / 2)
                                Case "bottomright"
                                    PointDest = New PointF(L + W / 2 + NumberSize.Y \ 2, T + H / 2 + NumberSize.Y / 2)
                                Case "bottomleft"
                                    PointDest = New PointF(L - W / 2 - NumberSize.X - NumberSize.Y \ 2, T + H / 2 + NumberSize.Y / 2)

                            End Select

                            If HiTagSymbolsShow Then
                                ' The circle is centred on the centre of the number text. For
                                ' "center" with a 30 px circle and 20 px high text, the top-left
                                ' corner works out to (L - 15, T - 15), so the circle sits evenly
                                ' around the marker point.
                                g.DrawEllipse(MarkerPen, PointDest.X - W \ 2 + NumberSize.X / 2, PointDest.Y - H \ 2 + NumberSize.Y \ 2, W, W)
                                If Marker.FillMode = "1" Then g.FillEllipse(BrushBackground,
                                                                        PointDest.X - W \ 2 + NumberSize.X / 2,
                                                                        PointDest.Y - H \ 2 + NumberSize.Y \ 2, W, W)
                            End If

                            If HiTagLabelsShow Then g.DrawString(Trim(Marker.Index.ToString), TextFont,
                                            BrushLabel,
                                            PointDest)

                        Else

                            ' In this mode every shape is laid out around the centre (L, T) using
                            ' W and H. A shape name not listed here draws nothing, but its label
                            ' is still placed.
                            If HiTagSymbolsShow Then
                                Select Case Marker.Shape
                                    ' rod m Kreis
                                    Case "Circle"
                                        g.DrawEllipse(MarkerPen, L - W \ 2, T - H \ 2, W, H)
                                        If Marker.FillMode = "1" Then g.FillEllipse(BrushBackground, L - W \ 2, T - H \ 2, W, H)
                                    Case "Diamond"
                                        ' The fifth point repeats the first so that DrawLines
                                        ' closes the outline.
                                        Dim myPoints(4) As Point
                                        myPoints(0) = New Point(L - W / 2, T)
                                        myPoints(1) = New Point(L, T - H / 2)
                                        myPoints(2) = New Point(L + W / 2, T)
                                        myPoints(3) = New Point(L, T + H / 2)
                                        myPoints(4) = New Point(L - W / 2, T)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then
                                            g.FillPolygon(BrushBackground, myPoints)
                                        End If
                                    ' Triangle2 has its base at the bottom and its apex at the
                                    ' top. Triangle1 below is the mirror image, with its apex at
                                    ' the bottom.
                                    Case "Triangle2"
                                        Dim myPoints(3) As Point
                                        myPoints(0) = New Point(L - W / 2, T + H \ 2)
                                        myPoints(1) = New Point(L + W / 2, T + H \ 2)
                                        myPoints(2) = New Point(L, T - H \ 2)
                                        myPoints(3) = New Point(L - W / 2, T + H \ 2)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                    Case "Triangle1"
                                        Dim myPoints(3) As Point
                                        myPoints(0) = New Point(L - W / 2, T - H \ 2)
                                        myPoints(1) = New Point(L + W / 2, T - H \ 2)
                                        myPoints(2) = New Point(L, T + H \ 2)
                                        myPoints(3) = New Point(L - W / 2, T - H \ 2)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                    ' A plus-shaped outline. Each arm is W\10 or H\10 to each side
                                    ' of the centre line, so its thickness is about a fifth of the
                                    ' marker size.
                                    Case "Cross"
                                        Dim WQ As Integer = W \ 10
                                        Dim HQ As Integer = H \ 10
                                        Dim WH As Integer = W \ 2
                                        Dim HH As Integer = H \ 2
                                        Dim myPoints(13) As Point
                                        myPoints(0) = New Point(L - WH, T - HQ)
                                        myPoints(1) = New Point(L - WH, T + HQ)
                                        myPoints(2) = New Point(L - WQ, T + HQ)
                                        myPoints(3) = New Point(L - WQ, T + HH)
                                        myPoints(4) = New Point(L + WQ, T + HH)
                                        myPoints(5) = New Point(L + WQ, T + HQ)
                                        myPoints(6) = New Point(L + WH, T + HQ)
                                        myPoints(7) = New Point(L + WH, T - HQ)
                                        myPoints(8) = New Point(L + WQ, T - HQ)
                                        myPoints(9) = New Point(L + WQ, T - HH)
                                        myPoints(10) = New Point(L - WQ, T - HH)
                                        myPoints(11) = New Point(L - WQ, T - HQ)
                                        myPoints(12) = New Point(L - WH, T - HQ)
                                        myPoints(13) = New Point(L - WH, T - HQ)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                    ' The tip of the arrow sits at the marker point (L, T). The
                                    ' shaft covers the left half of the box, and the head spans
                                    ' from L - W/4 to the tip.
                                    Case "Arrow right"
                                        Dim myPoints(7) As Point
                                        myPoints(0) = New Point(L - W / 2, T - H \ 8)
                                        myPoints(1) = New Point(L - W / 4, T - H \ 8)
                                        myPoints(2) = New Point(L - W / 4, T - H * 2 \ 8)
                                        myPoints(3) = New Point(L, T)
                                        myPoints(4) = New Point(L - W / 4, T + H * 2 \ 8)
                                        myPoints(5) = New Point(L - W / 4, T + H \ 8)
                                        myPoints(6) = New Point(L - W / 2, T + H \ 8)
                                        myPoints(7) = New Point(L - W / 2, T - H \ 8)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                    Case "Arrow left"
                                        Dim myPoints(7) As Point
                                        ' Negating W mirrors the right-arrow outline, so the shaft
                                        ' lies to the right and the tip still touches (L, T).
                                        W = 0 - W
                                        myPoints(0) = New Point(L - W / 2, T - H \ 8)
                                        myPoints(1) = New Point(L - W / 4, T - H \ 8)
                                        myPoints(2) = New Point(L - W / 4, T - H \ 4)
                                        myPoints(3) = New Point(L, T)
                                        myPoints(4) = New Point(L - W / 4, T + H \ 4)
                                        myPoints(5) = New Point(L - W / 4, T + H \ 8)
                                        myPoints(6) = New Point(L - W / 2, T + H \ 8)
                                        myPoints(7) = New Point(L - W / 2, T - H \ 8)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                        ' W is restored because the label placement and MoveQsTo
                                        ' below need the real, positive width.
                                        W = 0 - W
                                    Case "Arrow up"
                                        Dim myPoints(7) As Point
                                        ' Negating H turns the downward arrow upside down, so the
                                        ' tip still sits at (L, T) and the shaft lies below it. H
                                        ' is restored after drawing for the same reason as W
                                        ' above.
                                        H = 0 - H
                                        myPoints(0) = New Point(L - W / 8, T - H \ 2)
                                        myPoints(1) = New Point(L + W / 8, T - H \ 2)
                                        myPoints(2) = New Point(L + W / 8, T - H \ 4)
                                        myPoints(3) = New Point(L + W / 4, T - H \ 4)
                                        myPoints(4) = New Point(L, T)
                                        myPoints(5) = New Point(L - W / 4, T - H \ 4)
                                        myPoints(6) = New Point(L - W / 8, T - H \ 4)
                                        myPoints(7) = New Point(L - W / 8, T - H \ 2)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                        H = 0 - H
                                    ' Here the shaft lies above the point and the tip points down
                                    ' onto (L, T).
                                    Case "Arrow down"
                                        Dim myPoints(7) As Point
                                        myPoints(0) = New Point(L - W / 8, T - H \ 2)
                                        myPoints(1) = New Point(L + W / 8, T - H \ 2)
                                        myPoints(2) = New Point(L + W / 8, T - H \ 4)
                                        myPoints(3) = New Point(L + W / 4, T - H \ 4)
                                        myPoints(4) = New Point(L, T)
                                        myPoints(5) = New Point(L - W / 4, T - H \ 4)
                                        myPoints(6) = New Point(L - W / 8, T - H \ 4)
                                        myPoints(7) = New Point(L - W / 8, T - H \ 2)
                                        g.DrawLines(MarkerPen, myPoints)
                                        If Marker.FillMode = "1" Then g.FillPolygon(BrushBackground, myPoints)
                                    Case "Rectangle"
                                        g.DrawRectangle(MarkerPen, L - W \ 2, T - H \ 2, W, H)
                                        If Marker.FillMode = "1" Then g.FillRectangle(BrushBackground, L - W \ 2, T - H \ 2, W, H)
                                End Select
                            End If

                            ' With symbols shown, the name is placed outside the shape's box, with
                            ' a gap of half the text height. For "top", the text's bottom edge
                            ' lands half a line above T - H/2. For "right", the text starts half a
                            ' line to the right of L + W/2.
                            If HiTagLabelsShow Then
                                Dim NameSize As PointF = g.MeasureString(Marker.MarkerName, mFont)
                                If HiTagSymbolsShow Then
                                    Select Case Marker.MarkerPosition
                                        Case "center"
                                            PointDest = New PointF(L - NameSize.X / 2.0F, T - NameSize.Y \ 2)
                                        Case "bottom"
                                            PointDest = New PointF(L - NameSize.X / 2.0F, T + H / 2 + NameSize.Y / 2)
                                        Case "top"
                                            PointDest = New PointF(L - NameSize.X / 2.0F, T - H / 2 - 3 * NameSize.Y / 2)
                                        Case "left"
                                            PointDest = New PointF(L - W / 2 - NameSize.X - NameSize.Y \ 2, T - NameSize.Y \ 2)
                                        Case "right"
                                            PointDest = New PointF(L + W / 2 + NameSize.Y \ 2, T - NameSize.Y \ 2)
                                        Case "topright"
                                            PointDest = New PointF(L + W / 2 + NameSize.Y \ 2, T - H / 2 - 3 * NameSize.Y / 2)
                                        Case "topleft"
                                            PointDest = New PointF(L - W / 2 - NameSize.X - NameSize.Y \ 2, T - H / 2 - 3 * NameSize.Y / 2)
                                        Case "bottomright"
                                            PointDest = New PointF(L + W / 2 + NameSize.Y \ 2, T + H / 2 + NameSize.Y / 2)
                                        Case "bottomleft"
                                            PointDest = New PointF(L - W / 2 - NameSize.X - NameSize.Y \ 2, T + H / 2 + NameSize.Y / 2)
                                    End Select
                                Else
                                    ' Without symbols, there is no shape to avoid, so the name is
                                    ' centred on the marker point.
                                    PointDest = New PointF(L - NameSize.X / 2.0F, T - NameSize.Y \ 2)
                                End If

                                ' The label background is shifted left by a quarter of the width
                                ' of an "a" so the first glyph does not touch its edge.
                                g.FillRectangle(BrushLabel, PointDest.X - g.MeasureString("a", mFont).Width / 4,
                                            PointDest.Y,
                                            NameSize.X,
                                            NameSize.Y)

                                Dim BrushText As Brush = Nothing
                                ' Picks white or black text to contrast with the label background.
                                ' A colour name containing "Dark" gives white, one containing
                                ' "Light" gives black, and the five listed names give white. Any
                                ' other name gives black.
                                If InStr(Marker.Colorname, "Dark") <> 0 Then
                                    BrushText = Brushes.White
                                ElseIf InStr(Marker.Colorname, "Light") <> 0 Then
                                    BrushText = Brushes.Black
                                Else
                                    Select Case Marker.Colorname
                                        Case "Blue", "Red", "Salmon", "Green", "Magenta"
                                            BrushText = Brushes.White
                                        Case Else
                                            BrushText = Brushes.Black
                                    End Select
                                End If
                                g.DrawString(Marker.MarkerName,
                                        mFont, BrushText,
                                        PointDest)
                            End If

                        End If

                        ' MoveQsTo receives the marker's pixel centre and size, which are the same
                        ' values the shape was drawn with.
                        If Marker Is CurrentMarker AndAlso HighlightMarker = True Then
                            MoveQsTo(L, T, W, H)
                        End If
                        ' Disposes the objects created for this marker in this pass. The text
                        ' brushes are shared stock brushes and are not disposed.
                        MarkerPen.Dispose()
                        BrushBackground.Dispose()
                        BrushLabel.Dispose()
                        mFont.Dispose()
                    End If
                Next
            End If
            g.Flush()
            g.Dispose()
            ' Assigning the new bitmap replaces the earlier overlay. Refresh repaints at once
            ' instead of waiting for the next paint message.
            picPicture.Image = myBitmap
            picPicture.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Makes the selected grid row's marker current and redraws it. Each row's UserData holds the
    ''' marker object for that row.
    ''' </summary>
    Private Sub grdMarkerCurrentPicture_RowColChange(sender As Object, e As EventArgs) Handles grdMarkerCurrentPicture.RowColChange

        ' Skips changes the code makes to the grid itself, as well as an empty grid where RowSel
        ' has no row to read.
        If InternalCall Then Exit Sub
        If grdMarkerCurrentPicture.Rows.Count = 0 Then Exit Sub
        CurrentMarker = grdMarkerCurrentPicture.Rows(grdMarkerCurrentPicture.RowSel).UserData
        NewMarker()

    End Sub

    ''' <summary>
    ''' Runs on a double-click. It makes that row's marker current and toggles whether the Q
    ''' controls are visible.
    ''' </summary>
    Private Sub grdMarkerCurrentPicture_Click(sender As Object, e As EventArgs) Handles grdMarkerCurrentPicture.DoubleClick

        If CurrentPicture Is Nothing Then Exit Sub
        If InternalCall Then Exit Sub
        ' Reads Row here, where the selection handler above reads RowSel.
        CurrentMarker = grdMarkerCurrentPicture.Rows(grdMarkerCurrentPicture.Row).UserData
        If QControlsVisible = True Then
            QControlsVisible = False
        Else
            QControlsVisible = True
        End If
        ' The picture is rebuilt first, and then the controls are shown or hidden to match the new
        ' QControlsVisible value.
        NewPicture()
        SetQControlsVisibility()

    End Sub

    ''' <summary>
    ''' Pressing Enter moves focus to the picture and straight back. This makes the text box lose
    ''' focus and regain it, so its Leave and Validating events run while the user keeps typing in
    ''' the same box.
    ''' </summary>
    Private Sub inptxtMarkerName_KeyUp(sender As Object, e As KeyEventArgs) Handles inptxtMarkerName.KeyUp

        Select Case e.KeyCode
            Case Keys.Enter
                picPicture.Focus()
                inptxtMarkerName.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Makes the current marker square on screen. Width and Height are fractions of the image width
    ''' and height, so Height must be Width times the image's width-to-height ratio.
    ''' </summary>
    Private Sub inpbutIsometrisch_Click(sender As Object, e As EventArgs) Handles inpbutIsometrisch.Click

        If CurrentPicture Is Nothing Then Exit Sub
        If CurrentMarker Is Nothing Then Exit Sub
        Dim isometrisch As Single
        ' For example, WidthO 4000 and HeightO 3000 give a ratio of 1.333. A Width of 0.03 then
        ' gives a Height of 0.04, which is 24 × 24 px on an 800 × 600 display of the same aspect.
        isometrisch = CurrentPicture.WidthO / CurrentPicture.HeightO
        CurrentMarker.Height = CurrentMarker.Width * isometrisch
        CurrentPicture.Dirty = True
        NewMarker()

    End Sub

    ''' <summary>
    ''' Stores the fill choice as the text "1" or "0", because NewOverlay fills a shape only when
    ''' FillMode equals "1". The InternalCall check keeps code-driven changes to the checkbox from
    ''' marking the picture Dirty.
    ''' </summary>
    Private Sub inpchkFillShape_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkFillShape.CheckedChanged

        If CurrentPicture Is Nothing Then Exit Sub
        If CurrentMarker Is Nothing Then Exit Sub
        If InternalCall Then Exit Sub
        CurrentMarker.FillMode = IIf(inpchkFillShape.Checked = True, "1", "0")
        CurrentPicture.Dirty = True
        NewMarker()

    End Sub

End Class
