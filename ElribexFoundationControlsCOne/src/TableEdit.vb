' Provides a ribbon form for editing the settings of one C1FlexGrid: its clipboard copy mode,
' whether it is hidden, and three option pages (sorting, output, layout) switched from a toolbar.
' Both constructors set up the controls first and then adopt the grid through NewItem, which reads
' or creates a ChartTag on the grid's Tag to remember the last open page. User edits arrive in
' UserChangedValue, which writes them to the grid and calls RefreshControls. RefreshControls
' copies grid values back into the controls under the InternalCall guard and then calls
' RefreshStatus, which applies the active page and records it in the ChartTag. When the form
' closes, RefreshCTag may store the ChartTag on the grid's Tag.
Imports Elribex.Foundation.Basics
Imports C1.Win.C1Command
Imports C1.Win.C1InputPanel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SplitContainer
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Controls
Public Class TableEdit
    Inherits COne.ccBaseRibbonForm

    ''' <summary>
    ''' Labels in all three input panels get this width and right alignment, so the boxes beside
    ''' them line up; numeric boxes get InputNumericWidth.
    ''' </summary>
    Private Const InputLabelWidth As Integer = 70
    Private Const InputNumericWidth As Integer = 100
    Private Const InputTextBoxWidth As Integer = 100

    Private Function GetDefaultItem() As C1FlexGrid
        Return New C1FlexGrid
    End Function

    ''' <summary>
    ''' Nothing gives a new empty grid, so _Item is never Nothing after this runs.
    ''' </summary>
    Private Sub NewItem(ByVal Item As C1FlexGrid)

        If Item Is Nothing Then
            _Item = GetDefaultItem()
        Else
            _Item = Item
        End If

        ' There are three cases. An existing ChartTag is reused, so its LastPanel reopens the page
        ' shown last. Any other tag is left alone and no page is remembered. With no tag, a fresh
        ' ChartTag is created, but it is not put on the grid until the form closes.
        If _Item.Tag IsNot Nothing Then
            If TypeOf _Item.Tag Is ChartTag Then
                cTag = _Item.Tag
                HaveChartTag = True
            Else
                cTag = Nothing
                HaveChartTag = False
            End If
        Else
            cTag = New ChartTag(Me)
            HaveChartTag = True
        End If

        ' Without a ChartTag, ActivePanel keeps its current value, panSorting as set by
        ' InitializeControl.
        If HaveChartTag Then
            ActivePanel = cTag.LastPanel
        End If

        RefreshStatus()
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Setting Item replaces the edited grid and reloads the tag state and the controls through
    ''' NewItem.
    ''' </summary>
    Public Property Item() As C1FlexGrid
        Get
            Return _Item
        End Get
        Set(value As C1FlexGrid)
            NewItem(value)
        End Set
    End Property
    Private WithEvents _Item As C1FlexGrid = Nothing

    Public ReadOnly Property HaveBackup As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub RefreshControls()
        ' While InternalCall is set, UserChangedValue ignores the change events raised as controls
        ' are loaded from the grid, so loading never writes back into the grid.
        InternalCall = True
        MyBase.RefreshControls()
        With _Item
            ' SelectedIndex is taken straight from the numeric ClipboardCopyMode, so the list
            ' bound in InitializeControl has to follow the enum's value order.
            inpcmbClipBoardCopyMode.SelectedIndex = .ClipboardCopyMode
            ' The check box means hidden, hence the inversion here and in UserChangedValue.
            InpChkVisible.Checked = Not .Visible
        End With
        InternalCall = False
        RefreshStatus()

    End Sub

    Protected Overrides Sub RefreshStatus()

        MyBase.RefreshStatus()

        ' The copy-mode box is editable only when the grid is enabled and the form is Updatable.
        inpcmbClipBoardCopyMode.Enabled = _Item.Enabled And Updatable

        ' ToolBar must already be filled when this runs, which is why both constructors call
        ' InitializeControl before NewItem.
        TableTag.SetActivePanel(ActivePanel, ToolBar)
        If HaveChartTag Then
            ' Every page switch is saved into the ChartTag right away.
            cTag.LastPanel = ActivePanel
        End If

    End Sub
    ''' <summary>
    ''' InitializeControl assigns panSorting again, and NewItem may replace it with a ChartTag's
    ''' LastPanel.
    ''' </summary>
    Private ActivePanel As C1SplitterPanel = panSorting
    Private ToolBar As Dictionary(Of C1SplitterPanel, C1Command) = Nothing

    Private HaveChartTag As Boolean = False
    Private cTag As ChartTag = Nothing
    Private MouseButtonDown As Boolean = False

    ''' <summary>
    ''' This shadows the base method and is called from both constructors right after
    ''' InitializeComponent.
    ''' </summary>
    Protected Shadows Sub InitializeControl()

        With conTool
            .Dock = DockStyle.Fill
            .VisualStyle = CType(8, C1.Win.C1SplitContainer.VisualStyle)
        End With

        With panToolBar
            .Dock = PanelDockStyle.Top
            .Text = ""
        End With

        With panLayout
            .Dock = PanelDockStyle.Left
            .Text = "Layout"
            ' All three pages start hidden, and which one is shown is handed to
            ' TableTag.SetActivePanel via ActivePanel in RefreshStatus.
            .Visible = False
        End With

        With panOutput
            .Dock = PanelDockStyle.Left
            .Text = "Ausgabe"
            .Visible = False
        End With

        With panSorting
            .Dock = PanelDockStyle.Left
            .Text = "Sortieren"
            .Visible = False
        End With
        With inppanLayout
            .Dock = DockStyle.Fill
        End With
        With inppanOutput
            .Dock = DockStyle.Fill
        End With
        With inppanSorting
            .Dock = DockStyle.Fill
        End With
        Dim ICO As InputComponent

        'inppanLayout, inppanOutput: Labelbreite angleichen
        For Each ICO In inppanLayout.Items
            If TypeOf (ICO) Is InputLabel Then
                With CType(ICO, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = InputContentAlignment.Far
                End With
            End If
            If TypeOf (ICO) Is InputNumericBox Then
                With CType(ICO, InputNumericBox)
                    ' Numeric boxes show two decimals and no currency symbol; the same formatting
                    ' is repeated for inppanOutput and inppanSorting below.
                    .StandardFormat = "0.00"
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth
                    Dim x As String = .Name
                    .CurrencySymbol = ""
                End With
            End If
        Next
        For Each ICO In inppanOutput.Items
            If TypeOf (ICO) Is InputLabel Then
                With CType(ICO, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = InputContentAlignment.Far
                End With
            End If
            If TypeOf (ICO) Is InputNumericBox Then
                With CType(ICO, InputNumericBox)
                    .StandardFormat = "0.00"
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth
                    Dim x As String = .Name
                    .CurrencySymbol = ""
                End With
            End If
        Next
        For Each ICO In inppanSorting.Items
            If TypeOf (ICO) Is InputLabel Then
                With CType(ICO, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = InputContentAlignment.Far
                End With
            End If
            If TypeOf (ICO) Is InputNumericBox Then
                With CType(ICO, InputNumericBox)
                    .StandardFormat = "0.00"
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth
                    Dim x As String = .Name
                    .CurrencySymbol = ""
                End With
            End If
        Next

        With cmdOutput
            .Icon = Elribex.Resources.Programs.Common.Output
            .Text = "Ausgabe"
            ' Command clicks share UserChangedValue with the input items, which tells them apart
            ' by control name.
            AddHandler .Click, AddressOf UserChangedValue
        End With
        With cmdSorting
            .Icon = Elribex.Resources.Programs.Common.SortingSetting
            .Text = "Sortierung"
            AddHandler .Click, AddressOf UserChangedValue
        End With
        With cmdLayout
            .Icon = Elribex.Resources.Programs.Common.LayoutSettings
            .Text = "Layout"
            AddHandler .Click, AddressOf UserChangedValue
        End With

        With inpcmbClipBoardCopyMode
            .DataSource = EnumWrapper.GetList(GetType(ClipboardCopyModeEnumDE), True)
            .DisplayMember = "Label"
            .ValueMember = "Key"
            .SelectedValue = 0
        End With

        C1CommandLink1.ButtonLook = ButtonLookFlags.Text Or ButtonLookFlags.Image
        C1CommandLink2.ButtonLook = ButtonLookFlags.Text Or ButtonLookFlags.Image
        C1CommandLink3.ButtonLook = ButtonLookFlags.Text Or ButtonLookFlags.Image

        ' This maps each page to the command that opens it; RefreshStatus passes the map together
        ' with ActivePanel to TableTag.SetActivePanel.
        ToolBar = New Dictionary(Of C1SplitterPanel, C1Command)
        With ToolBar
            .Add(panSorting, cmdSorting)
            .Add(panOutput, cmdOutput)
            .Add(panLayout, cmdLayout)
        End With
        ActivePanel = panSorting

        With inpnumTest
            .Maximum = 500D
            .Minimum = 0D
        End With
        AssignChangeHandler()

    End Sub

    ''' <summary>
    ''' This hooks UserChangedValue to the direct value-changed event of every item in the three
    ''' input panels; the toolbar commands are hooked separately in InitializeControl.
    ''' </summary>
    Private Sub AssignChangeHandler()

        For Each ic As InputComponent In inppanLayout.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ic, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
        For Each ic As InputComponent In inppanOutput.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ic, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
        For Each ic As InputComponent In inppanSorting.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ic, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
    End Sub

    Private Sub UserChangedValue(sender As Object, e As EventArgs)

        If InternalCall Then Exit Sub
        Dim SInfo As SenderInfo = InputPanelTools.GetInfoFromSender(sender)
        ' If InputPanelTools cannot identify the sender, the event is dropped without a refresh.
        If SInfo Is Nothing Then Exit Sub
        With SInfo
            ' An unmatched control name changes nothing but still reaches RefreshControls.
            Select Case .ControlName

                Case "InpChkVisible"
                    _Item.Visible = Not InpChkVisible.Checked

                Case "inpcmbClipBoardCopyMode"
                    _Item.ClipboardCopyMode = .iValue

                Case "cmdOutput"
                    ' Page commands only set ActivePanel; the RefreshControls call below then
                    ' reaches RefreshStatus, which applies the page and saves it in cTag.
                    ActivePanel = panOutput

                Case "cmdSorting"
                    ActivePanel = panSorting

                Case "cmdLayout"
                    ActivePanel = panLayout

                Case "inpnumTest"
                    ThrowMessage("jikoöjoönoö", -1)

            End Select

            RefreshControls()
        End With

    End Sub

    Private Sub RefreshCTag()
        If _Item IsNot Nothing Then
            If _Item.Tag IsNot Nothing Then
                ' Only an empty tag is replaced. A ChartTag is cTag itself and is already up to
                ' date, and any other tag, a TableTag too, is kept.
                If TypeOf _Item.Tag Is TableTag AndAlso HaveChartTag Then
                    ' The tag is replaced only when it is a TableTag and NewItem adopted a
                    ' ChartTag.
                    _Item.Tag = cTag
                Else
                    'FG Inside other Box?
                End If
            Else
                ' An empty tag receives cTag, so a ChartTag created in NewItem keeps its LastPanel
                ' on the grid for the next edit.
                _Item.Tag = cTag
            End If
        End If
    End Sub

    ''' <summary>
    ''' A newly created ChartTag reaches the grid only here, at closing.
    ''' </summary>
    Private Sub ChartEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RefreshCTag()
    End Sub


    Public Sub New()

        MyBase.New()
        InitializeComponent()
        InitializeControl()
        ' Updatable is set before NewItem so that RefreshStatus uses it when enabling the
        ' copy-mode box.
        Me.Updatable = True
        NewItem(Nothing)

    End Sub

    Public Sub New(Item As C1FlexGrid)
        MyBase.New()
        InitializeComponent()
        InitializeControl()
        Me.Updatable = True
        NewItem(Item)
    End Sub

    Private Sub inpbutCopyTooltips_Click(sender As Object, e As EventArgs) Handles inpbutCopyTooltips.Click
        If _Item IsNot Nothing Then
            With _Item
                Dim Content As String = ""
                ' Tooltips come from the ribbon form that hosts the grid, not from this form. If
                ' the grid sits on no such form, nothing happens and the clipboard is left
                ' untouched.
                Dim frm As ccBaseRibbonForm = TryCast(_Item.FindForm, ccBaseRibbonForm)
                If frm IsNot Nothing Then
                    Dim Arr() As String = frm.TooltipManager.GetToolTipOfFlexGrid(_Item)
                    If Arr IsNot Nothing Then
                        If IsArray(Arr) Then
                            Dim ub As Integer = Arr.Length - 1
                            ' Tooltips are matched by column index, so skipping hidden columns
                            ' does not shift the pairing. For example, three columns with the
                            ' middle one hidden and a two-element array give the row-0 text of
                            ' column 0 with Arr(0), then that of column 2 with an empty tooltip,
                            ' because index 2 is past the array.
                            For i As Integer = 0 To _Item.Cols.Count - 1
                                If .Cols(i).Visible = True Then
                                    Dim s As String = ""
                                    Dim k As String = CStr(_Item.Cols(i).Item(0))
                                    If i < ub + 1 Then
                                        s = Arr(i)
                                    End If
                                    Content = Content & k & vbTab & s & vbNewLine
                                End If
                            Next
                            ' The clipboard is cleared even when no column is visible; SetText is
                            ' skipped then because it rejects an empty string.
                            Clipboard.Clear()
                            If Content <> "" Then Clipboard.SetText(Content)
                        End If
                    End If
                End If
            End With
        End If
    End Sub
End Class
