' Shows a list of objects in the grfContent grid, with one column for each property that carries a
' DisplayAttribute and a header text read from resources. SetContent finds the list's element type
' through its IList(Of T) interface and passes both to InitializeGrid. InitializeGrid builds the
' columns, binds the list, numbers the rows and sizes the columns, or shows lblNoData when there
' is nothing to display. Column widths are recomputed on every resize, and derived classes supply
' the selection and mouse handlers wired in the constructor.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports System.Resources
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Basics.ExceptionThrower

Public MustInherit Class ListControlBase
    Inherits ContentControlBase(Of IList)

    ''' <summary>
    ''' Wildcard patterns compared with Like against property names; a property matching any of them
    ''' gets no column, so "*Id" hides every property whose name ends in Id.
    ''' </summary>
    Protected ReadOnly colsToHide As New List(Of String)

    ''' <summary>
    ''' Has no setter, so it stays True unless assigned inside a constructor; UpdateRowHeaders reads
    ''' it to choose between numbers and blank captions.
    ''' </summary>
    Public ReadOnly Property ShowRowNumbers As Boolean = True

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler grfContent.SelChange, AddressOf grfContent_SelChange
        AddHandler grfContent.MouseDown, AddressOf grfContent_MouseDown
    End Sub

#Region "General Public Methods"

    Public Overrides Sub SetContent(lst As IList)

        ' Only lists implementing a constructed IList(Of T) reveal an element type; Nothing or a
        ' plain ArrayList take the else branch and end up showing lblNoData.
        If lst IsNot Nothing AndAlso lst.GetType.GetInterfaces IsNot Nothing AndAlso lst.GetType.GetInterfaces.Any(Function(tp) tp.IsConstructedGenericType AndAlso tp.GetGenericTypeDefinition Is GetType(IList(Of ))) Then
            Dim tp As Type = lst.GetType.GetInterfaces.FirstOrDefault(Function(t) t.IsConstructedGenericType AndAlso t.GetGenericTypeDefinition Is GetType(IList(Of ))) 'standidx ist z.B. List<Logbuchposition>
            Dim type As Type = tp.GetGenericArguments.FirstOrDefault 'Logbuchpositin.GetType
            InitializeGrid(lst, type)
        Else
            InitializeGrid(lst, Nothing)
        End If

    End Sub

    Protected Overridable Sub InitializeGrid(lst As IList, type As Type)

        grfContent.BeginUpdate()
        Try
        lblNoData.SuspendLayout()
        lblNoData.Visible = False

        ' A Nothing list gives a Nothing count, which the If treats as False, so null, empty and
        ' untyped lists all unbind the grid and show the label.
        If lst?.Count > 0 And type IsNot Nothing Then

            ' Runs before DataSource is set, so the named, typed columns already exist when the
            ' list is bound.
            InitializeColumns(type)

            grfContent.DataSource = lst
            ' Row 0 is the fixed header row, so 1 selects the first data row.
            grfContent.RowSel = 1

            UpdateRowHeaders()
            AdjustCellSize()

        Else
            lblNoData.Visible = True
            grfContent.DataSource = Nothing
        End If

        Finally
        ' Sits in Finally so that EndUpdate still runs when InitializeColumns throws.
        lblNoData.ResumeLayout(False)
        grfContent.EndUpdate()
        End Try

    End Sub

    Protected Overridable Sub UpdateRowHeaders()
        'Wenn eine neue Zeile erstellt wird, kann kein Header vergeben werden
        'In dieser Funtkion jedoch schon
        If ShowRowNumbers Then
            ' Starts at 1 to skip the header row; data rows get the captions 1, 2, 3 in display
            ' order.
            For i As Integer = 1 To grfContent.Rows.Count - 1
                grfContent.Rows(i).Caption = i.ToString
            Next
        Else
            For i As Integer = 1 To grfContent.Rows.Count - 1
                grfContent.Rows(i).Caption = Nothing
            Next
        End If

    End Sub

    Protected Overridable Sub InitializeColumns(type As Type)

        If type Is Nothing Then Exit Sub

        'Resourc einlesen
        Dim ass As Assembly = type.Assembly
        Dim ResNames() As String = ass.GetManifestResourceNames

        If ResNames Is Nothing OrElse Not ResNames.Any Then Exit Sub

        ' Prefers a resource ending in Resources.resources and otherwise takes the first one;
        ' "App.My.Resources.resources" becomes the base name "App.My.Resources".
        Dim baseName As String = If(ResNames.FirstOrDefault(Function(n) n.EndsWith("Resources.resources")), ResNames(0)).Replace("Resources.resources", "Resources")
        Dim rm As New ResourceManager(baseName, type.Assembly)

        grfContent.Rows.Fixed = 1 'Kopfzeile = Attributzeile

        'Properties auflisten
        Dim props = From pi As PropertyInfo In type.GetProperties
                    Where Not colsToHide.Any(Function(col) pi.Name Like col) _
                            And pi.GetCustomAttribute(Of DisplayAttribute) IsNot Nothing _
                            AndAlso If(pi.GetCustomAttribute(Of DisplayAttribute).GetAutoGenerateField(), True)
                    Order By pi.GetCustomAttribute(Of DisplayAttribute).GetOrder().HasValue Descending, pi.GetCustomAttribute(Of DisplayAttribute).GetOrder()

        ' Properties without an Order follow those with one; an unset AutoGenerateField counts
        ' as shown.
        Dim LstProps As List(Of PropertyInfo) = props.ToList

        'Add one col for row headers
        grfContent.Cols.Count = LstProps.Count + 1
        ' Column 0 holds the row captions written by UpdateRowHeaders; property i goes into column
        ' i + 1.
        grfContent.Cols.Fixed = 1 'Zeilenindex (kein Attribut)
        grfContent.Cols(0).DataType = GetType(String)
        grfContent.Cols(0).StyleDisplay.TextAlign = TextAlignEnum.RightCenter
        grfContent.Cols(0).StyleDisplay.WordWrap = True
        grfContent.Cols(0).StyleFixedDisplay.TextAlign = TextAlignEnum.RightCenter
        grfContent.Cols(0).StyleFixedDisplay.WordWrap = True

        For i As Integer = 0 To LstProps.Count - 1

            grfContent.Cols(i + 1).Name = LstProps(i).Name
            grfContent.Cols(i + 1).DataType = LstProps(i).PropertyType
            grfContent.Cols(i + 1).StyleDisplay.TextAlign = TextAlignEnum.CenterCenter
            grfContent.Cols(i + 1).StyleDisplay.WordWrap = True
            grfContent.Cols(i + 1).StyleFixedDisplay.TextAlign = TextAlignEnum.CenterCenter
            grfContent.Cols(i + 1).StyleFixedDisplay.WordWrap = True

            Dim disp As DisplayAttribute = LstProps(i).GetCustomAttribute(Of DisplayAttribute)
            If disp IsNot Nothing Then
                Try
                    ' Uses the DisplayAttribute Name as the resource key for the current UI
                    ' culture; an InvalidOperationException is replaced by what ForcedException
                    ' returns, naming the assembly and key.
                    grfContent.Cols(i + 1).Caption = rm.GetString(disp.Name, Threading.Thread.CurrentThread.CurrentUICulture)
                Catch ex As InvalidOperationException
                    Throw ForcedException("Resourcendatei: " & type.Assembly.ToString & " nicht gefunden oder Resource " & disp.Name & " nicht gefunden.")
                End Try
            End If

        Next

    End Sub

    Protected Overridable Sub AdjustCellSize()

        ' Nothing to size unless there is at least one data column and one data row.
        If grfContent.Cols.Count <= 1 Or grfContent.Rows.Count <= 1 Then Exit Sub
        Dim av As Integer = grfContent.ClientSize.Width

        If grfContent.Cols(0).Width > 0 Then

            av -= grfContent.Cols(0).Width
            ' Width 500 minus a header of 40, split over 3 data columns, gives CInt(153.33) = 153;
            ' results below 20 are raised to 20.
            Dim cw As Integer = CInt(av / (grfContent.Cols.Count - 1))
            If cw < 20 Then cw = 20
            For i As Integer = 1 To grfContent.Cols.Count - 1
                grfContent.Cols(i).Width = cw
            Next
        Else

            ' With a zero-width header column, all columns, column 0 included, share the full
            ' width equally.
            Dim cw As Integer = CInt(av / grfContent.Cols.Count)
            If cw < 20 Then cw = 20
            For i As Integer = 0 To grfContent.Cols.Count - 1
                grfContent.Cols(i).Width = cw
            Next
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Wired in the constructor; derived classes decide what selection changes and mouse clicks do.
    ''' </summary>
    Protected MustOverride Sub grfContent_SelChange(ByVal sender As Object, ByVal ea As EventArgs)
    Protected MustOverride Sub grfContent_MouseDown(ByVal sender As Object, ByVal ea As MouseEventArgs)

    Protected Overrides Sub OnResize(e As EventArgs)

        MyBase.OnResize(e)
        ' Recomputes the widths so the columns keep filling the new client width.
        AdjustCellSize()

    End Sub

End Class
