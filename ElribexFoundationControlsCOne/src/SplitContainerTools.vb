' Gives each visible, non-collapsed panel of a C1SplitContainer an equal SizeRatio, with layout
' suspended while the ratios change.
Imports System.Runtime.CompilerServices
Imports C1.Win.C1SplitContainer


Public MustInherit Class SplitContainerTools

    Public Shared Sub SameWidthForAllVisibleAndNotCollapsedPanels(ByVal CON As C1SplitContainer)
        CON.SuspendLayout()
        Dim panels As New List(Of C1SplitterPanel)
        For Each pnl As C1SplitterPanel In CON.Panels
            If pnl.Visible AndAlso Not pnl.Collapsed Then
                panels.Add(pnl)
            End If
        Next
        ' With no qualifying panel, nothing changes, which also avoids dividing by zero.
        If panels.Count > 0 Then
            Dim sz As Integer
            sz = (CON.Width - CON.SplitterWidth * (panels.Count - 1)) / panels.Count
            For Each spl As C1SplitterPanel In panels
                ' Three qualifying panels each get 1 / 3 * 100, about 33.33.
                spl.SizeRatio = 1 / panels.Count * 100
            Next
        End If
        CON.ResumeLayout()
    End Sub

End Class
