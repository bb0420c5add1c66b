' Lets the user edit a C1Chart's header, legend, visibility, axis ranges, style and image output,
' and keeps per-chart settings in a ChartTag stored in the chart's Tag. NewItem binds a chart and
' reads or creates its ChartTag, and it can pin axis ranges saved earlier. RefreshControls then
' copies the chart's values into the input panels and ends with RefreshStatus, which enables
' controls and writes the chart's current state back into the ChartTag. Every user edit reaches
' UserChangedValue, which applies it to the chart by control name and calls RefreshControls again;
' the InternalCall flag keeps that refill from being read as new user input. On closing,
' RefreshCTag attaches the tag to the chart, and the output routines render the chart as PNG to a
' file or to the clipboard.
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Controls.COne.ChartTools

''' <summary>
''' Settings form for one chart at a time; the chart is the one passed in or assigned through Item,
''' or a new C1Chart when none is given.
''' </summary>
Public Class Eigenschaften

    ''' <summary>
    ''' Widths the Format* methods give to labels, to trackbars and numeric boxes, and to text boxes
    ''' in the input panels.
    ''' </summary>
    Private Const InputLabelWidth As Integer = 70
    Private Const InputNumericWidth As Integer = 100
    Private Const InputTextBoxWidth As Integer = 100

    ''' <summary>
    ''' The chart being edited. Every handler reads and writes it directly, so changes act on the
    ''' chart the caller handed in, not on a copy.
    ''' </summary>
    Private WithEvents _Item As C1.Win.C1Chart.C1Chart = Nothing
    ''' <summary>
    ''' Restored from ChartTag.LastPanel in NewItem and written back in RefreshStatus.
    ''' InitializeControl clears it before any chart is bound.
    ''' </summary>
    Private ActivePanel As C1.Win.C1SplitContainer.C1SplitterPanel
    Private ToolBar As Dictionary(Of C1.Win.C1SplitContainer.C1SplitterPanel, C1.Win.C1Command.C1Command) = Nothing

    ''' <summary>
    ''' HaveCTag is True whenever cTag refers to a ChartTag. It is False only when the chart's Tag
    ''' held an object of another type; cTag is then Nothing, the font buttons are disabled and the
    ''' tag-based labels are not filled.
    ''' </summary>
    Private HaveCTag As Boolean = False
    Private cTag As ChartTag = Nothing
    ''' <summary>
    ''' True while a shift trackbar is being dragged. RefreshStatus then leaves the trackbars
    ''' untouched, so a drag is not snapped back to the centre halfway through.
    ''' </summary>
    Private MouseButtonDown As Boolean = False


    ''' <summary>
    ''' Replaced by a new dialog on each font button click.
    ''' </summary>
    Private FontDialog As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' Style that RefreshControls applies to the chart on every refresh; none means no style is
    ''' applied. It is taken from the tag only when the tag asks to keep the layout.
    ''' </summary>
    Private ChartStyle As ChartTools.ChartStyle = ChartTools.ChartStyle.none
    ''' <summary>
    ''' Working copies of the tag's KeepAxisExtrema and KeepLayout flags, shown in the two memory
    ''' check boxes and copied back into the tag by RefreshStatus.
    ''' </summary>
    Private KeepAxisExtrema As Boolean = False
    Private KeepChartStyle As Boolean = False


#Region "Konstruktoren"
    ''' <summary>
    ''' Edits a freshly created C1Chart. InitializeComponent must run first because
    ''' InitializeControl configures the designer-created panels, and InitializeControl must run
    ''' before NewItem because NewItem fills those controls and wires nothing itself.
    ''' </summary>
    Public Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitializeControl()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Updatable = True
        NewItem()

    End Sub


    ''' <summary>
    ''' Edits the chart the caller passes in, so all edits land on that instance. The call order
    ''' matches the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal Item As C1.Win.C1Chart.C1Chart)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitializeControl()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Updatable = True
        NewItem(Item)

    End Sub

#End Region

