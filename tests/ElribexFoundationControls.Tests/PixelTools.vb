Imports System.Drawing

''' <summary>
''' These pixel counters are shared by the bitmap tests of this project.
''' </summary>
Friend Module PixelTools
    ''' <summary>Pixels that are not transparent and match c in RGB.</summary>
    Friend Function CountPixels(bmp As Bitmap, c As Color) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                Dim p As Color = bmp.GetPixel(x, y)
                ' Any alpha above zero counts, so antialiased pixels of the same RGB are included.
                If p.A > 0 AndAlso p.R = c.R AndAlso p.G = c.G AndAlso p.B = c.B Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' Every pixel that is not fully transparent counts, including faint antialiased edges.
    ''' </summary>
    Friend Function CountOpaque(bmp As Bitmap) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).A > 0 Then n += 1
            Next
        Next
        Return n
    End Function
End Module
