' Embeds this grid as a child panel directly under one row of a parent grid, sizing it to its own
' content or the parent's scrollable width, clipped to the parent's client area, and then enlarges
' the parent's next row to reserve that height.
Imports C1.Win.C1FlexGrid

Namespace Charting

    Public Class ccFlexgrid
        Inherits C1FlexGrid

        ''' <summary>
        ''' This Frontend-Function places this Grid below the given Row of the Parent-Grid
        ''' and adjusts its size to the available space
        ''' </summary>
        Public Function DisplayMeInACell(ByVal Parent As ccFlexgrid, ByVal Row As Row, ByVal ColumnIndex As Integer) As Integer

            Dim Inow As Integer
            Dim rc As Rectangle
            Dim MaxX As Integer

            Inow = Row.Index

            ' The box starts at the bottom-right corner of the row's first cell, so the child
            ' lines up under the row and to the right of column 0.
            rc = Parent.GetCellRectDisplay(Inow, 0)
            rc.X = rc.Right
            rc.Y = rc.Bottom
            rc.Width = Me.Cols(Me.Cols.Count - 1).Right
            ' The width is the larger of this grid's full column extent and the parent's
            ' scrollable width.
            rc.Width = Math.Max(Me.Cols(Me.Cols.Count - 1).Right, Parent.ScrollableRectangle.Width)
            rc.Height = Me.Rows(Me.Rows.Count - 1).Bottom

            MaxX = Parent.ClientSize.Width - 2

            ' For example, with a parent 502 wide, MaxX is 500; a box ending at 620 loses 120 of
            ' width so it stops at 500.
            If rc.Right > MaxX Then
                rc.Width -= (rc.Right - MaxX)
            End If

            If Me.Location <> rc.Location Then
                Me.Location = rc.Location
            End If
            If Me.ClientSize <> rc.Size Then
                Me.ClientSize = rc.Size
            End If

            ' The parent row after the given one gets this grid's height, so the parent's later
            ' rows are pushed down below the child instead of being hidden by it.
            Parent.Rows(Inow + 1).Height = Me.Height

            Return 0
        End Function

    End Class

End Namespace
