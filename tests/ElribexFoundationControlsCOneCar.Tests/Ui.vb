Imports System.Windows.Forms

''' <summary>
''' Finds the WinForms control that shows a ribbon or input-panel item (the stand-ins tag it with
''' the item) and works it the way a user does.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' An exception in an event handler fails the test instead of opening the error dialog; the
    ''' desktop folder the file dialogs start in is made if missing.
    ''' </summary>
    Public Sub ThrowHandlerExceptions()
        ' The file dialogs start on the desktop and warn when that folder is missing (as on a build machine).
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop, Environment.SpecialFolderOption.DoNotVerify)
        If Desktop <> "" AndAlso Not IO.Directory.Exists(Desktop) Then IO.Directory.CreateDirectory(Desktop)
        Try
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Catch ex As InvalidOperationException
            ' Set already (the first window exists).
        End Try
    End Sub

    Public Function ControlOf(Root As Control, Item As Object) As Control
        If Root.Tag Is Item Then Return Root
        For Each C As Control In Root.Controls
            Dim Found As Control = ControlOf(C, Item)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Selects the ribbon tab that holds Item, then returns the control that shows it.
    ''' </summary>
    Public Function Show(Form As C1.Win.Ribbon.C1RibbonForm, Ribbon As C1.Win.Ribbon.C1Ribbon, Item As Object) As Control
        For Each Tab As C1.Win.Ribbon.RibbonTab In Ribbon.Tabs
            For Each Group As C1.Win.Ribbon.RibbonGroup In Tab.Groups
                If Holds(Group.Items, Item) Then Ribbon.SelectedTab = Tab
            Next
        Next
        Pump()
        Dim C As Control = ControlOf(Form, Item)
        If C Is Nothing Then Throw New InvalidOperationException("no control shows " & Item.ToString)
        Return C
    End Function

    Private Function Holds(Items As C1.Win.Ribbon.RibbonItemCollection, Item As Object) As Boolean
        For Each I As C1.Win.Ribbon.RibbonItem In Items
            If I Is Item Then Return True
            Dim Children = TryCast(I.GetType.GetProperty("Items")?.GetValue(I), C1.Win.Ribbon.RibbonItemCollection)
            If Children IsNot Nothing AndAlso Holds(Children, Item) Then Return True
        Next
        Return False
    End Function

    Public Sub Click(C As Control)
        ' The ribbon's buttons take no focus, so PerformClick would skip them: raise Click as a mouse click does.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(C, {EventArgs.Empty})
        Pump()
    End Sub

    Public Sub Raise(C As Control, Method As String, e As EventArgs)
        GetType(Control).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(C, {e})
        Pump()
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

    ''' <summary>
    ''' Answers the next file dialog with FileName: types the name into its name box and presses
    ''' its open/save button.
    ''' </summary>
    Public Sub AnswerFileDialog(FileName As String)
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  ' A file dialog warns first when its start folder (the desktop) is missing here.
                                  Dim Warning As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(w) w.Visible AndAlso w.GetType.Name = "MessageBoxForm")
                                  If Warning IsNot Nothing Then
                                      Warning.Close()
                                      Return
                                  End If
                                  For Each F As Form In Application.OpenForms
                                      If F.Visible AndAlso F.GetType.Assembly Is GetType(Form).Assembly Then
                                          Dim Name As ComboBox = All(F).OfType(Of ComboBox).FirstOrDefault(Function(c) c.Name = "fileNameComboBox" OrElse c.DropDownStyle = ComboBoxStyle.DropDown)
                                          Dim Button As Button = CType(F.AcceptButton, Button)
                                          If Name Is Nothing OrElse Button Is Nothing Then Continue For
                                          Tick.Stop() : Tick.Dispose()
                                          Name.Text = FileName
                                          Button.PerformClick()
                                          Exit For
                                      End If
                                  Next
                              End Sub
        Tick.Start()
    End Sub

    ''' <summary>
    ''' Works the next shown form that is not Owner (a message box or a settings dialog).
    ''' </summary>
    Public Sub WhenOtherShown(Owner As Form, Work As Action(Of Form))
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  For Each F As Form In Application.OpenForms
                                      ' A file dialog (Mono's DialogForm) is left to AnswerFileDialog.
                                      If F IsNot Owner AndAlso F.Visible AndAlso F.GetType.Name <> "DialogForm" Then
                                          Tick.Stop() : Tick.Dispose()
                                          Work(F)
                                          Exit For
                                      End If
                                  Next
                              End Sub
        Tick.Start()
    End Sub

    Public Function All(Root As Control) As IEnumerable(Of Control)
        Dim Result As New List(Of Control)
        For Each C As Control In Root.Controls
            Result.Add(C)
            Result.AddRange(All(C))
        Next
        Return Result
    End Function

    Public Sub Pump(Optional Times As Integer = 3)
        For i As Integer = 1 To Times
            Application.DoEvents()
        Next
    End Sub

End Module
