' Renders shape markers and their name labels onto a copy of a picture, and supplies the lookup
' tables and small helpers that go with them. GetPictureWithMarker reads each marker's fractional
' position and size and scales them to the copied bitmap's pixels. It then draws the shape outline
' chosen by the marker's English shape name, with an optional translucent fill and a label.
' ShapesEN and ShapesDE, like MarkerPositionEN and MarkerPositionDE, are parallel arrays matched
' by index, and ShapeToDE relies on that to translate a shape name. The remaining helpers flash a
' control on screen and check a numeric input box against its own bounds.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Supplies
Imports C1.Win.C1FlexGrid
Public Class ZenviTiaFactory

    ''' <summary>
    ''' Draws on a new bitmap copied from the picture, so the source bitmap is not drawn on and the
    ''' caller owns the returned one. PictureScaler divides each marker's font size, and
    ''' SuppressMarkernames skips the labels but still draws the shapes.
    ''' </summary>
    Public Shared Function GetPictureWithMarker(ByVal currentpicture As HiTag, ByVal PictureScaler As Double, Optional ByVal SuppressMarkernames As Boolean = False) As Bitmap
        If currentpicture.BMP IsNot Nothing Then
            Dim Piktogram As New Bitmap(currentpicture.BMP)
            Dim g As Graphics
            g = Graphics.FromImage(Piktogram)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextContrast = 5
            Dim pen As Pen
            Dim br As Brush
            Dim brhigh As Brush = Nothing
            For Each hiMarker In currentpicture.Markers
                pen = New Pen(hiMarker.Color, hiMarker.DrawWidth)
                ' The fill brush uses alpha 48 of the marker colour so the picture shows through,
                ' while the label backdrop brush uses alpha 200 and is nearly opaque.
                br = New SolidBrush(Color.FromArgb(48, hiMarker.Color))
                brhigh = New SolidBrush(Color.FromArgb(200, hiMarker.Color))
                ' Position and size are fractions of the bitmap, so on a 400 by 300 bitmap a
                ' LeftFraction of 0.5 and a TopFraction of 0.25 give a centre of (200, 75), and
                ' every shape is laid out around that centre.
                Dim CenterX As Integer = CInt(hiMarker.LeftFraction * Piktogram.Width)
                Dim CenterY As Integer = CInt(hiMarker.TopFraction * Piktogram.Height)
                Dim MWidth As Integer = CInt(hiMarker.Width * Piktogram.Width)
                ' These defaults are written back into the marker object itself, so the caller's
                ' markers are changed by rendering.
                If hiMarker.FontSizePoints < 1 Then hiMarker.FontSizePoints = 10
                If hiMarker.FontFamily = "" Then hiMarker.FontFamily = "Arial"
                ' The point size is divided by PictureScaler and rounded by CInt, so 10 points at
                ' a scaler of 3 gives a 3-point font.
                Dim font As New Font(hiMarker.FontFamily, CInt(hiMarker.FontSizePoints / PictureScaler), GraphicsUnit.Point)
                ' w and h form the pixel bounding box. Where "/" gives a fraction, the point
                ' coordinate is rounded on conversion to Integer, while "\" truncates first, so
                ' odd sizes can differ by a pixel between the two.
                Dim w As Integer = CInt(hiMarker.Width * Piktogram.Width)
                Dim h As Integer = CInt(hiMarker.Height * Piktogram.Height)
                ' Names are matched exactly against the English shape names. "invisible" and any
                ' unknown name draw no shape, but the label is still drawn.
                Select Case hiMarker.Shape
                    Case "Circle"
                        g.DrawEllipse(pen, CenterX - w \ 2, CenterY - h \ 2, w, h)
                        ' Only the string "1" turns on the translucent fill; any other FillMode
                        ' leaves the outline alone.
                        If hiMarker.FillMode = "1" Then
                            g.FillEllipse(br, CenterX - w \ 2, CenterY - h \ 2, w, h)
                        End If
                    Case "Diamond"
                        ' The fifth point repeats the first because DrawLines does not close the
                        ' outline itself; FillPolygon closes the shape on its own.
                        Dim p(4) As Point
                        p(0) = New Point(CenterX - w / 2, CenterY)
                        p(1) = New Point(CenterX, CenterY - h / 2)
                        p(2) = New Point(CenterX + w / 2, CenterY)
                        p(3) = New Point(CenterX, CenterY + h / 2)
                        p(4) = New Point(CenterX - w / 2, CenterY)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    ' The base runs along the bottom edge and the apex sits at top centre, so this
                    ' triangle points up on screen; Triangle1 is the same shape flipped.
                    Case "Triangle2"
                        Dim p(3) As Point
                        p(0) = New Point(CenterX - w / 2, CenterY + h \ 2)
                        p(1) = New Point(CenterX + w / 2, CenterY + h \ 2)
                        p(2) = New Point(CenterX, CenterY - h \ 2)
                        p(3) = New Point(CenterX - w / 2, CenterY + h \ 2)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    Case "Triangle1"
                        Dim p(3) As Point
                        p(0) = New Point(CenterX - w / 2, CenterY - h \ 2)
                        p(1) = New Point(CenterX + w / 2, CenterY - h \ 2)
                        p(2) = New Point(CenterX, CenterY + h \ 2)
                        p(3) = New Point(CenterX - w / 2, CenterY - h \ 2)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    ' Two bars cross at the centre. The horizontal bar spans the full width and
                    ' extends h\10 above and below the centre line, and the vertical bar spans the
                    ' full height and extends w\10 on each side. With w = h = 100, each arm is 100
                    ' long and 20 thick, and the last point repeats to close the outline.
                    Case "Cross"
                        Dim wv As Integer = w \ 10
                        Dim hv As Integer = h \ 10
                        Dim wh As Integer = w \ 2
                        Dim hh As Integer = h \ 2
                        Dim p(13) As Point
                        p(0) = New Point(CenterX - wh, CenterY - hv)
                        p(1) = New Point(CenterX - wh, CenterY + hv)
                        p(2) = New Point(CenterX - wv, CenterY + hv)
                        p(3) = New Point(CenterX - wv, CenterY + hh)
                        p(4) = New Point(CenterX + wv, CenterY + hh)
                        p(5) = New Point(CenterX + wv, CenterY + hv)
                        p(6) = New Point(CenterX + wh, CenterY + hv)
                        p(7) = New Point(CenterX + wh, CenterY - hv)
                        p(8) = New Point(CenterX + wv, CenterY - hv)
                        p(9) = New Point(CenterX + wv, CenterY - hh)
                        p(10) = New Point(CenterX - wv, CenterY - hh)
                        p(11) = New Point(CenterX - wv, CenterY - hv)
                        p(12) = New Point(CenterX - wh, CenterY - hv)
                        p(13) = New Point(CenterX - wh, CenterY - hv)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    ' The tip sits at the centre, so the arrow fills only the left half of the
                    ' box. With w = 80, h = 40 and centre (100, 50), the tail is at x 60, the head
                    ' starts at x 80 and the tip is at x 100; the shaft spans y 45 to 55 and the
                    ' head y 40 to 60.
                    Case "Arrow right"
                        Dim p(7) As Point
                        p(0) = New Point(CenterX - w / 2, CenterY - h \ 8)
                        p(1) = New Point(CenterX - w / 4, CenterY - h \ 8)
                        p(2) = New Point(CenterX - w / 4, CenterY - h * 2 \ 8)
                        p(3) = New Point(CenterX, CenterY)
                        p(4) = New Point(CenterX - w / 4, CenterY + h * 2 \ 8)
                        p(5) = New Point(CenterX - w / 4, CenterY + h \ 8)
                        p(6) = New Point(CenterX - w / 2, CenterY + h \ 8)
                        p(7) = New Point(CenterX - w / 2, CenterY - h \ 8)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    Case "Arrow left"
                        Dim p(7) As Point
                        ' Negating w mirrors the right-arrow layout about the centre, so the tail
                        ' is at the right edge and the tip points left. w is restored straight
                        ' after because the label placement below reads it.
                        w = -w
                        p(0) = New Point(CenterX - w / 2, CenterY - h \ 8)
                        p(1) = New Point(CenterX - w / 4, CenterY - h \ 8)
                        p(2) = New Point(CenterX - w / 4, CenterY - h \ 4)
                        p(3) = New Point(CenterX, CenterY)
                        p(4) = New Point(CenterX - w / 4, CenterY + h \ 4)
                        p(5) = New Point(CenterX - w / 4, CenterY + h \ 8)
                        p(6) = New Point(CenterX - w / 2, CenterY + h \ 8)
                        p(7) = New Point(CenterX - w / 2, CenterY - h \ 8)
                        g.DrawLines(pen, p)
                        w = -w
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    Case "Arrow up"
                        Dim p(7) As Point
                        ' Negating h mirrors the downward layout, so the shaft sits below the
                        ' centre and the tip points up. Because "\" truncates toward zero, the
                        ' mirrored offsets match the unmirrored ones, and h is restored for the
                        ' label code.
                        h = -h
                        p(0) = New Point(CenterX - w / 8, CenterY - h \ 2)
                        p(1) = New Point(CenterX + w / 8, CenterY - h \ 2)
                        p(2) = New Point(CenterX + w / 8, CenterY - h \ 4)
                        p(3) = New Point(CenterX + w / 4, CenterY - h \ 4)
                        p(4) = New Point(CenterX, CenterY)
                        p(5) = New Point(CenterX - w / 4, CenterY - h \ 4)
                        p(6) = New Point(CenterX - w / 8, CenterY - h \ 4)
                        p(7) = New Point(CenterX - w / 8, CenterY - h \ 2)
                        g.DrawLines(pen, p)
                        h = -h
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    ' The shaft starts at the top edge with a half-width of w/8, and the head,
                    ' with a half-width of w/4, ends in a tip at the centre pointing down.
                    Case "Arrow down"
                        Dim p(7) As Point
                        p(0) = New Point(CenterX - w / 8, CenterY - h \ 2)
                        p(1) = New Point(CenterX + w / 8, CenterY - h \ 2)
                        p(2) = New Point(CenterX + w / 8, CenterY - h \ 4)
                        p(3) = New Point(CenterX + w / 4, CenterY - h \ 4)
                        p(4) = New Point(CenterX, CenterY)
                        p(5) = New Point(CenterX - w / 4, CenterY - h \ 4)
                        p(6) = New Point(CenterX - w / 8, CenterY - h \ 4)
                        p(7) = New Point(CenterX - w / 8, CenterY - h \ 2)
                        g.DrawLines(pen, p)
                        If hiMarker.FillMode = "1" Then
                            g.FillPolygon(br, p)
                        End If
                    Case "Rectangle"
                        g.DrawRectangle(pen, CenterX - w \ 2, CenterY - h \ 2, w, h)
                        If hiMarker.FillMode = "1" Then
                            g.FillRectangle(br, CenterX - w \ 2, CenterY - h \ 2, w, h)
                        End If
                End Select
                If Not SuppressMarkernames Then
                    ' The measured size carries the text width in X and its height in Y. "\" on
                    ' these Single values rounds them to whole numbers before halving.
                    Dim pSize As PointF = g.MeasureString(hiMarker.MarkerName, font)
                    Dim pText As New PointF
                    ' Only center, bottom, top, left and right are handled here. The corner
                    ' positions in MarkerPositionEN, and any other value, fall through to
                    ' centring.
                    Select Case hiMarker.MarkerPosition
                        Case "center"
                            pText = New PointF(CenterX - pSize.X / 2, CenterY - pSize.Y \ 2)
                        Case "bottom"
                            ' The label's top edge sits half a text height below the shape. With h
                            ' = 40, a 20-pixel-high label and a centre y of 100, the label starts
                            ' at y 130.
                            pText = New PointF(CenterX - pSize.X / 2, CenterY + h / 2 + pSize.Y / 2)
                        Case "top"
                            ' The label ends half a text height above the shape. With the same
                            ' numbers it spans y 50 to 70, and the shape begins at y 80.
                            pText = New PointF(CenterX - pSize.X / 2, CenterY - h / 2 - 3 * pSize.Y / 2)
                        Case "left"
                            ' Left and right placements also leave a gap of half the text height
                            ' between the label and the shape's edge.
                            pText = New PointF(CenterX - w / 2 - pSize.X - pSize.Y \ 2, CenterY - pSize.Y \ 2)
                        Case "right"
                            pText = New PointF(CenterX + w / 2 + pSize.Y \ 2, CenterY - pSize.Y \ 2)
                        Case Else
                            pText = New PointF(CenterX - pSize.X / 2, CenterY - pSize.Y \ 2)
                    End Select
                    ' The nearly opaque backdrop in the marker colour keeps the label readable
                    ' over any picture content.
                    g.FillRectangle(brhigh, pText.X, pText.Y, pSize.X, pSize.Y)
                    Dim TextColor As Brush = Nothing
                    ' Text colour follows the colour name, not the Color value. These names get
                    ' white text, and every other name, including an empty one, gets black.
                    Select Case hiMarker.Colorname
                        Case "Blue", "Red", "Salmon", "Green", "Magenta", "Cyan"
                            TextColor = Brushes.White
                        Case Else
                            TextColor = Brushes.Black
                    End Select
                    g.DrawString(hiMarker.MarkerName, font, TextColor, pText)
                End If
                ' The pen, brushes and font are created anew for each marker, so they are released
                ' at the end of every pass.
                pen.Dispose()
                br.Dispose()
                brhigh.Dispose()
                font.Dispose()
            Next
            g.Dispose()

            Return Piktogram
        Else
            ' Without a source bitmap, a new empty 100 by 100 bitmap is returned instead of
            ' Nothing.
            Return New Bitmap(100, 100)
        End If
    End Function

    ''' <summary>
    ''' Translates an English colour name to German; any name not listed returns an empty string.
    ''' </summary>
    Public Shared Function ColorToDE(Name As String) As String
        Dim DeName As String = ""
        Select Case Name
            Case "Blue"
                DeName = "Blau"
            Case "Red"
                DeName = "Rot"
            Case "Salmon"
                DeName = "Lachs"
            Case "Green"
                DeName = "Grün"
            Case "Magenta"
                DeName = "Magenta"
            Case "Cyan"
                DeName = "Cyan"
            Case "White"
                DeName = "Weiß"
        End Select
        Return DeName
    End Function

    ''' <summary>
    ''' Entries line up by index with ShapesEN, which ShapeToDE depends on, so the two lists must
    ''' change together. Each call builds a new array.
    ''' </summary>
    Public Shared Function ShapesDE() As String()
        Return New String() {"unsichtbar", "Kreis", "Rechteck", "Raute", "Dreieck 1", "Dreieck 2", "Pfeil nach rechts", "Pfeil nach unten", "Pfeil nach oben", "Pfeil nach links", "Kreuz"}
    End Function
    Public Shared Function ShapesEN() As String()
        Return New String() {"invisible", "Circle", "Rectangle", "Diamond", "Triangle1", "Triangle2", "Arrow right", "Arrow down", "Arrow up", "Arrow left", "Cross"}
    End Function
    ''' <summary>
    ''' Parallel to MarkerPositionEN by index, with nine entries each, ordered row by row from top
    ''' left to bottom right.
    ''' </summary>
    Public Shared Function MarkerPositionDE() As String()
        Return New String() {"obenlinks", "oben", "obenrechts", "links", "center", "recht", "untenlinks", "unten", "untenrechts"}
    End Function

    Public Shared Function MarkerPositionEN() As String()
        Return New String() {"topleft", "top", "topright", "left", "center", "right", "bottomleft", "bottom", "bottomright"}
    End Function
    ''' <summary>
    ''' Returns the German entry at the index where the English name matches, or an empty string if
    ''' none matches. Each loop test calls ShapesEN again, which builds a fresh array every time.
    ''' </summary>
    Public Shared Function ShapeToDE(Name As String) As String
        Dim DeName As String = ""
        For n = 0 To ShapesEN.Count - 1
            If ShapesEN(n) = Name Then
                DeName = ShapesDE(n)
                Exit For
            End If
        Next

        Return DeName
    End Function

    ''' <summary>
    ''' Converts the client area to screen coordinates and fills it with a reversible rectangle. A
    ''' second identical call undoes the fill, so two calls flash the control.
    ''' </summary>
    Public Shared Sub InversControl(Control As Control)
        ControlPaint.FillReversibleRectangle(Control.RectangleToScreen(Control.ClientRectangle), Color.Red)
    End Sub

    Public Shared Function IsValueValid(numBox As C1.Win.C1InputPanel.InputNumericBox) As Boolean
        Dim v As Double = Convert.ToDouble(numBox.Value)
        If v >= Convert.ToDouble(numBox.Minimum) AndAlso v <= Convert.ToDouble(numBox.Maximum) Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
