' Draws a fixed square image with an antique-white background, a dark blue border, a filled dark
' blue band over the top sixth, a grey horizontal rule 3 pixels below that band and a grey
' vertical line down the middle beneath it.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Elribex.Foundation.Basics.Company
Imports Elribex.Foundation.Basics.Company.Colors

Namespace Elribex.Foundation.Controls.Bitmaps
    Public MustInherit Class Forms
        Public Shared Function FormBMP(ByVal Width As Integer) As Bitmap
            Dim b As New Bitmap(Width, Width)
            Dim g As Graphics = Elements.GraphicContext(b)
            g.Clear(Color.AntiqueWhite)

            Dim w, h As Single
            ' Using Width - 1 keeps the rectangle's right and bottom edges, drawn at w and h,
            ' inside the bitmap.
            w = Width - 1
            h = Width - 1

            Dim p As New Pen(DarkBlue)
            Dim pg As New Pen(Color.DarkGray)

            Dim br As New SolidBrush(DarkBlue)
            Dim brg As New SolidBrush(Color.DarkGray)


            g.DrawRectangle(p, 0, 0, w, h)
            g.FillRectangle(br, 0, 0, w, h / 6)
            g.DrawLine(pg, w / 2, h / 6 + 3, w / 2, h - 1)
            g.DrawLine(pg, 0, h / 6 + 3, w, h / 6 + 3)
            p.Dispose()
            pg.Dispose()
            br.Dispose()
            brg.Dispose()
            g.Dispose()
            Return b
        End Function
    End Class
End Namespace
