Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

Public Class BitmapEditorsTests

    ''' <summary>
    ''' This counts every pixel with any alpha above zero.
    ''' </summary>
    Private Shared Function Inked(B As Bitmap) As Integer
        Dim N As Integer = 0
        For x As Integer = 0 To B.Width - 1
            For y As Integer = 0 To B.Height - 1
                If B.GetPixel(x, y).A > 0 Then N += 1
            Next
        Next
        Return N
    End Function

    <Fact>
    Public Sub AddingAFormDrawsItInThePreviews()
        Using E As New BitmapEnhancedEditor()
            E.Show()
            Pump()
            ' The form is added through the ribbon button, the same way the editor's user adds it.
            Click(E, E.ribbutAddForm)
            Dim B As New Bitmap(E.pic48.Width, E.pic48.Height)
            E.pic48.DrawToBitmap(B, New Rectangle(0, 0, B.Width, B.Height))
            Assert.NotNull(E.pic48.Image)
            Assert.True(Inked(CType(E.pic48.Image, Bitmap)) > 0)
        End Using
    End Sub

    <Fact>
    Public Sub AnEditAfterOpeningAndAddingAFormIsDrawn()
        Using E As New BitmapEnhancedEditor()
            E.Show()
            Pump()
            ' Opening the editor resizes the preview: the next edits must still be drawn.
            Click(E, E.ribbutAddForm)
            ' The reference is kept so the test can show that the edit replaced the preview image.
            Dim Before As Image = E.pic48.Image
            E.inpnumFRotation.Value = 45
            Pump()
            ' Changing the rotation must produce a new Image object in the 48-pixel preview.
            Assert.NotSame(Before, E.pic48.Image)
            ' The icon settings show the definition's: each colour box its own flag, no background gradient on a new icon.
            E.inpchkAlternatePair.Checked = True
            ' Alternate pair is checked just before, yet invert colours stays unchecked: each box
            ' follows its own flag.
            Assert.False(E.inpchkInvertColors.Checked)
            E.inpchkBApplyGradient.Checked = True
            Click(E, E.ribbutNew)
            ' New starts a new definition, whose gradient flag is off.
            Assert.False(E.inpchkBApplyGradient.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub LoadingAResourceLeavesNoSelectionOnAMissingForm()
        Using E As New BitmapEnhancedEditor()
            E.Show()
            Pump()
            ' Five forms are added, so the selection sits on a form before loading.
            For i As Integer = 1 To 5
                Click(E, E.ribbutAddForm)
            Next
            ' When the resource picker opens, the handler chooses its first icon by selecting it
            ' and raising its double-click.
            WhenShown(Of BitmapResourceEditor)(Sub(R)
                                                   R.lstViewItem.Items(0).Selected = True
                                                   Raise(R.lstViewItem, "OnDoubleClick", EventArgs.Empty)
                                               End Sub)
            Click(E, E.ribbutLoadFromResource)
            ' The selection is back on key 0, so there is no form left to duplicate.
            Click(E, E.ribbutDuplicateChild)
        End Using
    End Sub

    <Fact>
    Public Sub ResourcePickerListsTheVectorIconsAndReturnsTheChosenOne()
        Using E As New BitmapResourceEditor()
            E.Show()
            Pump()
            ' The picker lists at least one icon once it is shown.
            Assert.True(E.lstViewItem.Items.Count > 0)
            E.lstViewItem.Items(0).Selected = True
            Raise(E.lstViewItem, "OnDoubleClick", EventArgs.Empty)
            ' Choosing an item hides the picker and sets SelectedItem.
            Assert.False(E.Visible)
            Assert.NotNull(E.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub ResourcePickerShowsEachIconOnceInTheChosenSize()
        Using E As New BitmapResourceEditor()
            ' The count is taken before the size change, which must rebuild the list without
            ' adding duplicates.
            Dim Count As Integer = E.lstViewItem.Items.Count
            E.ImageSize = 32
            Assert.Equal(Count, E.lstViewItem.Items.Count)
            Assert.Equal(Count, E.imglstItem.Images.Count)
            ' The image list takes the chosen square size.
            Assert.Equal(New Size(32, 32), E.imglstItem.ImageSize)
        End Using
    End Sub

End Class