#Region "Element abbilden"

    Private Function GetDefaultItem() As C1.Win.C1Chart.C1Chart
        Dim Item As New C1.Win.C1Chart.C1Chart
        Return Item
    End Function


    ''' <summary>
    ''' Binds a chart and resolves its tag in three cases. A ChartTag already in Tag is reused. Any
    ''' other non-null Tag leaves the form without a tag (HaveCTag False). An empty Tag gets a new
    ''' ChartTag(Me), but that tag is attached to the chart only later, by RefreshCTag on closing.
    ''' Passing Nothing binds a new default chart.
    ''' </summary>
    Private Sub NewItem(Optional Item As C1.Win.C1Chart.C1Chart = Nothing)
        If Item Is Nothing Then
            _Item = GetDefaultItem()
        Else
            _Item = Item

        End If

        If _Item.Tag IsNot Nothing Then
            If TypeOf _Item.Tag Is ChartTag Then
                cTag = DirectCast(_Item.Tag, ChartTag)
                HaveCTag = True
            Else
                cTag = Nothing
                HaveCTag = False
            End If
        Else
            cTag = New ChartTag(Me)
            HaveCTag = True
        End If

        ' When the tag asks to keep extrema, auto-scaling is switched off on X, Y and Y2 before
        ' the stored limits are written, so the chart shows the remembered ranges and does not
        ' rescale them from its data.
        If HaveCTag Then
            ActivePanel = cTag.LastPanel
            KeepAxisExtrema = cTag.KeepAxisExtrema
            KeepChartStyle = cTag.KeepLayout
            If KeepChartStyle Then ChartStyle = cTag.ChartStyle
            If cTag.KeepAxisExtrema Then
                With _Item.ChartArea
                    With .AxisX
                        .AutoMax = False
                        .AutoMin = False
                        .Max = cTag.Xmax
                        .Min = cTag.Xmin
                    End With
                    With .AxisY
                        .AutoMax = False
                        .AutoMin = False
                        .Max = cTag.Ymax
                        .Min = cTag.Ymin
                    End With
                    With .AxisY2
                        .AutoMax = False
                        .AutoMin = False
                        .Max = cTag.Y2max
                        .Min = cTag.Y2min
                    End With
                End With
            End If
        End If
        ' Both refreshes run after binding, so the panels show the new chart and the tag receives
        ' its state straight away.
        RefreshStatus()
        RefreshControls()

    End Sub

    ''' <summary>
    ''' Setting this property rebinds the whole form through NewItem, including tag lookup and
    ''' control refresh.
    ''' </summary>
    Public Property Item As C1.Win.C1Chart.C1Chart
        Get
            Return _Item
        End Get
        Set(value As C1.Win.C1Chart.C1Chart)
            NewItem(value)
        End Set
    End Property

    Public ReadOnly Property HaveBackup As Boolean
        Get
            Return False
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Copies chart values into the input controls. All writes happen between InternalCall = True
    ''' and False, so the change events they raise are dropped by UserChangedValue. The method ends
    ''' with RefreshStatus, which also pushes the state back into the tag.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        MyBase.RefreshControls()

        ' Series in group 0 decide whether the Y boxes are filled, and series in group 1 decide
        ' the Y2 boxes. Series in either group enable filling the X boxes.
        Dim Have_xAxisData As Boolean = _Item.ChartGroups(0).ChartData.SeriesList.Count > 0
        Dim Have_x2AxisData As Boolean = _Item.ChartGroups(1).ChartData.SeriesList.Count > 0

        InternalCall = True
        ' The chosen style is applied again on every refresh, so style buttons take effect through
        ' the RefreshControls call at the end of UserChangedValue.
        If Me.ChartStyle <> ChartTools.ChartStyle.none Then ApplyChartStyle(_Item, Me.ChartStyle)
        With _Item

            If Have_xAxisData Or Have_x2AxisData Then
                ' Each box's bounds are set before its Value, so the value falls inside the new
                ' range. The Min box may not exceed the current axis maximum, and the Max box may
                ' not go below the current minimum. Example: an X axis of 0..50 lets inbXMin go up
                ' to 50 and inbXMax down to 0, and steps are one UnitMajor.
                Me.inbXMin.Maximum = _Item.ChartArea.AxisX.Max
                Me.inbXMin.Minimum = -Decimal.MaxValue
                Me.inbXMin.Increment = _Item.ChartArea.AxisX.UnitMajor

                Me.inbXMin.Value = _Item.ChartArea.AxisX.Min
                Me.inbXMax.Maximum = Decimal.MaxValue
                Me.inbXMax.Minimum = _Item.ChartArea.AxisX.Min
                Me.inbXMax.Increment = _Item.ChartArea.AxisX.UnitMajor

                Me.inbXMax.Value = _Item.ChartArea.AxisX.Max

            End If

            If Have_xAxisData Then
                ' The Y axes may report NaN before data is scaled, so the helpers replace it. A
                ' NaN Y Min gives inbY1Min a Value of 0 and gives inbY1Max the lower bound
                ' -Decimal.MaxValue.
                Me.inbY1Min.Maximum = GetValidMaxDecimalFromDouble(_Item.ChartArea.AxisY.Max)
                Me.inbY1Min.Minimum = -Decimal.MaxValue
                Me.inbY1Min.Increment = _Item.ChartArea.AxisY.UnitMajor

                Me.inbY1Min.Value = GetValid0DecimalFromDouble(_Item.ChartArea.AxisY.Min)
                Me.inbY1Max.Maximum = Decimal.MaxValue
                Me.inbY1Max.Minimum = GetValidMinDecimalFromDouble(_Item.ChartArea.AxisY.Min)
                Me.inbY1Max.Increment = _Item.ChartArea.AxisY.UnitMajor

                Me.inbY1Max.Value = GetValid0DecimalFromDouble(_Item.ChartArea.AxisY.Max)

            End If
            If Have_x2AxisData Then
                Me.inbY2Min.Maximum = GetValidMaxDecimalFromDouble(_Item.ChartArea.AxisY2.Max)
                Me.inbY2Min.Minimum = -Decimal.MaxValue
                Me.inbY2Min.Increment = _Item.ChartArea.AxisY2.UnitMajor

                Me.inbY2Min.Value = GetValid0DecimalFromDouble(_Item.ChartArea.AxisY2.Min)
                Me.inbY2Max.Maximum = Decimal.MaxValue
                Me.inbY2Max.Minimum = GetValidMinDecimalFromDouble(_Item.ChartArea.AxisY2.Min)
                Me.inbY2Max.Increment = _Item.ChartArea.AxisY2.UnitMajor

                Me.inbY2Max.Value = GetValid0DecimalFromDouble(_Item.ChartArea.AxisY2.Max)
            End If
            Me.itbHeader.Text = .Header.Text
            Me.inpChkHeaderVisible.Checked = _Item.Header.Visible

            ' Inverted mapping: checked means the chart is hidden. UserChangedValue uses the same
            ' inversion in reverse.
            Me.InpChkVisible.Checked = Not .Visible
            Me.inpchkMouseControl.Checked = _Item.Interaction.Enabled

            Me.itbLegendText.Text = .Legend.Text
            Me.inpChkLegendVisible.Checked = .Legend.Visible
            ' Only South, East and North have radio buttons. For any other compass value the three
            ' buttons keep whatever state they had.
            If .Legend.Compass = C1.Win.C1Chart.CompassEnum.South Then
                Me.irbSouth.Checked = True
                Me.irbEast.Checked = False
                Me.irbNorth.Checked = False
            ElseIf .Legend.Compass = C1.Win.C1Chart.CompassEnum.East Then
                Me.irbSouth.Checked = False
                Me.irbEast.Checked = True
                Me.irbNorth.Checked = False
            ElseIf .Legend.Compass = C1.Win.C1Chart.CompassEnum.North Then
                Me.irbSouth.Checked = False
                Me.irbEast.Checked = False
                Me.irbNorth.Checked = True
            End If
        End With

        ' The font labels and the output format need the tag. Setting SelectedIndex from
        ' cTag.OutputFormat relies on combo entry i matching enum value i.
        If HaveCTag Then
        lblFontSizeX.Text = "Schriftgröße: " & cTag.ChoiceTitleXAchseFont.Size
        lblFontX.Text = "Schriftart: " & cTag.ChoiceTitleXAchseFont.Name
        lblFontSizeY.Text = "Schriftgröße: " & cTag.ChoiceTitleYAchseFont.Size
        lblFontY.Text = "Schriftart: " & cTag.ChoiceTitleYAchseFont.Name
        lblFontSizeY2.Text = "Schriftgröße: " & cTag.ChoiceTitleY2AchseFont.Size
        lblFontY2.Text = "Schriftart: " & cTag.ChoiceTitleY2AchseFont.Name

        inpcmbOutputFormat.SelectedIndex = cTag.OutputFormat
        End If
        ' The memory check boxes are filled outside the tag check because the fields already hold
        ' False when there is no tag.
        inpchkMemExtrema.Checked = KeepAxisExtrema
        inpchkMemChartstyle.Checked = KeepChartStyle
        InternalCall = False
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' Enables or collapses controls from the chart's data, recentres the shift trackbars unless a
    ''' drag is in progress, and mirrors the chart's current ranges, style, panel and flags into
    ''' cTag. After each refresh the tag therefore matches the chart.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()

        Dim Have_xAxisData As Boolean = _Item.ChartGroups(0).ChartData.SeriesList.Count > 0
        Dim Have_x2AxisData As Boolean = _Item.ChartGroups(1).ChartData.SeriesList.Count > 0
        ' The Y and Y2 boxes are enabled only when their chart group has series and the axis
        ' minimum is a number.
        Dim Status_YMin_YMaxPosible As Boolean = Have_xAxisData AndAlso Not Double.IsNaN(_Item.ChartArea.AxisY.Min) AndAlso Not Double.IsNaN(_Item.ChartArea.AxisY.Min)
        Dim Status_Y2Min_Y2MaxPosible As Boolean = Have_x2AxisData AndAlso Not Double.IsNaN(_Item.ChartArea.AxisY2.Min) AndAlso Not Double.IsNaN(_Item.ChartArea.AxisY2.Min)
        Me.inbY2Max.Enabled = Status_Y2Min_Y2MaxPosible
        Me.inbY2Min.Enabled = Status_Y2Min_Y2MaxPosible
        Me.inbY1Max.Enabled = Status_YMin_YMaxPosible
        Me.inbY1Min.Enabled = Status_YMin_YMaxPosible

        ' The Y2 output group collapses unless group 1 has series and the Y2 axis is visible.
        Me.ighOutputY2.Collapsed = Not (Have_x2AxisData And _Item.ChartArea.AxisY2.Visible)

        Me.inpbutTitleFontDialog.Enabled = HaveCTag
        Me.inpbutTitleXAchseFontDialog.Enabled = HaveCTag
        Me.inpbutTitleYAchseFontDialog.Enabled = HaveCTag
        Me.inpbutTitleY2AchseFontDialog.Enabled = HaveCTag
        ' Each trackbar goes back to 5 on a 0..10 scale, and its Tag records that baseline.
        ' UserChangedValue compares the live value against the Tag to decide the shift direction.
        If Not MouseButtonDown Then
            With Me.inptrbXShift
                .Value = 5
                .Maximum = 10
                .Minimum = 0
                .Tag = .Value
            End With
            With Me.inptrbY1Shift
                .Value = 5
                .Maximum = 10
                .Minimum = 0
                .Tag = .Value
            End With
            With Me.inptrbY2Shift
                .Value = 5
                .Maximum = 10
                .Minimum = 0
                .Tag = .Value
            End With
        End If
        ' Kept current here so that RefreshCTag on closing, or a later NewItem with the same
        ' chart, finds the latest ranges, style, panel and memory flags.
        If HaveCTag Then
            With cTag
                .ChartStyle = Me.ChartStyle
                .LastPanel = ActivePanel
                .Xmax = _Item.ChartArea.AxisX.Max
                .Xmin = _Item.ChartArea.AxisX.Min
                .Ymax = _Item.ChartArea.AxisY.Max
                .Ymin = _Item.ChartArea.AxisY.Min
                .Y2max = _Item.ChartArea.AxisY2.Max
                .Y2min = _Item.ChartArea.AxisY2.Min
                .KeepAxisExtrema = KeepAxisExtrema
                .KeepLayout = KeepChartStyle

            End With

        End If
    End Sub

    ''' <summary>
    ''' Runs once from each constructor, before any chart is bound. It docks the four input panels,
    ''' formats and wires their items, sets neutral numeric bounds, fills the output-format combo
    ''' and applies the visual style.
    ''' </summary>
    Protected Shadows Sub InitializeControl()
        Me.Text = "Einstellungen und Eigenschaften des Charts"
        ActivePanel = Nothing
        With inppanLegendAndTitle
            .Dock = DockStyle.Fill
        End With
        With inppanAxis
            .Dock = DockStyle.Fill
        End With
        With inppanLayout
            .Dock = DockStyle.Fill
        End With

        With inppanOutput
            .Dock = DockStyle.Fill
        End With
        FormatInputPanels()

        ' Placeholder bounds: the Min boxes allow values up to 0 and the Max boxes from 0.
        ' RefreshControls replaces them with axis-derived bounds once a chart with series is
        ' bound.
        With inbY2Min
            .Maximum = Decimal.Zero
            .Minimum = -Decimal.MaxValue
        End With
        With inbY2Max
            .Maximum = Decimal.MaxValue
            .Minimum = Decimal.Zero
        End With
        With inbY1Min
            .Maximum = Decimal.Zero
            .Minimum = -Decimal.MaxValue
        End With
        With inbY1Max
            .Maximum = Decimal.MaxValue
            .Minimum = Decimal.Zero
        End With
        With inbXMin
            .Maximum = Decimal.Zero
            .Minimum = -Decimal.MaxValue
        End With
        With inbXMax
            .Maximum = Decimal.MaxValue
            .Minimum = Decimal.Zero
        End With
        ' The combo is filled from ChartOutputRatioDE, while the handlers read the selection as
        ' ChartOutputRatio, either by index or by SelectedValue.
        InputPanelTools.FillComboBoxWithEnum(Me.inpcmbOutputFormat, GetType(ChartOutputRatioDE), False, False, False)
        AddContextMenuToControl(Me.Controls)
        SetVisualStyle("", False, True)

    End Sub

    ''' <summary>
    ''' Each formatter walks one panel's items, sizes them by component type and attaches
    ''' UserChangedValue to that type's change event. Running these once is what wires user input to
    ''' the chart.
    ''' </summary>
    Private Sub FormatInputPanels()
        FormatLegendAndTitel()
        FormatAxis()
        FormatLayout()
        FormatOutput()
    End Sub

    ''' <summary>
    ''' The output panel has no numeric-box case. Its buttons are widened to 200 and wired through
    ''' Click, which is how the output button reaches CopyToClipboard inside UserChangedValue.
    ''' </summary>
    Private Sub FormatOutput()
        For Each ipComponent As InputComponent In inppanOutput.Items
            If TypeOf ipComponent Is InputLabel Then
                With DirectCast(ipComponent, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                End With
            End If
            If TypeOf ipComponent Is InputButton Then

                With DirectCast(ipComponent, InputButton)
                    .Width = 200

                End With
                AddHandler DirectCast(ipComponent, InputButton).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputOption Then
                AddHandler DirectCast(ipComponent, InputOption).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputComboBox Then
                AddHandler DirectCast(ipComponent, InputComboBox).SelectedIndexChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputRadioButton Then
                AddHandler DirectCast(ipComponent, InputRadioButton).CheckedChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputTrackBar Then
                DirectCast(ipComponent, InputTrackBar).Width = InputNumericWidth
                AddHandler DirectCast(ipComponent, InputTrackBar).ValueChanged, AddressOf UserChangedValue
            End If

            If TypeOf ipComponent Is InputTextBox Then
                With DirectCast(ipComponent, InputTextBox)
                    .Width = InputTextBoxWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                End With
                AddHandler DirectCast(ipComponent, InputTextBox).TextChanged, AddressOf UserChangedValue

            End If
            ' Check boxes report through ChangeCommitted, not through a checked-changed event.
            If TypeOf ipComponent Is InputCheckBox Then
                With DirectCast(ipComponent, InputCheckBox)
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If

        Next

    End Sub

    ''' <summary>
    ''' Layout panel: buttons are 100 wide. Numeric boxes get a fixed format with two decimals and
    ''' no currency symbol, and both SpinButtonClick and ChangeCommitted go to UserChangedValue, so
    ''' spinning and typing both reach the chart.
    ''' </summary>
    Private Sub FormatLayout()
        For Each ipComponent As InputComponent In inppanLayout.Items
            If TypeOf ipComponent Is InputLabel Then
                With DirectCast(ipComponent, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                End With
            End If
            If TypeOf ipComponent Is InputButton Then

                With DirectCast(ipComponent, InputButton)
                    .Width = 100
                End With
                AddHandler DirectCast(ipComponent, InputButton).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputOption Then
                AddHandler DirectCast(ipComponent, InputOption).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputRadioButton Then
                AddHandler DirectCast(ipComponent, InputRadioButton).CheckedChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputTrackBar Then
                DirectCast(ipComponent, InputTrackBar).Width = InputNumericWidth
                AddHandler DirectCast(ipComponent, InputTrackBar).ValueChanged, AddressOf UserChangedValue
            End If

            If TypeOf ipComponent Is InputTextBox Then
                With DirectCast(ipComponent, InputTextBox)
                    .Width = InputTextBoxWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)

                End With
                AddHandler DirectCast(ipComponent, InputTextBox).TextChanged, AddressOf UserChangedValue

            End If
            If TypeOf ipComponent Is InputNumericBox Then
                With DirectCast(ipComponent, InputNumericBox)
                    .StandardFormat = CType(5, InputNumberFormat)
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth

                    .CurrencySymbol = ""
                    AddHandler .SpinButtonClick, AddressOf UserChangedValue

                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If
            If TypeOf ipComponent Is InputCheckBox Then
                With DirectCast(ipComponent, InputCheckBox)
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If

        Next
    End Sub

    ''' <summary>
    ''' Axis panel: the same treatment as the layout panel plus combo boxes. The axis min/max boxes
    ''' and the shift trackbars are wired here.
    ''' </summary>
    Private Sub FormatAxis()
        For Each ipComponent As InputComponent In inppanAxis.Items
            If TypeOf ipComponent Is InputLabel Then
                With DirectCast(ipComponent, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                End With
            End If
            If TypeOf ipComponent Is InputButton Then

                With DirectCast(ipComponent, InputButton)
                    .Width = 100
                End With
                AddHandler DirectCast(ipComponent, InputButton).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputOption Then
                AddHandler DirectCast(ipComponent, InputOption).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputComboBox Then
                AddHandler DirectCast(ipComponent, InputComboBox).SelectedIndexChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputRadioButton Then
                AddHandler DirectCast(ipComponent, InputRadioButton).CheckedChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputTrackBar Then
                DirectCast(ipComponent, InputTrackBar).Width = InputNumericWidth
                AddHandler DirectCast(ipComponent, InputTrackBar).ValueChanged, AddressOf UserChangedValue
            End If

            If TypeOf ipComponent Is InputTextBox Then
                With DirectCast(ipComponent, InputTextBox)
                    .Width = InputTextBoxWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                    AddHandler DirectCast(ipComponent, InputTextBox).TextChanged, AddressOf UserChangedValue
                End With

            End If
            If TypeOf ipComponent Is InputNumericBox Then
                With DirectCast(ipComponent, InputNumericBox)
                    .StandardFormat = CType(5, InputNumberFormat)
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth
                    .CurrencySymbol = ""
                    AddHandler .SpinButtonClick, AddressOf UserChangedValue
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If
            If TypeOf ipComponent Is InputCheckBox Then
                With DirectCast(ipComponent, InputCheckBox)
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If

        Next
    End Sub

    ''' <summary>
    ''' Legend and title panel: buttons and trackbars keep their designer widths; only labels and
    ''' text boxes are resized.
    ''' </summary>
    Private Sub FormatLegendAndTitel()
        For Each ipComponent As InputComponent In inppanLegendAndTitle.Items
            If TypeOf ipComponent Is InputLabel Then
                With DirectCast(ipComponent, InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                End With
            End If
            If TypeOf ipComponent Is InputButton Then
                AddHandler DirectCast(ipComponent, InputButton).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputOption Then
                AddHandler DirectCast(ipComponent, InputOption).Click, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputComboBox Then
                AddHandler DirectCast(ipComponent, InputComboBox).SelectedIndexChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputRadioButton Then
                AddHandler DirectCast(ipComponent, InputRadioButton).CheckedChanged, AddressOf UserChangedValue
            End If
            If TypeOf ipComponent Is InputTrackBar Then
                AddHandler DirectCast(ipComponent, InputTrackBar).ValueChanged, AddressOf UserChangedValue
            End If

            If TypeOf ipComponent Is InputTextBox Then
                With DirectCast(ipComponent, InputTextBox)
                    .Width = InputTextBoxWidth
                    .HorizontalAlign = CType(2, InputContentAlignment)
                    AddHandler DirectCast(ipComponent, InputTextBox).TextChanged, AddressOf UserChangedValue
                End With

            End If
            If TypeOf ipComponent Is InputNumericBox Then
                With DirectCast(ipComponent, InputNumericBox)
                    .StandardFormat = CType(5, InputNumberFormat)
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth

                    .CurrencySymbol = ""
                    AddHandler .SpinButtonClick, AddressOf UserChangedValue
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With

            End If
            If TypeOf ipComponent Is InputCheckBox Then
                With DirectCast(ipComponent, InputCheckBox)
                    AddHandler .ChangeCommitted, AddressOf UserChangedValue
                End With
            End If

        Next
    End Sub


#Region "Eventhandler zuordnen"

    ''' <summary>
    ''' Alternative wiring through InputPanelTools.ManageHandlerForDirectValueChangedEvent over
    ''' three panels. In the layout panel the component named inpcmbOutputFormat is skipped.
    ''' </summary>
    Private Sub AssignChangeHandlerToInputComponents()
        For Each ipComponent As InputComponent In inppanLegendAndTitle.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ipComponent, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next

        For Each ipComponent As InputComponent In inppanAxis.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ipComponent, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
        For Each ipComponent As InputComponent In inppanLayout.Items
            Select Case ipComponent.Name
                Case "inpcmbOutputFormat"
                    Continue For
            End Select
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ipComponent, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Central handler for all wired inputs. It ignores events raised while InternalCall is set and
    ''' ignores senders that InputPanelTools cannot describe. It then applies the change by control
    ''' name and always finishes with RefreshControls, so every box shows the state the chart
    ''' actually accepted.
    ''' </summary>
    Private Sub UserChangedValue(ByVal sender As Object, ByVal e As System.EventArgs)
        If InternalCall Then Exit Sub
        Dim si As SenderInfo = InputPanelTools.GetInfoFromSender(sender)
        If si Is Nothing Then Exit Sub

        With si
            Select Case si.ControlName
                ' Each limit is accepted only if it keeps Min below Max on that axis. Example:
                ' with Y at 0..100, entering -5 as Max is ignored, and the final RefreshControls
                ' writes 100 back into the box.
                Case "inbY1Max"
                    If CType(.dValue, Double) > _Item.ChartArea.AxisY.Min Then _Item.ChartArea.AxisY.Max = CType(.dValue, Double)
                Case "inbY1Min"
                    If CType(.dValue, Double) < _Item.ChartArea.AxisY.Max Then _Item.ChartArea.AxisY.Min = CType(.dValue, Double)
                Case "inbY2Max"
                    If CType(.dValue, Double) > _Item.ChartArea.AxisY2.Min Then _Item.ChartArea.AxisY2.Max = CType(.dValue, Double)
                Case "inbY2Min"
                    If CType(.dValue, Double) < _Item.ChartArea.AxisY2.Max Then _Item.ChartArea.AxisY2.Min = CType(.dValue, Double)
                Case "inbXMax"
                    If CType(.dValue, Double) > _Item.ChartArea.AxisX.Min Then _Item.ChartArea.AxisX.Max = CType(.dValue, Double)
                Case "inbXMin"
                    If CType(.dValue, Double) < _Item.ChartArea.AxisX.Max Then _Item.ChartArea.AxisX.Min = CType(.dValue, Double)
                ' i = Tag - Value against the baseline of 5. Value 6 gives i = -1 and shifts the
                ' whole X range up by one UnitMajor. Value 3 gives i = 2 but still shifts down by
                ' exactly one unit. Each change event therefore moves the axis by one step.
                Case "inptrbXShift"
                    Dim i As Integer
                    i = CInt(inptrbXShift.Tag) - inptrbXShift.Value
                    Dim dUnitShift As Double = _Item.ChartArea.AxisX.UnitMajor
                    If i > 0 Then
                        ' Lowering Min before Max, and raising Max before Min, keeps Min below Max
                        ' at every assignment, even when UnitMajor exceeds the visible range.
                        _Item.ChartArea.AxisX.Min -= dUnitShift
                        _Item.ChartArea.AxisX.Max -= dUnitShift
                    ElseIf i < 0 Then
                        _Item.ChartArea.AxisX.Max += dUnitShift
                        _Item.ChartArea.AxisX.Min += dUnitShift

                    End If
                Case "inptrbY1Shift"
                    Dim i As Integer
                    i = CInt(inptrbY1Shift.Tag) - inptrbY1Shift.Value
                    Dim dUnitShift As Double = _Item.ChartArea.AxisY.UnitMajor
                    If i > 0 Then
                        _Item.ChartArea.AxisY.Min -= dUnitShift
                        _Item.ChartArea.AxisY.Max -= dUnitShift
                    ElseIf i < 0 Then
                        _Item.ChartArea.AxisY.Max += dUnitShift
                        _Item.ChartArea.AxisY.Min += dUnitShift

                    End If
                Case "inptrbY2Shift"
                    Dim i As Integer
                    i = CInt(inptrbY2Shift.Tag) - inptrbY2Shift.Value
                    Dim dUnitShift As Double = _Item.ChartArea.AxisY2.UnitMajor
                    If i > 0 Then
                        _Item.ChartArea.AxisY2.Min -= dUnitShift
                        _Item.ChartArea.AxisY2.Max -= dUnitShift
                    ElseIf i < 0 Then
                        _Item.ChartArea.AxisY2.Max += dUnitShift
                        _Item.ChartArea.AxisY2.Min += dUnitShift

                    End If


                Case "itbHeader"
                    _Item.Header.Text = .sValue
                Case "inpChkHeaderVisible"
                    _Item.Header.Visible = .bValue
                Case "InpChkVisible"
                    _Item.Visible = Not InpChkVisible.Checked
                Case "itbLegendText"
                    _Item.Legend.Text = Me.itbLegendText.Text
                Case "inpChkLegendVisible"
                    _Item.Legend.Visible = Me.inpChkLegendVisible.Checked
                Case "irbSouth"
                    _Item.Legend.Compass = C1.Win.C1Chart.CompassEnum.South
                Case "irbEast"
                    _Item.Legend.Compass = C1.Win.C1Chart.CompassEnum.East
                Case "irbNorth"
                    _Item.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
                    _Item.Legend.Visible = Not .bValue

                ' The AutoMax and AutoMin flags end as they started. In between, each is set to
                ' True once, and that assignment is all this button applies to the X axis.
                Case "inpbutOptX"
                    With _Item.ChartArea.AxisX
                        Dim Status As Boolean
                        Status = .AutoMax
                        .AutoMax = True
                        .AutoMax = Status

                        Status = .AutoMin
                        .AutoMin = True
                        .AutoMin = Status


                    End With
                Case "inpbutOptY1"
                    With _Item.ChartArea.AxisY
                        Dim Status As Boolean
                        Status = .AutoMax
                        .AutoMax = True
                        .AutoMax = Status

                        Status = .AutoMin
                        .AutoMin = True
                        .AutoMin = Status


                    End With
                Case "inpbutOptY2"
                    With _Item.ChartArea.AxisY2
                        Dim Status As Boolean
                        Status = .AutoMax
                        .AutoMax = True
                        .AutoMax = Status

                        Status = .AutoMin
                        .AutoMin = True
                        .AutoMin = Status


                    End With
                ' Style buttons only change the field. The style reaches the chart at the start of
                ' the RefreshControls call that ends this method.
                Case "inpbutApplyElribexStyle"
                    ChartStyle = ChartTools.ChartStyle.Elribex
                Case "inpbutApplyPuristStyle"
                    ChartStyle = ChartTools.ChartStyle.Purist
                Case "inpbutApplySystemStyle"
                    ChartStyle = ChartTools.ChartStyle.System
                Case "inpbutApplyWORDStyle"
                    ChartStyle = ChartTools.ChartStyle.WORD
                Case "inpchkMouseControl"
                    _Item.Interaction.Enabled = .bValue
                ' The memory flags reach the tag through RefreshStatus, and RefreshCTag stores the
                ' tag on the chart when the form closes.
                Case "inpchkMemExtrema"
                    KeepAxisExtrema = .bValue

                Case "inpchkMemChartstyle"
                    KeepChartStyle = .bValue

                ' Renders the live chart with the tag's fonts and output format to the clipboard.
                Case "inpbutOutputOffice"
                    CopyToClipboard()

                ' Runs only when a tag exists. The selection is read through SelectedValue here,
                ' while inpcmbOutputFormat_ChangeCommitted reads SelectedIndex.
                Case "inpcmbOutputFormat"
                    If HaveCTag Then cTag.OutputFormat = DirectCast(inpcmbOutputFormat.SelectedValue, ChartOutputRatio)

            End Select
        End With
        RefreshControls()
    End Sub



    ''' <summary>
    ''' Writes cTag into the chart's Tag when the Tag is empty or already holds a ChartTag. A Tag of
    ''' another type is left in place.
    ''' </summary>
    Private Sub RefreshCTag()
        If _Item IsNot Nothing Then
            If _Item.Tag IsNot Nothing Then
                If TypeOf _Item.Tag Is ChartTag Then
                    _Item.Tag = cTag
                Else
                    ' unverb. Datentypen im Tag: ignorieren
                End If
            Else
                _Item.Tag = cTag
            End If
        End If
    End Sub

#Region "öffentliche Eigenschaften"
    ''' <summary>
    ''' Closing the form attaches the tag, so the next form opened on the same chart restores the
    ''' remembered panel, ranges and style.
    ''' </summary>
    Private Sub ChartEdit_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RefreshCTag()
    End Sub
#End Region

    ''' <summary>
    ''' Form-level mouse state. The trackbar Scroll and MouseUp handlers below also set the flag.
    ''' </summary>
    Private Sub ChartEdit_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MouseButtonDown = True
    End Sub

    Private Sub ChartEdit_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        MouseButtonDown = False
    End Sub

    ''' <summary>
    ''' When a drag ends, RefreshStatus recentres the trackbar to 5 and resets its baseline Tag.
    ''' </summary>
    Private Sub inptrbXShift_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles inptrbXShift.MouseUp
        MouseButtonDown = False
        RefreshStatus()
    End Sub

    ''' <summary>
    ''' A scroll marks a drag in progress, so RefreshStatus does not reset the trackbar while it
    ''' moves.
    ''' </summary>
    Private Sub inptrbXShift_Scroll(sender As Object, e As System.EventArgs) Handles inptrbXShift.Scroll
        MouseButtonDown = True
    End Sub

    Private Sub inptrbY1Shift_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles inptrbY1Shift.MouseUp
        MouseButtonDown = False
        RefreshStatus()

    End Sub

    Private Sub inptrbY1Shift_Scroll(sender As Object, e As System.EventArgs) Handles inptrbY1Shift.Scroll
        MouseButtonDown = True
    End Sub

    Private Sub inptrbY2Shift_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles inptrbY2Shift.MouseUp
        MouseButtonDown = False
        RefreshStatus()

    End Sub

    Private Sub inptrbY2Shift_Scroll(sender As Object, e As System.EventArgs) Handles inptrbY2Shift.Scroll
        MouseButtonDown = True
    End Sub


#Region "Ausgabefunktionen"

    ''' <summary>
    ''' Renders either ExternalChart or the edited chart without changing it. The source is
    ''' serialized to a string and loaded into a new C1Chart, and only that copy gets the fixed
    ''' white, borderless, larger-font look. An empty Filename sends the image to the clipboard;
    ''' otherwise it is saved as PNG.
    ''' </summary>
    Public Sub OutputForOfficeAll(ByVal Filename As String, ByVal DPI As Integer, ByVal ScaleWidthInCentimeter As Single, ByVal Ratio As ChartOutputRatio, Optional ExternalChart As C1.Win.C1Chart.C1Chart = Nothing)
        Dim ChartCodeString As String
        If ExternalChart IsNot Nothing Then
            ChartCodeString = ExternalChart.SaveChartToString
        Else
            ChartCodeString = _Item.SaveChartToString
        End If

        Dim cOut As New C1.Win.C1Chart.C1Chart
        cOut.LoadChartFromString(ChartCodeString)

        Dim sizeFont As Single = 22
        Dim Fontname As String = "Calibri"
        Dim dpiFactor As Single = CSng(DPI / 96)
        Dim ScaleChart As Single = ScaleWidthInCentimeter / 16
        Dim Outputsize As Size
        Select Case Ratio
            Case ChartOutputRatio.AsIs
                If ExternalChart IsNot Nothing Then
                    Outputsize = ExternalChart.Size
                Else
                    Outputsize = _Item.Size
                End If
            Case ChartOutputRatio.LandScape
                Outputsize = New Size(605, 428)
            Case ChartOutputRatio.Portrait
                Outputsize = New Size(605, 856)

            Case ChartOutputRatio.Square
                Outputsize = New Size(605, 605)
        End Select
        ' Scaling by width (in units of 16 cm) is applied before the DPI factor, and each result
        ' is rounded to whole pixels. Example: LandScape, 16 cm and 192 DPI give 605x428, then
        ' times 2 gives 1210x856. A zero or negative width or DPI skips that step.
        If ScaleWidthInCentimeter > 0 Then
            Outputsize = New Size(ScaleChart * Outputsize.Width, ScaleChart * Outputsize.Height)
        End If


        If DPI > 0 Then
            Outputsize = New Size(dpiFactor * Outputsize.Width, dpiFactor * Outputsize.Height)
        End If
        ' The title is drawn at 1.5 × 22 = 33 points; the legend and axes use 22 and the
        ' chart-area style uses 20.
        Dim TitleFontSize As Single = 1.5 * sizeFont
        With cOut
            .BorderStyle = System.Windows.Forms.BorderStyle.None
            .UseAntiAliasedGraphics = True
            .UseAntiAliasedText = True
            .Margin = New Padding(0)
            .Padding = New Padding(0)
            .BackColor = Color.White
            With .Legend.Style
                .Font = New Font(Fontname, sizeFont)
                .Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            End With
            With .Header
                .Style.Font = New Font(Fontname, TitleFontSize)
                .Style.ForeColor = Color.Black
                .Compass = C1.Win.C1Chart.CompassEnum.North
            End With
            With .ChartArea
                .Margins.SetMargins(0, 0, 0, 0)
                With .PlotArea
                    .Opaque = False
                    .Boxed = True
                    .UseAntiAlias = True
                    .ForeColor = Color.Transparent
                End With
                With .Style
                    .Opaque = False
                    .ForeColor = Color.Black
                    .Font = New Font(Fontname, 20)
                    .BackColor = Color.White
                    With .Border
                        .BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
                    End With
                End With
                ' Auto-scaling is turned off on X and Y, so the copy keeps the ranges loaded from
                ' the string. The Y2 scaling flags are left as loaded.
                With .AxisX
                    .AutoMax = False
                    .AutoMin = False
                    .Font = New Font(Fontname, sizeFont)
                    .ForeColor = Color.Black
                    .NoAnnoOverlap = True
                    .OnTop = False
                End With
                With .AxisY
                    .AutoMax = False
                    .AutoMin = False
                    .OnTop = False
                    .Font = New Font(Fontname, sizeFont)
                    .ForeColor = Color.Black
                    .NoAnnoOverlap = True
                End With
                With .AxisY2
                    .Font = New Font(Fontname, sizeFont)
                    .ForeColor = Color.Black
                    .NoAnnoOverlap = True
                End With
            End With
        End With
        ' With no filename, the image is read back from the clipboard right after the
        ' filename-less SaveImage call. It is then redrawn from pixel (1,1) into a bitmap one
        ' pixel narrower and shorter, which drops the first row and column. Example: 606x429
        ' becomes 605x428, and that cropped bitmap replaces the clipboard content.
        If Filename = "" Then
            cOut.SaveImage(System.Drawing.Imaging.ImageFormat.Png, Outputsize)
            Dim iTemp As Image = Clipboard.GetImage
            Dim bmOutput As New Bitmap(iTemp.Width - 1, iTemp.Height - 1)
            Dim gr As Graphics = Graphics.FromImage(bmOutput)
            gr.DrawImage(iTemp, New Rectangle(0, 0, iTemp.Width - 1, iTemp.Height - 1), 1, 1, iTemp.Width - 1, iTemp.Height - 1, GraphicsUnit.Pixel)

            Clipboard.Clear()
            Clipboard.SetImage(bmOutput)
            gr.Dispose()
            iTemp.Dispose()
            bmOutput.Dispose()

        Else
            cOut.SaveImage(Filename, System.Drawing.Imaging.ImageFormat.Png, Outputsize)
        End If
        cOut.Dispose()

    End Sub

    ''' <summary>
    ''' Works on the live chart and needs cTag to be set. It stores the tag's style and applies the
    ''' WORD style plus the tag's title and axis fonts and colours. It then renders the image and
    ''' restores the stored style, and ResetChart clears the font and colour overrides.
    ''' </summary>
    Private Sub OutputChartForOffice(Optional ByVal Filename As String = "", Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0, Optional ByVal DPI300 As Boolean = False)
        Dim chartstyle As ChartTools.ChartStyle = cTag.ChartStyle
        ApplyChartStyle(_Item, ChartTools.ChartStyle.WORD)
        With _Item
            .ChartArea.Style.Opaque = False
            .BorderStyle = System.Windows.Forms.BorderStyle.None

            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            With .Legend.Style
                .Font = cTag.TitleFont
            End With
            With .Header
                .Style.Font = cTag.TitleFont
                .Style.ForeColor = cTag.TitleColor
            End With
            With .ChartArea
                .PlotArea.Opaque = False
            End With
            With .ChartArea.AxisX
                .Font = cTag.ChoiceTitleXAchseFont
                .ForeColor = cTag.ChoiceTitleXAchseColor
            End With
            With .ChartArea.AxisY
                .Font = cTag.ChoiceTitleYAchseFont
                .ForeColor = cTag.ChoiceTitleYAchseColor
            End With
            With .ChartArea.AxisY2
                .Font = cTag.ChoiceTitleY2AchseFont
                .ForeColor = cTag.ChoiceTitleY2AchseColor
            End With
            Dim Outputsize As Size
            Outputsize = _Item.Size
            ' A Width alone replaces only the width and a Height alone replaces only the height of
            ' the chart's current size. Without either, the tag's OutputFormat picks a fixed size,
            ' and AsIs keeps the chart's own size.
            If Height > 0 Or Width > 0 Then
                If Width > 0 Then Outputsize = New Size(Width, _Item.Size.Height)
                If Height > 0 Then Outputsize = New Size(_Item.Size.Width, Height)
            Else

                Select Case cTag.OutputFormat
                    Case ChartOutputRatio.AsIs
                    Case ChartOutputRatio.LandScape
                        Outputsize = New Size(605, 428)
                    Case ChartOutputRatio.Portrait
                        Outputsize = New Size(428, 605)
                    Case ChartOutputRatio.Square
                        Outputsize = New Size(605, 605)
                End Select
            End If

            ' The scale factor is 300/96 = 3.125. Example: Portrait 428x605 becomes 1338x1891,
            ' from 1337.5 rounded to even and 1890.625 rounded up.
            If DPI300 Then
                Dim FaktorVom96auf300DPI As Double = (300 / 96)
                Outputsize = New Size(FaktorVom96auf300DPI * Outputsize.Width, FaktorVom96auf300DPI * Outputsize.Height)
            End If

            If Filename <> "" Then
                _Item.SaveImage(Filename, System.Drawing.Imaging.ImageFormat.Png, Outputsize)
            Else
                _Item.SaveImage(System.Drawing.Imaging.ImageFormat.Png, Outputsize)
            End If
        End With
        ' The style is restored from the value saved before rendering, so the output styling does
        ' not stay on the edited chart.
        ApplyChartStyle(_Item, chartstyle)
        ResetChart()
    End Sub

    ''' <summary>
    ''' Undoes the output overrides on the live chart through the C1Chart Reset methods: legend
    ''' style, header font and colour, chart-area style, size and border, and the fonts and colours
    ''' of all three axes.
    ''' </summary>
    Private Sub ResetChart()
        With _Item
            With .Legend
                .ResetStyle()
            End With
            With .Header
                .Style.ResetFont()
                .Style.ResetForeColor()
            End With
            With .ChartArea
                .ResetStyle()
                .ResetSizeDefault()
                .Style.ResetBorder()
            End With
            With .ChartArea.AxisX
                .ResetFont()
                .ResetForeColor()
            End With
            With .ChartArea.AxisY
                .ResetFont()
                .ResetForeColor()
            End With
            With .ChartArea.AxisY2
                .ResetFont()
                .ResetForeColor()
            End With

        End With
    End Sub

    ''' <summary>
    ''' With all defaults there is no filename, so the image goes through the filename-less
    ''' SaveImage, with its size taken from cTag.OutputFormat.
    ''' </summary>
    Public Sub CopyToClipboard()
        OutputChartForOffice()
    End Sub

    ''' <summary>
    ''' An empty name opens a save dialog on the desktop with a single PNG filter; cancelling writes
    ''' nothing. A given name is passed straight to OutputChartForOffice.
    ''' </summary>
    Public Sub SaveToFile(ByVal Filename As String)
        If Filename = "" Then
            Dim ChartSaveDialog As New SaveFileDialog
            With ChartSaveDialog
                .CheckFileExists = False
                .CheckPathExists = False
                .DefaultExt = ".png"
                .Filter = "Graphik (*.png)|*.png"
                .FilterIndex = 1
                .RestoreDirectory = True
                .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                If .ShowDialog() = DialogResult.OK Then
                    If .FilterIndex = 1 Then
                        OutputChartForOffice(.FileName)
                    End If
                End If
            End With
        Else
            OutputChartForOffice(Filename)
        End If
    End Sub

#End Region

#Region "Elribex Eigenschaften Dialog"


    ''' <summary>
    ''' Each font button opens a new dialog seeded with the tag's current font and colour and writes
    ''' the dialog's values back into the tag. OutputChartForOffice applies them later.
    ''' RefreshStatus disables these buttons when there is no tag, since the code uses cTag
    ''' directly.
    ''' </summary>
    Private Sub inpbutTitleFontDialog_Click(sender As Object, e As System.EventArgs) Handles inpbutTitleFontDialog.Click
        FontDialog = New System.Windows.Forms.FontDialog
        FontDialog.Font = cTag.TitleFont
        FontDialog.Color = cTag.TitleColor
        FontDialog.ShowColor = True
        FontDialog.ShowDialog()
        cTag.TitleFont = FontDialog.Font
        cTag.TitleColor = FontDialog.Color
    End Sub

    Private Sub inpbutXAchseTitleFontDialog_Click(sender As Object, e As System.EventArgs) Handles inpbutTitleXAchseFontDialog.Click
        FontDialog = New System.Windows.Forms.FontDialog
        FontDialog.Font = cTag.ChoiceTitleXAchseFont
        FontDialog.Color = cTag.ChoiceTitleXAchseColor
        FontDialog.ShowColor = True
        FontDialog.ShowDialog()
        cTag.ChoiceTitleXAchseFont = FontDialog.Font
        cTag.ChoiceTitleXAchseColor = FontDialog.Color
    End Sub


    Private Sub inpbutTitleYAchseFontDialog_Click(sender As Object, e As System.EventArgs) Handles inpbutTitleYAchseFontDialog.Click
        FontDialog = New System.Windows.Forms.FontDialog
        FontDialog.Font = cTag.ChoiceTitleYAchseFont
        FontDialog.Color = cTag.ChoiceTitleYAchseColor
        FontDialog.ShowColor = True
        FontDialog.ShowDialog()
        cTag.ChoiceTitleYAchseFont = FontDialog.Font
        cTag.ChoiceTitleYAchseColor = FontDialog.Color
    End Sub
    Private Sub inpbutTitleY2AchseFontDialog_Click(sender As Object, e As System.EventArgs) Handles inpbutTitleY2AchseFontDialog.Click
        FontDialog = New System.Windows.Forms.FontDialog
        FontDialog.Font = cTag.ChoiceTitleY2AchseFont
        FontDialog.Color = cTag.ChoiceTitleY2AchseColor
        FontDialog.ShowColor = True
        FontDialog.ShowDialog()
        cTag.ChoiceTitleY2AchseFont = FontDialog.Font
        cTag.ChoiceTitleY2AchseColor = FontDialog.Color
    End Sub


    Private Sub inpbutShowPreview_Click(sender As Object, e As System.EventArgs) Handles inpbutShowPreview.Click

    End Sub

#End Region

#Region "Hilfsfunktionen"

    ''' <summary>
    ''' Converts an axis Double to Decimal for the numeric boxes. NaN becomes the widest lower
    ''' bound, the widest upper bound or 0, depending on the helper. Example: 12.5 stays 12.5, while
    ''' NaN for a Max-box lower bound gives -Decimal.MaxValue.
    ''' </summary>
    Private Function GetValidMinDecimalFromDouble(Value As Double) As Decimal
        If Double.IsNaN(Value) Then
            Return -Decimal.MaxValue
        Else
            Return Value
        End If
    End Function
    Private Function GetValidMaxDecimalFromDouble(Value As Double) As Decimal
        If Double.IsNaN(Value) Then
            Return Decimal.MaxValue
        Else
            Return Value
        End If
    End Function
    Private Function GetValid0DecimalFromDouble(Value As Double) As Decimal
        If Double.IsNaN(Value) Then
            Return Decimal.Zero
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' One-shot forwarder: passes the box to UserChangedValue once and then detaches itself, so
    ''' only the first value change after a spin click is forwarded.
    ''' </summary>
    Private Sub TemChangedValue(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ipNumeric As C1.Win.C1InputPanel.InputNumericBox = DirectCast(sender, C1.Win.C1InputPanel.InputNumericBox)
        UserChangedValue(ipNumeric, Nothing)

        RemoveHandler ipNumeric.ValueChanged, AddressOf TemChangedValue
    End Sub

    ''' <summary>
    ''' Attaches TemChangedValue to the box's ValueChanged, so the value produced by this spin click
    ''' reaches UserChangedValue after it has been applied.
    ''' </summary>
    Private Sub SpinButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1InputPanel.SpinButtonClickEventArgs)
        Dim ipNumeric As C1.Win.C1InputPanel.InputNumericBox = DirectCast(sender, C1.Win.C1InputPanel.InputNumericBox)

        AddHandler ipNumeric.ValueChanged, AddressOf TemChangedValue
    End Sub

    ''' <summary>
    ''' Passing an empty name makes SaveToFile ask for a file.
    ''' </summary>
    Private Sub inpbutSaveToFile_Click(sender As Object, e As System.EventArgs) Handles inpbutSaveToFile.Click
        SaveToFile("")
    End Sub


#End Region

    ''' <summary>
    ''' Stores the combo index cast to ChartOutputRatio, which relies on the list order matching the
    ''' enum values. Nothing happens when the chart has no tag.
    ''' </summary>
    Private Sub inpcmbOutputFormat_ChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles inpcmbOutputFormat.ChangeCommitted
        If cTag IsNot Nothing Then cTag.OutputFormat = CType(inpcmbOutputFormat.SelectedIndex, ChartOutputRatio)

    End Sub

End Class
