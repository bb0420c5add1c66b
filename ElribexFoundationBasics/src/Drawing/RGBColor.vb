Imports System.Drawing
Imports System.Globalization

Namespace Drawing
    ''' <summary>
    ''' Conversions between colours, their "#RRGGBB" hex text and their names.
    ''' </summary>
    Public NotInheritable Class RGBColor

        Private Sub New()
        End Sub

        ''' <summary>
        ''' "#RRGGBB" of the colour; alpha is not written.
        ''' </summary>
        Public Shared Function HexStringFromColor(ByVal color As System.Drawing.Color) As String
            Return "#" & color.R.ToString("X2") & color.G.ToString("X2") & color.B.ToString("X2")
        End Function

        ''' <summary>
        ''' True for "#RRGGBB" or "RRGGBB" with six hex digits.
        ''' </summary>
        Public Shared Function IsValidColorString(ByVal text As String) As Boolean
            If text Is Nothing Then Return False
            Dim digits As String = If(text.StartsWith("#"), text.Substring(1), text)
            Dim dummy As Integer
            Return digits.Length = 6 AndAlso Integer.TryParse(digits, NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, dummy)
        End Function

        ''' <summary>
        ''' Opaque colour from "#RRGGBB" (the "#" may be left out).
        ''' </summary>
        Public Shared Function ColorFromHexString(ByVal text As String) As System.Drawing.Color
            If Not IsValidColorString(text) Then Throw New ArgumentException("no #RRGGBB colour string", NameOf(text))
            Dim rgb As Integer = Integer.Parse(If(text.StartsWith("#"), text.Substring(1), text), NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture)
            Return System.Drawing.Color.FromArgb(255, (rgb >> 16) And &HFF, (rgb >> 8) And &HFF, rgb And &HFF)
        End Function

        ''' <summary>
        ''' Name of the colour: with houseColors first the name of a company colour, then the name of
        ''' a known (non-system) colour with the same RGB, else the hex text.
        ''' </summary>
        Public Shared Function FindNameOfColor(ByVal color As System.Drawing.Color, ByVal houseColors As Boolean) As String
            If houseColors Then
                Dim houseName As String = Company.Colors.GetElribexColorname(color)
                If Company.Colors.GetDictionary_OfName_Color.ContainsKey(houseName) Then Return houseName
            End If
            If color.IsNamedColor AndAlso Not color.IsSystemColor Then Return color.Name
            For Each known As KnownColor In [Enum].GetValues(GetType(KnownColor))
                Dim candidate As System.Drawing.Color = System.Drawing.Color.FromKnownColor(known)
                If Not candidate.IsSystemColor AndAlso candidate.A = color.A AndAlso candidate.R = color.R AndAlso candidate.G = color.G AndAlso candidate.B = color.B Then
                    Return candidate.Name
                End If
            Next
            Return HexStringFromColor(color)
        End Function

    End Class
End Namespace
