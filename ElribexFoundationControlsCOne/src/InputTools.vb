' Turns a C1Button's caption into an image and clears the text. The caption is kept in Tag, so a
' later call redraws from Tag.
Imports C1.Win.C1Input

Public MustInherit Class InputTools

  Public Shared Function SymbolizeTextForButton(Button As C1.Win.C1Input.C1Button, Optional SpecialTextColor As Color? = Nothing, Optional SpecialBackColor As Color? = Nothing, Optional SpecialTextAlign As ContentAlignment? = Nothing) As Size

    Dim Output As New Size(0, 0)

    With Button
      ' With both Text and Tag empty, the button is left untouched and (0, 0) is returned.
      If .Text <> "" Or CStr(.Tag) <> "" Then

        If .Text = "" Then .Text = CStr(.Tag)

        ' MiddleCenter is forced before it is read, so it becomes the image alignment unless
        ' SpecialTextAlign overrides it.
        .TextAlign = ContentAlignment.MiddleCenter
        Dim eTextAlign As ContentAlignment = .TextAlign
        Dim eTextColor As Color = Button.ForeColor
        Dim eBackColor As Color = Button.BackColor
        Dim eFont As Font = .Font

        If SpecialTextColor IsNot Nothing Then eTextColor = SpecialTextColor.Value
        If SpecialBackColor IsNot Nothing Then eBackColor = SpecialBackColor.Value
        If SpecialTextAlign IsNot Nothing Then eTextAlign = SpecialTextAlign.Value

        Dim sw As New Basics.SymbolWriter(eBackColor, eFont, New SolidBrush(eTextColor))

        Dim bmp = sw.GetSymbolBMP(.Text)
        .Image = bmp
        .ImageAlign = eTextAlign
        Output = .Size
        ' Moving the caption into Tag lets the button show only the image.
        .Tag = .Text
        .Text = ""

      End If
    End With

    Return Output

  End Function ' SymbolizeTextForButton

End Class
