''' <summary>
''' Context menu for a ribbon numeric box with two items. Copy (Ctrl+C) puts the box's text on the
''' clipboard, and Edit (Ctrl+E) opens an InputNumDialog bound to the same box as a modal dialog.
''' The box passed to the constructor is kept in NumBox, and both handlers do nothing when it is
''' Nothing.
''' </summary>
Public Class RibbonNumContextMenu
    Inherits ContextMenuStrip

    'Es soll die Zwischenablage-Funktionalität und die Öffnung der numerischen Editierblocks bereitgestellt werden

    Private WithEvents MICopy As MenuItem = Nothing
    Private NumBox As C1.Win.Ribbon.RibbonNumericBox = Nothing

    Public Sub New(ByVal Box As C1.Win.Ribbon.RibbonNumericBox)

        Dim MI As New ToolStripMenuItem
        With MI
            .AutoToolTip = True
            .Text = "Kopieren"
            .ToolTipText = "Inhalt in Zwischenablage kopieren"
            .ShortcutKeys = Keys.Control Or Keys.C
            AddHandler .Click, AddressOf Copyr_Click
        End With
        Me.Items.Add(MI)

        MI = New ToolStripMenuItem
        With MI
            .AutoToolTip = True
            .Text = "Editieren"
            .ToolTipText = "Inhalt bearbeiten"
            .ShortcutKeys = Keys.Control Or Keys.E
            AddHandler .Click, AddressOf Editor_Click
        End With
        Me.Items.Add(MI)

        NumBox = Box

    End Sub
    Private Sub Editor_Click(sender As Object, e As EventArgs)
        If NumBox IsNot Nothing Then
            ' Using disposes the dialog after ShowDialog returns, because a form shown modally is
            ' not disposed when it closes.
            Using NumControlEditor As New InputNumDialog(NumBox)
                NumControlEditor.ShowDialog()
            End Using
        End If
    End Sub
    Private Sub Copyr_Click(sender As Object, e As EventArgs)
        ' Empty or missing text is not copied, so the clipboard keeps whatever it held before.
        If NumBox IsNot Nothing AndAlso Not String.IsNullOrEmpty(NumBox.Text) Then Clipboard.SetText(NumBox.Text)
    End Sub
End Class
