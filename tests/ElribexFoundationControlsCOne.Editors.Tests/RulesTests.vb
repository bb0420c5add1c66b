Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

Public Class RulesTests

    <Fact>
    Public Sub PickDialogCancelKeepsTheStartChoiceAndNoFillMeansNoHatch()
        ' ShowDialog is called on the editor itself, and WhenShown finds it among the open forms
        ' once it is visible.
        Using H As New HatchEditor(HatchStyle.Cross)
            WhenShown(Of HatchEditor)(Sub(D)
                                          D.Controls.OfType(Of ListView).Single.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Wave").Selected = True
                                          ' Wave is selected but Cancel is pressed, so the
                                          ' selection alone must not change Hatch.
                                          CType(D.CancelButton, Button).PerformClick()
                                      End Sub)
            Assert.Equal(DialogResult.Cancel, H.ShowDialog())
            Assert.Equal(HatchStyle.Cross, H.Hatch.Value)
            WhenShown(Of HatchEditor)(Sub(D) DrawStyleEditorTests.Pick(D, "NoFill"))
            Assert.Equal(DialogResult.OK, H.ShowDialog())
            ' NoFill has no HatchStyle, so Hatch becomes an empty Nullable.
            Assert.Equal(DotNetEnums.ccHatchStyle.NoFill, H.FillMode)
            Assert.False(H.Hatch.HasValue)
            H.Hatch = HatchStyle.Weave
            ' Setting Hatch updates FillMode to the matching ccHatchStyle.
            Assert.Equal(DotNetEnums.ccHatchStyle.Weave, H.FillMode)
        End Using
    End Sub

    <Fact>
    Public Sub RoseOutsideItsGridReadsNaNAndAnEmptyRoseHasNoBounds()
        Dim R As New Rose(2, 4)
        R(1, 3) = 5
        ' (2, 0) lies outside the 2-by-4 grid, so this write has no effect and reading it gives
        ' NaN, as does index -1.
        R(2, 0) = 7
        Assert.Equal(5.0, R(1, 3))
        Assert.True(Double.IsNaN(R(2, 0)))
        Assert.True(Double.IsNaN(R(0, -1)))
        ' The largest value read back is the 5 stored above.
        Assert.Equal(5.0, R.GetRoseDataMax)
        Dim Empty As New Rose(0, 4)
        Assert.Equal(0, Empty.SectorCount)
        Assert.True(Double.IsNaN(Empty(0, 0)))
        ' With no cells, the maximum and minimum keep their starting values, negative and positive
        ' infinity.
        Assert.Equal(Double.NegativeInfinity, Empty.GetRoseDataMax)
        Assert.Equal(Double.PositiveInfinity, Empty.GetRoseDataMin)
    End Sub

    <Fact>
    Public Sub ItemListsKeepIndexAndItemInStep()
        Dim D As New DirectivityCollection
        ' AddNew appends at index 1 because the new collection already holds one item.
        Dim Second As Directivity = D.AddNew()
        ' An item held at another index is not stored twice.
        Assert.False(D.SetItem(1, D.Item(0)))
        Assert.Equal(1, D.GetIndex(Second))
        ' Nothing may be stored, but GetIndex(Nothing) reports -1, so a null slot cannot be found
        ' again.
        Assert.True(D.SetItem(1, Nothing))
        Assert.Equal(-1, D.GetIndex(Nothing))
        ' Adding an item already held throws an ArgumentException or a derived type, and the count
        ' stays 2.
        Assert.ThrowsAny(Of ArgumentException)(Sub() D.Add(D.Item(0)))
        Assert.Equal(2, D.Count)
        Dim R As New RoseCollection
        ' RoseCollection behaves the same: it starts with one item, and Add() appends the second.
        R.Add()
        R.SetItem(1, Nothing)
        Assert.Equal(-1, R.GetIndex(Nothing))
        Assert.ThrowsAny(Of ArgumentException)(Sub() R.Add(R.Item(0)))
        Assert.Equal(2, R.Count)
    End Sub

    <Fact>
    Public Sub ColourEditorCancelRestoresTheStartColourAndFindsTheNearestKnownOne()
        Using E As New KnownColorEditor(CType(0, KnownColor), "", False)
            E.Color = Color.FromArgb(250, 2, 3)
            E.Show()
            Pump()
            ' Selecting the first list item changes the colour, which Cancel must undo.
            E.lstViewItem.Items(0).Focused = True
            E.lstViewItem.Items(0).Selected = True
            Click(E, E.ribbutCancel)
            Assert.Equal(DialogResult.Cancel, E.DialogResult)
            Assert.Equal(Color.FromArgb(250, 2, 3).ToArgb, E.Color.ToArgb)
            ' The picture of the nearest known colour takes that colour.
            E.Color = Color.FromArgb(1, 0, 126)
            ' Clicking the picture adopts that colour, and Accept returns it.
            Click(E, E.inpimgClosestKnownColor)
            Click(E, E.ribbutAccept)
            Assert.Equal(Color.Navy.ToArgb, E.Color.ToArgb)
        End Using
    End Sub

End Class
