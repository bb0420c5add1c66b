Imports System.Drawing

Namespace Company
  ''' <summary>
  ''' Definiert 16 Hausfarben und bietet einige verschiedene Zugriffsf&auml;higkeiten: hart codiert als SharedFields,
  ''' Zugriff &uuml;ber ein Dictionary, eine Rückrechnung von Colorwerten auf einen Cervusfarbnamen.
  ''' </summary>
  ''' <remarks></remarks>
  Public NotInheritable Class Colors
    ' die 16 Hausfarben
    Public Shared ReadOnly DarkBlue As Color = Color.FromArgb(46, 64, 107)
    Public Shared ReadOnly Blue As Color = Color.FromArgb(98, 112, 144)
    Public Shared ReadOnly MediumBlue As Color = Color.FromArgb(150, 159, 181)
    Public Shared ReadOnly LightBlue As Color = Color.FromArgb(203, 207, 218)
    ''' <summary>
    ''' Each colour family has five shades, but CompileColorDictionary only names the four darker
    ''' ones. The VeryLight shades are not in the dictionary, so GetElribexColorname reports them as
    ''' no house colour.
    ''' </summary>
    Public Shared ReadOnly VeryLightBlue As Color = Color.FromArgb(234, 236, 240)

    Public Shared ReadOnly DarkRed As Color = Color.FromArgb(212, 46, 18)
    Public Shared ReadOnly Red As Color = Color.FromArgb(223, 98, 77)
    Public Shared ReadOnly MediumRed As Color = Color.FromArgb(233, 150, 136)
    Public Shared ReadOnly LightRed As Color = Color.FromArgb(244, 203, 196)
    Public Shared ReadOnly VeryLightRed As Color = Color.FromArgb(251, 234, 231)

    Public Shared ReadOnly DarkYellow As Color = Color.FromArgb(247, 212, 23)
    Public Shared ReadOnly Yellow As Color = Color.FromArgb(249, 223, 81)
    Public Shared ReadOnly MediumYellow As Color = Color.FromArgb(251, 233, 139)
    Public Shared ReadOnly LightYellow As Color = Color.FromArgb(253, 244, 197)
    Public Shared ReadOnly VeryLightYellow As Color = Color.FromArgb(254, 251, 232)

    Public Shared ReadOnly DarkGreen As Color = Color.FromArgb(99, 143, 56)
    Public Shared ReadOnly Green As Color = Color.FromArgb(138, 171, 106)
    Public Shared ReadOnly MediumGreen As Color = Color.FromArgb(177, 199, 155)
    Public Shared ReadOnly LightGreen As Color = Color.FromArgb(216, 227, 205)
    Public Shared ReadOnly VeryLightGreen As Color = Color.FromArgb(239, 244, 235)

    ''' <summary>
    ''' lazy evaluiertes Dictionary, in dem <paramref name="String"/> dieanzeigbare Namen
    ''' der 16 Standardfarben enthält
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared ColorDictionary As Dictionary(Of String, Color) = Nothing

    ''' <summary>
    ''' Private constructor: the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Kehrt im Erfolgfall die Bezeichnung einer der 16 Cervusfarben zurück.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetElribexColorname(ByVal Color As System.Drawing.Color) As String
      CompileColorDictionary()

      ' Pairs the value at position cnt with the key at the same position, which holds because a
      ' Dictionary enumerates Keys and Values in the same order. Alpha is not compared, so a
      ' semi-transparent colour with house RGB values still gets the name.
      For cnt = 0 To ColorDictionary.Values.Count - 1
        Dim referenceColor = ColorDictionary.Values.ToArray(cnt)

        If Color.R = referenceColor.R AndAlso Color.G = referenceColor.G AndAlso Color.B = referenceColor.B Then
          Return ColorDictionary.Keys.ToArray(cnt)
        End If
      Next

      ' Returned when no entry matches, so callers must compare against this text; Nothing is
      ' never returned.
      Return "keine Cervusfarbe"
    End Function

    Private Shared Sub CompileColorDictionary()
      ' Names are the prefix plus family and strength, e.g. Blue maps to "Elribex-Blau 75%". The
      ' dictionary is filled once on first use and kept for the life of the process.
      Dim elribexPräfix = "Elribex-"
      If ColorDictionary Is Nothing Then
        ColorDictionary = New Dictionary(Of String, Color)

        ColorDictionary.Add(elribexPräfix & "Blau 100%", Colors.DarkBlue)
        ColorDictionary.Add(elribexPräfix & "Blau 75%", Colors.Blue)
        ColorDictionary.Add(elribexPräfix & "Blau 50%", Colors.MediumBlue)
        ColorDictionary.Add(elribexPräfix & "Blau 25%", Colors.LightBlue)

        ColorDictionary.Add(elribexPräfix & "Rot 100%", Colors.DarkRed)
        ColorDictionary.Add(elribexPräfix & "Rot 75%", Colors.Red)
        ColorDictionary.Add(elribexPräfix & "Rot 50%", Colors.MediumRed)
        ColorDictionary.Add(elribexPräfix & "Rot 25%", Colors.LightRed)

        ColorDictionary.Add(elribexPräfix & "Gelb 100%", Colors.DarkYellow)
        ColorDictionary.Add(elribexPräfix & "Gelb 75%", Colors.Yellow)
        ColorDictionary.Add(elribexPräfix & "Gelb 50%", Colors.MediumYellow)
        ColorDictionary.Add(elribexPräfix & "Gelb 25%", Colors.LightYellow)

        ColorDictionary.Add(elribexPräfix & "Grün 100%", Colors.DarkGreen)
        ColorDictionary.Add(elribexPräfix & "Grün 75%", Colors.Green)
        ColorDictionary.Add(elribexPräfix & "Grün 50%", Colors.MediumGreen)
        ColorDictionary.Add(elribexPräfix & "Grün 25%", Colors.LightGreen)
      End If
    End Sub

    ''' <summary>
    ''' Kehrt das Dictionary der Cervusfarbnamen zu Cervusfarben zurück. Oft will man aber umgekehrt ausgehend von 
    ''' der Farbe die Bezeichnung wissen, für solche Fälle steht 
    ''' <see cref="GetDictionary_OfColor_Name">Dictionary(Of Color, String)</see> bereit.
    ''' </summary>
    ''' <returns>Dictionary(Of String, Drawing.Color)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDictionary_OfName_Color() As Dictionary(Of String, Color)
      ' Returns the shared instance, not a copy. Entries a caller adds or removes also change the
      ' results of GetElribexColorname and GetDictionary_OfColor_Name.
      CompileColorDictionary()

      Return ColorDictionary
    End Function
    ''' <summary>
    ''' Kehrt zu einer Farbe den Namen in Cervusfarbnomenklatur zurück.
    ''' </summary>
    ''' <returns>Dictionary(Of Drawing.Color, String)</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDictionary_OfColor_Name() As Dictionary(Of Color, String)
      CompileColorDictionary()

      Dim keys = ColorDictionary.Keys.ToArray
      Dim values = ColorDictionary.Values.ToArray

      ' Lookups in this dictionary use Color equality, which unlike GetElribexColorname also
      ' compares alpha and whether a colour is a named known colour. A named colour with the same
      ' RGB therefore finds nothing. Add throws if two names ever share a colour.
      Dim r As New Dictionary(Of Color, String)

      For cnt = 0 To keys.Count - 1
        r.Add(values(cnt), keys(cnt))
      Next

      Return r
    End Function
  End Class
End Namespace
