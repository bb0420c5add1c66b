Imports System.Windows.Forms
Imports Xunit

' The dialogs share the one WinForms thread: no two tests at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Finds the WinForms control that shows a ribbon or input-panel item (the stand-ins tag it with
''' the item) and works it the way a user does.
''' </summary>
Friend Module Ui

    Public Function ControlOf(Root As Control, Item As Object) As Control
        If TypeOf Item Is Control Then Return CType(Item, Control)
        If Root.Tag Is Item Then Return Root
        For Each C As Control In Root.Controls
            Dim Found As Control = ControlOf(C, Item)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    Public Function All(Root As Control) As IEnumerable(Of Control)
        Dim List As New List(Of Control) From {Root}
        For Each C As Control In Root.Controls
            List.AddRange(All(C))
        Next
        Return List
    End Function

    Private Function Holds(Part As Object, Item As Object) As Boolean
        If Part Is Item Then Return True
        For Each Name As String In {"Groups", "Items"}
            Dim P = Part.GetType.GetProperty(Name)
            If P IsNot Nothing Then
                For Each Child As Object In CType(P.GetValue(Part), IEnumerable)
                    If Holds(Child, Item) Then Return True
                Next
            End If
        Next
        Return False
    End Function

    Public Sub Click(Root As Control, Item As Object)
        Dim C As Control = ControlOf(Root, Item)
        If C Is Nothing AndAlso TypeOf Item Is C1.Win.Ribbon.RibbonItem Then
            ' The ribbon shows the items of the selected tab only: select the tab that holds the item.
            For Each R As C1.Win.Ribbon.C1Ribbon In All(Root).OfType(Of C1.Win.Ribbon.C1Ribbon)
                For Each Tab As C1.Win.Ribbon.RibbonTab In R.Tabs
                    If Holds(Tab, Item) Then R.SelectedTab = Tab
                Next
            Next
            Application.DoEvents()
            C = ControlOf(Root, Item)
        End If
        If C Is Nothing Then Throw New InvalidOperationException("no control shows " & Item.ToString)
        ' The ribbon's buttons take no focus, so PerformClick would skip them: raise Click as a mouse click does.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(C, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Works the next dialog of type T once it is shown (the caller then opens it, also with ShowDialog).
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(Work As Action(Of T))
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  For Each F As Form In Application.OpenForms
                                      If TypeOf F Is T AndAlso F.Visible Then
                                          Tick.Stop() : Tick.Dispose()
                                          Work(CType(F, T))
                                          Exit For
                                      End If
                                  Next
                              End Sub
        Tick.Start()
    End Sub

    Public Sub Raise(C As Control, Method As String, Args As EventArgs)
        GetType(Control).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {Args.GetType}, Nothing).Invoke(C, {Args})
        Application.DoEvents()
    End Sub

    Public Sub Pump(Optional Times As Integer = 3)
        For i As Integer = 1 To Times
            Application.DoEvents()
        Next
    End Sub

End Module
