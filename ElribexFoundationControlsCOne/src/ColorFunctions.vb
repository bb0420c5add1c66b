Imports Elribex.Foundation.Basics.Drawing

''' <summary>
''' Colour helpers for the start page.
''' </summary>
Public Class ColorFunctions

    ''' <summary>"#RRGGBB" of the colour (alpha dropped).</summary>
    Public Shared Function ColorToHex(Color As System.Drawing.Color) As String
        Return RGBColor.HexStringFromColor(Color)
    End Function

End Class
