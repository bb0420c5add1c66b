Namespace Editors

''' <summary>
''' Common part of the small pick dialogs (hatch, dash style, line width): every choice is shown
''' as a tile with its picture; a click selects it, a double click or OK closes the dialog with
''' DialogResult.OK, Cancel restores the choice the dialog was opened with.
''' </summary>
Public MustInherit Class ImageListEditor
    Inherits Form

    Protected WithEvents lstItems As New ListView
    Protected WithEvents butAccept As New Button
    Protected WithEvents butCancel As New Button
    Private imgItems As New ImageList
    Private Pan As New FlowLayoutPanel
    Private StartValue As Integer
    Private _Value As Integer

    Protected Sub New(Value As Integer, Caption As String, DefaultCaption As String)
        _Value = Value
        Text = If(Caption <> "", Caption, DefaultCaption)
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 320)
        imgItems.ImageSize = New Size(48, 32)
        imgItems.ColorDepth = ColorDepth.Depth32Bit
        With lstItems
            .Dock = DockStyle.Fill
            .View = View.LargeIcon
            .LargeImageList = imgItems
            .MultiSelect = False
            .HideSelection = False
        End With
        butAccept.Text = "OK" : butCancel.Text = "Abbrechen"
        Pan.Dock = DockStyle.Bottom : Pan.Height = 34 : Pan.FlowDirection = FlowDirection.RightToLeft
        Pan.Controls.Add(butCancel) : Pan.Controls.Add(butAccept)
        Controls.Add(lstItems) : Controls.Add(Pan)
        AcceptButton = butAccept : CancelButton = butCancel
    End Sub

    ''' <summary>
    ''' Value and display name of every choice, in the order shown.
    ''' </summary>
    Protected MustOverride Function Items() As List(Of KeyValuePair(Of Integer, String))

    ''' <summary>
    ''' The picture of one choice in the given size.
    ''' </summary>
    Protected MustOverride Function ItemImage(Value As Integer, Size As Size) As Bitmap

    Protected Property Value As Integer
        Get
            Return _Value
        End Get
        Set(value As Integer)
            _Value = value
            MarkSelection()
        End Set
    End Property

    Public Function GetImageOfSelectedItem(Optional Size As Size = Nothing) As Bitmap
        If Size.Width < 1 OrElse Size.Height < 1 Then Size = imgItems.ImageSize
        Return ItemImage(_Value, Size)
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        StartValue = _Value
        imgItems.Images.Clear()
        lstItems.Items.Clear()
        For Each Item As KeyValuePair(Of Integer, String) In Items()
            imgItems.Images.Add(ItemImage(Item.Key, imgItems.ImageSize))
            lstItems.Items.Add(Item.Value, imgItems.Images.Count - 1).Tag = Item.Key
        Next
        MarkSelection()
        MyBase.OnLoad(e)
    End Sub

    Private Sub MarkSelection()
        For Each Element As ListViewItem In lstItems.Items
            Element.Selected = (CInt(Element.Tag) = _Value)
            If Element.Selected Then Element.EnsureVisible()
        Next
    End Sub

    Private Sub lstItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedItems.Count > 0 Then _Value = CInt(lstItems.SelectedItems(0).Tag)
    End Sub

    Private Sub lstItems_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
        butAccept.PerformClick()
    End Sub

    Private Sub butAccept_Click(sender As Object, e As EventArgs) Handles butAccept.Click
        DialogResult = DialogResult.OK
        Hide()
    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        _Value = StartValue
        DialogResult = DialogResult.Cancel
        Hide()
    End Sub

End Class
End Namespace
