' A FlexGrid-based list that applies the Office 2010 blue look and reports selection changes as
' SelectedItemChanged. The event carries the data-bound object of the bottom selected row. Rows
' without a bound object raise no event.
Imports C1.Win.C1FlexGrid

Public Class ListControl
    Inherits ListControlBase

    Public Event SelectedItemChanged As EventHandler(Of SelectedItemChangedEventArgs)

    Public Sub New()

        grfContent.VisualStyle = VisualStyle.Office2010Blue
        grfContent.Styles.EmptyArea.BackColor = Color.FromArgb(207, 221, 238)

    End Sub

    ''' <summary>
    ''' Left empty and without a MyBase call, so the base class's mouse-down handling is not run.
    ''' </summary>
    Protected Overrides Sub grfContent_MouseDown(sender As Object, ea As MouseEventArgs)


    End Sub

    Protected Overrides Sub grfContent_SelChange(sender As Object, ea As EventArgs)

        ' The bottom row must be non-negative, the top row must lie inside the row count, and the
        ' row must have a DataSource. Only when all three hold is the event raised.
        If (grfContent.Selection.BottomRow >= 0) AndAlso (grfContent.Selection.TopRow < grfContent.Rows.Count) AndAlso (grfContent.Rows(grfContent.Selection.BottomRow).DataSource IsNot Nothing) Then

            RaiseEvent SelectedItemChanged(Me, New SelectedItemChangedEventArgs(grfContent.Rows(grfContent.Selection.BottomRow).DataSource))
        End If
    End Sub

End Class

Public Class SelectedItemChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property Item As Object

    Public Sub New(ByVal item As Object)
        MyBase.New()

        If item IsNot Nothing Then
            _Item = item
        End If

    End Sub

End Class
