' Tracks the last-used splitter panel of a TableEdit form, starting with its sorting panel, and
' switches panels so that only the chosen panel shows with its command pressed.
Imports C1.Win.C1SplitContainer
Public Class TableTag
    Public Sub New(ByVal ToolForm As TableEdit)
        Me._LastPanel = ToolForm.panSorting
    End Sub
    Private _LastPanel As C1SplitterPanel = Nothing
    Public Property LastPanel As C1SplitterPanel
        Get
            Return Me._LastPanel
        End Get
        Set(ByVal value As C1SplitterPanel)
            Me._LastPanel = value
        End Set
    End Property
    Public Shared Sub SetActivePanel(ByVal AP As C1SplitterPanel, _
                                     ByVal TB As Dictionary(Of C1SplitterPanel, C1.Win.C1Command.C1Command))
        For Each Pkey As C1SplitterPanel In TB.Keys
            ' Matching is by Name, so if AP matches no key, every panel hides and every command
            ' unpresses.
            If AP.Name = Pkey.Name Then
                Pkey.Show()
                TB(Pkey).Pressed = True
            Else
                Pkey.Hide()
                TB(Pkey).Pressed = False
            End If
        Next
    End Sub
End Class
