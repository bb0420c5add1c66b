Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

Public Class KnownColorEditorTests

    <Fact>
    Public Sub PickingAKnownColorFromTheListReturnsIt()
        ' The editor is passed 0, which is not a defined KnownColor value, and the colour is set
        ' right after, before Show.
        Using E As New KnownColorEditor(CType(0, KnownColor), "Farbe", False)
            E.Color = Color.Red
            E.Show()
            Pump()
            Dim Item As ListViewItem = Nothing
            For Each I As ListViewItem In E.lstViewItem.Items
                ' Items are matched by their KnownColor tag. If none matches, Item stays Nothing
                ' and the next line throws.
                If CType(I.Tag, KnownColor) = KnownColor.Control Then Item = I
            Next
            ' Both Focused and Selected are set, and then Pump runs the list's selection handling.
            Item.Focused = True
            Item.Selected = True
            Pump()
            Click(E, E.ribbutAccept)
            Assert.Equal(DialogResult.OK, E.DialogResult)
            ' Colours are compared by ToArgb because Color equality also compares names, and a
            ' named colour differs from the same ARGB value.
            Assert.Equal(SystemColors.Control.ToArgb, E.Color.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub EditorStartsOnTheGivenKnownColourAndAPickedColourDropsTheTransparency()
        Using E As New KnownColorEditor(KnownColor.Red, "", False)
            Assert.Equal(KnownColor.Red, E.KnownColor)
            Assert.Equal(Color.Red.ToArgb, E.Color.ToArgb)
            E.KnownColor = KnownColor.Navy
            Assert.Equal(Color.Navy.ToArgb, E.Color.ToArgb)
            ' An RGB colour equal to a named one takes that name.
            E.Color = Color.FromArgb(255, 0, 0)
            ' FromArgb(255, 0, 0) equals Red's ARGB, so the editor stores the named colour.
            Assert.Equal("Red", E.Color.Name)
            E.Show()
            Pump()
            E.Transparency = 50
            Dim Item As ListViewItem = E.lstViewItem.Items.Cast(Of ListViewItem).First(Function(I) CType(I.Tag, KnownColor) = KnownColor.Control)
            Item.Focused = True
            Item.Selected = True
            Pump()
            ' Picking a list colour resets the transparency set earlier from 50 to 0.
            Assert.Equal(0, E.Transparency)
        End Using
    End Sub

End Class
