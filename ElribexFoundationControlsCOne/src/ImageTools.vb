' Shared helpers that render small preview bitmaps of a solid color, a hatch style, a pen or a
' brush. Each method creates a new bitmap of the requested size and draws into it through a
' Graphics object with high-quality smoothing. It disposes only the GDI objects it created itself,
' then returns the bitmap, which the caller must dispose. The drawing rectangle is one pixel
' smaller than the image in each direction, so an outline drawn on it stays inside the bitmap.
' Pens and brushes passed in by the caller are used but never disposed here.
Imports System.Drawing.Drawing2D

''' <summary>
''' Klasse zur Aufnahme verschiedener Hilfsfunktionen bezüglich Bitmap-Erstellung.
''' </summary>
''' <remarks>Vorerst wurde nur eine Klasse gewählt, da sie einfacher zu unterstützen ist und bereits Shared-Elemente erfordert.</remarks>
Public MustInherit Class ImageTools

    Public Shared Function GetColorImage(ByVal Color As System.Drawing.Color, ByVal ImageWidth As Integer, ByVal ImageHeight As Integer, Optional Background As Boolean = False) As Bitmap
        Dim ImageBG As System.Drawing.Color = System.Drawing.Color.Gray

        ' A rectangle of width ImageWidth - 1 lets DrawRectangle cover pixels 0 to ImageWidth - 1
        ' exactly. For a 16-pixel image the rectangle is 15 wide, so the outline runs from column
        ' 0 to column 15 and is fully visible.
        Dim BorderRect As New System.Drawing.Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)

        Dim Bmp As New System.Drawing.Bitmap(ImageWidth, ImageHeight)
        Dim Graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)
        Dim Border As New System.Drawing.Pen(ImageBG)
        Dim PatternBrush As New System.Drawing.SolidBrush(Color)

        ' Anti-Aliasing

        Graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        If Background Then
            ' The five squares sit on an eighths grid with sides a quarter of the image minus one.
            ' For a 32-pixel width, x is 4, 12 or 20 and the side is 7. Red, green and blue run
            ' along the diagonal, with cyan at the lower left and yellow at the upper right.
            FillSquare(Graph, System.Drawing.Color.Red, 1 * ImageWidth \ 8, 1 * ImageHeight \ 8, ImageWidth \ 4 - 1, ImageHeight \ 4 - 1)
            FillSquare(Graph, System.Drawing.Color.Green, 3 * ImageWidth \ 8, 3 * ImageHeight \ 8, ImageWidth \ 4 - 1, ImageHeight \ 4 - 1)
            FillSquare(Graph, System.Drawing.Color.Blue, 5 * ImageWidth \ 8, 5 * ImageHeight \ 8, ImageWidth \ 4 - 1, ImageHeight \ 4 - 1)
            FillSquare(Graph, System.Drawing.Color.Cyan, 1 * ImageWidth \ 8, 5 * ImageHeight \ 8, ImageWidth \ 4 - 1, ImageHeight \ 4 - 1)
            FillSquare(Graph, System.Drawing.Color.Yellow, 5 * ImageWidth \ 8, 1 * ImageHeight \ 8, ImageWidth \ 4 - 1, ImageHeight \ 4 - 1)
        End If

        ' This fill is painted over the squares, so they are hidden by an opaque Color. They show
        ' through only when Color has an alpha value below 255, which makes transparency visible.
        Graph.FillRectangle(PatternBrush, BorderRect)
        ' The gray outline is drawn last so that it sits on top of the fill.
        Graph.DrawRectangle(Border, BorderRect)

        PatternBrush.Dispose()
        Border.Dispose()
        Graph.Dispose()
        Return Bmp
    End Function

    Public Shared Function GetHatchImage(ByVal Hatch As System.Drawing.Drawing2D.HatchStyle, ByVal ImageWidth As Integer, ByVal ImageHeight As Integer, ByVal HatchColor As System.Drawing.Color, ByVal BackgroundColor As System.Drawing.Color) As Bitmap

        Dim BorderRect As New System.Drawing.Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)

        Dim Bmp As New System.Drawing.Bitmap(ImageWidth, ImageHeight)
        Dim Graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)

        Dim PatternBrush As System.Drawing.Brush

        ' Anti-Aliasing
        Graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        ' The hatch's background color fills the gaps between the pattern lines, so no separate
        ' background fill is needed.
        PatternBrush = New System.Drawing.Drawing2D.HatchBrush(Hatch, HatchColor, BackgroundColor)

        Graph.FillRectangle(PatternBrush, BorderRect)

        PatternBrush.Dispose()
        Graph.Dispose()
        Return Bmp
    End Function

    Public Shared Function GetPenImage(ByVal Pen As System.Drawing.Pen, ByVal ImageWidth As Integer, ByVal ImageHeight As Integer, ByVal BackgroundColor As Color, Optional Border As Boolean = False) As Bitmap

        Dim BorderRect As New System.Drawing.Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
        ' Floating-point division keeps the half pixel: a height of 16 gives 7.5, which centers
        ' the line between rows 7 and 8.
        Dim MidY As Single = (ImageHeight - 1) / 2

        Dim Bmp As New System.Drawing.Bitmap(ImageWidth, ImageHeight)
        Dim Graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)

        Dim BrushFill As System.Drawing.Brush

        ' Anti-Aliasing
        Graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        BrushFill = New System.Drawing.SolidBrush(BackgroundColor)

        ' The background is filled first, then the optional black border, and the caller's pen
        ' last, so the sample line is always drawn on top.
        Graph.FillRectangle(BrushFill, BorderRect)

        If Border Then
            Using BorderPen As New System.Drawing.Pen(System.Drawing.Color.Black)
                Graph.DrawRectangle(BorderPen, BorderRect)
            End Using
        End If

        Graph.DrawLine(Pen, New PointF(0, MidY), New PointF(ImageWidth - 1, MidY))

        BrushFill.Dispose()
        Graph.Dispose()
        Return Bmp
    End Function

    Public Shared Function GetBrushImage(ByVal Brush As System.Drawing.Brush, ByVal ImageWidth As Integer, ByVal ImageHeight As Integer, Optional Border As Boolean = False) As Bitmap

        Dim BorderRect As New System.Drawing.Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)

        Dim Bmp As New System.Drawing.Bitmap(ImageWidth, ImageHeight)
        Dim Graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)

        ' Anti-Aliasing

        Graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        ' The caller's brush is used as given; any transform or gradient bounds it carries apply
        ' in bitmap coordinates.
        Graph.FillRectangle(Brush, BorderRect)
        If Border Then
            Using BorderPen As New System.Drawing.Pen(System.Drawing.Color.Black)
                Graph.DrawRectangle(BorderPen, BorderRect)
            End Using
        End If

        Graph.Dispose()
        Return Bmp
    End Function

    ''' <summary>
    ''' Creates and disposes its own brush on each call, so repeated squares hold no GDI handle
    ''' beyond the call.
    ''' </summary>
    Private Shared Sub FillSquare(ByVal Graph As System.Drawing.Graphics, ByVal SquareColor As System.Drawing.Color, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer)
        Using SquareBrush As New System.Drawing.SolidBrush(SquareColor)
            Graph.FillRectangle(SquareBrush, X, Y, W, H)
        End Using
    End Sub

End Class
