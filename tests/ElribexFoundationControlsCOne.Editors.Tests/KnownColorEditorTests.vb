Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

Public Class KnownColorEditorTests

    <Fact>
    Public Sub PickingAKnownColorFromTheListReturnsIt()
        Using E As New KnownColorEditor(CType(0, KnownColor), "Farbe", False)
            E.Color = Color.Red
            E.Show()
            Pump()
            Dim Item As ListViewItem = Nothing
            For Each I As ListViewItem In E.lstViewItem.Items
                If CType(I.Tag, KnownColor) = KnownColor.Control Then Item = I
            Next
            Item.Focused = True
            Item.Selected = True
            Pump()
            Click(E, E.ribbutAccept)
            Assert.Equal(DialogResult.OK, E.DialogResult)
            Assert.Equal(SystemColors.Control.ToArgb, E.Color.ToArgb)
        End Using
    End Sub

End Class
