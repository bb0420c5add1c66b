' Holds a collection of roses and tracks one selected rose, whose values and display flags are
' mirrored into the input panel, the ribbon controls, a FlexGrid table and a radar chart.
' Selecting through SelectedIndex or SelectedItem refreshes the rose's tag array and then calls
' RefreshControls. RefreshControls rescales and consolidates the colour limits, pushes every
' setting into the controls, rebuilds the table and chart for the selected rose, and ends in
' RefreshStatus. The chart uses two groups: group 0 draws one filled radar series per annulus and
' sector cell, and group 1 draws an eight-point compass star that the compass labels attach to.
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing

Namespace Editors
Partial Public Class RoseEditor
    Inherits ccEditorBase

    Private _selectedIndex As Integer = -1          ' Index des ausgewählten Elementes
    ''' <summary>
    ''' Clear replaces this instance with a new collection instead of emptying it.
    ''' </summary>
    Private _itemList As New RoseCollection
    ''' <summary>
    ''' InitializeControl overwrites this default with _0dot2_Grad, and RefreshControls selects it
    ''' in the combo box by its integer value.
    ''' </summary>
    Private _selectedAngleResolution As RoseAngleResolution = RoseAngleResolution._2_Grad
    Private _selectedColorScale As ColorScale = ColorScale.GreenRedYellow8Colors
    Private _centerValue As Double = 0
    Private _outerCircleValue As Double = 1
    ''' <summary>
    ''' Field initializers run in declaration order, so _outerCircleValue is already 1 here and this
    ''' yields 1.05. Later changes to _outerCircleValue do not update it.
    ''' </summary>
    Private _compassCircleValue As Double = 1.05 * _outerCircleValue
    ''' <summary>
    ''' Step of the angular sampling loop in RefreshRoseChartGroup0. At 1.0 the loop from 0 to 360
    ''' gives 361 points per series.
    ''' </summary>
    Private _angleResolution As Single = 1.0F
    Private _showRoseArrows As Boolean = False
    Private _showDataTable As Boolean = True
    Private _showRoseChart As Boolean = True
    Private _showProperties As Boolean = False
    Private _showAnnulusGrid As Boolean = True
    Private _showSectorGrid As Boolean = True
    Private _showLegendHeader As Boolean = False
    Private _showDiagramTitle As Boolean = False
    Private _qualityOutput As Boolean = False
    Private _reversChartGroups As Boolean = False
    ''' <summary>
    ''' Position in the chart's context menu of the item whose check state RefreshControls keeps in
    ''' step with _showProperties.
    ''' </summary>
    Private _indexOfContextProperties As Integer = -1
    ''' <summary>
    ''' Format string applied to every data cell in RefreshDataTable, for example 3.456 becomes
    ''' "3.5".
    ''' </summary>
    Private _formatRoseData As String = "0.0"
    ''' <summary>
    ''' When True, table headers show ranges such as "15° bis 45°". When False, they show only the
    ''' start value of each sector or annulus.
    ''' </summary>
    Public Property LabelGridAsDifference As Boolean = True
    ''' <summary>
    ''' While _autoScaleColors is True, these limits are recomputed from the selected rose's data on
    ''' every RefreshControls, so manual values only last while auto scaling is off.
    ''' </summary>
    Private _colorScaleMin As Double = 0.0
    Private _colorScaleMax As Double = 8.0
    Private _colorScaleStep As Double = 0.2
    Private _autoScaleColors As Boolean = True
    ''' <summary>
    ''' RefreshControls maps this value to the legend's visibility and compass side; Keine hides the
    ''' legend.
    ''' </summary>
    Private _legend As ChtLegend = ChtLegend.Rechts
    ''' <summary>
    ''' InitializeControl must run before the rose is added, because it creates _tags and the
    ''' controls that the SelectedItem setter refreshes. With Nothing, the editor starts with no
    ''' selection.
    ''' </summary>
    Public Sub New(Item As Rose)

        '         Dieser Aufruf ist für den Designer erforderlich.
        InternalCall = True

        InitializeComponent()

        InitializeControl()

        ' Adding first is needed because the SelectedItem setter consults the collection and looks
        ' up the new index there.
        If Item IsNot Nothing Then
            AddRose(Item)
            SelectedItem = Item
        End If

        '         Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Updatable = True


    End Sub
    ''' <summary>
    ''' _tags is not reset, so the ribbon title and legend texts keep the values of the last
    ''' selected rose. RefreshControls then takes its no-selection branch.
    ''' </summary>
    Public Sub Clear()
        _itemList = New RoseCollection
        _selectedItem = Nothing
        _selectedIndex = -1
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Only stores the rose and returns the collection's result; it neither selects the rose nor
    ''' refreshes the display.
    ''' </summary>
    Public Function AddRose(Item As Rose) As Integer
        Return _itemList.Add(Item)
    End Function

    ''' <summary>
    ''' Only _selectedItem and the tags change here. _selectedIndex keeps its earlier value.
    ''' </summary>
    Public Sub SelectItem(Index As Integer)
        ' The index must be valid for the collection, because no ContainsIndex check is made here
        ' as in the SelectedIndex setter.
        If _itemList.Items(Index) IsNot Nothing Then
            _selectedItem = _itemList.Item(Index)
            HandleTags()
            RefreshControls()
        End If
    End Sub
    Public Property SelectedIndex As Integer
        Get
            Return _selectedIndex
        End Get
        Set(value As Integer)
            ' Indexes outside the collection are ignored silently, with no refresh, so the
            ' previous selection remains.
            If _itemList.ContainsIndex(value) Then
                _selectedIndex = value
                _selectedItem = _itemList.Items(value)

                HandleTags()

                RefreshControls()
            End If
        End Set
    End Property

    Public Property SelectedItem As Rose
        Get
            Return _selectedItem
        End Get
        Set(value As Rose)
            ' The collection's default member, given the rose, decides whether the assignment goes
            ' ahead; when it yields False, selection and display stay unchanged.
            If Not _itemList(value) Then Exit Property

            _selectedItem = value
            ' The index is looked up only after storing the item, because the lookup goes through
            ' the SelectedItem getter.
            _selectedIndex = _itemList.GetIndex(SelectedItem)

            HandleTags()

            RefreshControls()
        End Set
    End Property

    ''' <summary>
    ''' The rose's Tag holds a string array: element 0 is the diagram title and element 1 the legend
    ''' header, which RefreshControls copies into the ribbon text boxes.
    ''' </summary>
    Private Sub HandleTags()
        If _selectedItem.Tag IsNot Nothing Then
            ' DirectCast requires any existing Tag to be a String array; a Tag of any other type
            ' throws here.
            _tags = DirectCast(_selectedItem.Tag, String())
        Else
            ' String(1) allocates two elements, indexes 0 and 1. Storing the array back on the
            ' rose makes later edits of _tags persist with that rose.
            _tags = New String(1) {}
            _tags(0) = _selectedItem.Labeling.Name
            _tags(1) = _selectedItem.AnnulusStep.Name
            _selectedItem.Tag = _tags
        End If
    End Sub

    Default Public Property Item(Index As Integer) As Rose
        Get
            Return _itemList.Item(Index)
        End Get
        Set(value As Rose)
            _itemList.SetItem(Index, value)
        End Set
    End Property

    ''' <summary>
    ''' Order matters: InternalCall is set before any control is written and cleared only at the
    ''' end, and colour scaling and consolidation run before the limits are copied into the combo
    ''' boxes and ribbon numerics.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        Cursor = Cursors.WaitCursor
        Refresh()
        MyBase.RefreshControls()
        InternalCall = True

        With _itemList

        End With
        With _selectedItem
            If _selectedItem IsNot Nothing Then
                ' Auto scaling needs a selected rose, since it reads that rose's data maximum and
                ' minimum.
                If _autoScaleColors Then
                    ScaleColorSystem()
                End If
            Else
            End If
        End With


        InputOptionForC1WithObject.SelectItemFromValue(inpcmbColorSystem, CInt(_selectedColorScale), False, "")
        InputOptionForC1WithObject.SelectItemFromValue(inpcmbRoseResolution, CInt(_selectedAngleResolution), False, "")
        InputOptionForC1WithObject.SelectItemFromValue(inpcmbColorScaleMin, _colorScaleMin, False, "")
        InputOptionForC1WithObject.SelectItemFromValue(inpcmbColorScaleMax, _colorScaleMax, False, "")
        InputOptionForC1WithObject.SelectItemFromValue(inpcmbColorScaleStep, _colorScaleStep, False, "")

        ' Runs after auto scaling and before the ribbon numerics are set, so min is below max and
        ' the step is non-zero by then.
        ConsolidateColorSystem()
        ribnumColorMax.Value = CDec(_colorScaleMax)
        ribnumColorMin.Value = CDec(_colorScaleMin)
        ribnumColorStep.Value = CDec(_colorScaleStep)

        ribchkColorAutoScale.Checked = _autoScaleColors

        ' The enum value is used directly as the combo index, so the combo entries are taken to be
        ' in enum order.
        ribcmbColorSystem.SelectedIndex = _selectedColorScale

        If _selectedItem IsNot Nothing Then
            ribnumAdditionalRotation.Value = CDec(_selectedItem.Rotation)
            ribchkReverseRevolution.Checked = _selectedItem.ReversedRevolution
        End If

        inpchkQuality.Checked = _qualityOutput
        inpchkReversGroups.Checked = _reversChartGroups
        inpchkShowArrows.Checked = _showRoseArrows
        inpchkTitel.Checked = _showDiagramTitle
        ' This reads the legend visibility before the Select Case below updates it, so the check
        ' box shows the state set by the previous refresh.
        inpchkLegende.Checked = chtRose.Legend.Visible
        inpchkShowGrid.Checked = _showDataTable
        inpchkShowRoseChart.Checked = _showRoseChart
        inpchkAnnulusGrid.Checked = _showAnnulusGrid
        inpchkSectorGrid.Checked = _showSectorGrid

        ribtogDataTable.Pressed = _showDataTable
        ribtogRoseSettings.Pressed = _showProperties
        ribtogDataRose.Pressed = _showRoseChart

        If _selectedItem IsNot Nothing Then
            inptxtAnnulusCount.Text = _selectedItem.AnnulusCount.ToString()
            inptxtSectorCount.Text = _selectedItem.SectorCount.ToString()
            inptxtLabel.Text = _selectedItem.Labeling.Name

            ' The table and chart are rebuilt only when a rose is selected, because both read its
            ' annulus and sector counts and its cell values.
            RefreshDataTable()
            RefreshRoseChart()
        Else
            ' With no selection, the grid and group 0's series are emptied and the count boxes
            ' show zero.
            grdData.Clear()
            chtRose.ChartGroups(0).ChartData.SeriesList.Clear()
            inptxtAnnulusCount.Text = "0"
            inptxtSectorCount.Text = "0"
            inptxtLabel.Text = "unbekannt"
        End If

        ' _tags always exists here, created either by InitializeControl or by HandleTags, so
        ' indexes 0 and 1 are available even without a selection.
        ribtxtLegendHeader.Text = _tags(1)
        ribchkLegendHeader.Checked = _showLegendHeader

        ribtxtDiagramTitle.Text = _tags(0)

        Select Case _legend
            Case ChtLegend.Keine
                chtRose.Legend.Visible = False
            Case ChtLegend.Rechts
                chtRose.Legend.Visible = True
                chtRose.Legend.Compass = C1.Win.C1Chart.CompassEnum.East
            Case ChtLegend.Oben
                chtRose.Legend.Visible = True
                chtRose.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
            Case ChtLegend.Unten
                chtRose.Legend.Visible = True
                chtRose.Legend.Compass = C1.Win.C1Chart.CompassEnum.South
            Case ChtLegend.Links
                chtRose.Legend.Visible = True
                chtRose.Legend.Compass = C1.Win.C1Chart.CompassEnum.West
            Case Else
        End Select
        ' The single ribbon check box shows True when either the sector grid or the annulus grid
        ' is on.
        ribchkSectorRingLimits.Checked = _showSectorGrid Or _showAnnulusGrid
        ribchkQualityOutput.Checked = _qualityOutput
        ribchkDiagramTitle.Checked = _showDiagramTitle

        ' Writes the current tag array back so the selected rose carries the texts shown in the
        ' ribbon.
        If _selectedItem IsNot Nothing Then _selectedItem.Tag = _tags


        If chtRose.ContextMenuStrip IsNot Nothing Then
            ' The check state is updated only for a menu item of type ToolStripMenuItem;
            ' separators or other item types are skipped.
            If _indexOfContextProperties < chtRose.ContextMenuStrip.Items.Count AndAlso TypeOf chtRose.ContextMenuStrip.Items(_indexOfContextProperties) Is ToolStripMenuItem Then
                DirectCast(chtRose.ContextMenuStrip.Items(_indexOfContextProperties), ToolStripMenuItem).Checked = _showProperties
            End If
        End If

        ' Cleared before RefreshStatus, which only changes enablement and visibility.
        InternalCall = False

        RefreshStatus()

        Cursor = Cursors.Default

    End Sub

    Public Property MainForm As ccBaseRibbonForm
        Set
            ' Set-once: later assignments are ignored. The ribbon of the first form also becomes
            ' MainRibbon, unless MainRibbon was set earlier.
            If _mainForm Is Nothing Then
                _mainForm = Value

                _mainRibbon = MainForm.Ribbon
            End If

        End Set
        Get
            Return _mainForm
        End Get
    End Property

    Public Property MainRibbon As C1.Win.Ribbon.C1Ribbon
        Set
            ' Set-once as well; a ribbon taken from MainForm blocks any later assignment here.
            If _mainRibbon Is Nothing Then _mainRibbon = Value
        End Set
        Get
            Return _mainRibbon
        End Get
    End Property


    ''' <summary>
    ''' Derives enablement and panel visibility from the current flags; RefreshControls calls it
    ''' last.
    ''' </summary>
    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()

        Dim enPixelCount As Boolean

        If _selectedItem IsNot Nothing Then
            ' The count boxes are enabled only when the selected rose has at least one annulus and
            ' at least one sector.
            enPixelCount = (SelectedItem.AnnulusCount > 0) AndAlso (SelectedItem.SectorCount > 0)
        Else
            enPixelCount = False
        End If

        inptxtAnnulusCount.Enabled = enPixelCount
        inptxtSectorCount.Enabled = enPixelCount

        ' The group-reversal option is enabled only while rose arrows are shown.
        inpchkReversGroups.Enabled = _showRoseArrows
        panData.Visible = _showDataTable
        panRoseChart.Visible = _showRoseChart
        panProperties.Visible = _showProperties
        chtRose.Header.Visible = _showDiagramTitle

        ' Manual colour limits are editable only while auto scaling is off, since RefreshControls
        ' would overwrite them otherwise.
        ribnumColorStep.Enabled = Not _autoScaleColors
        ribnumColorMax.Enabled = Not _autoScaleColors
        ribnumColorMin.Enabled = Not _autoScaleColors
    End Sub

    ''' <summary>
    ''' Moves the stored editing tab out of the ribbon's tab list into a newly created contextual
    ''' group named "Edit Rose", kept in _tabGroupRose.
    ''' </summary>
    Private Sub ExchangeRibbonTab()
        Ribbon.Tabs.Remove(_ribbonTab)
        _tabGroupRose = New C1.Win.Ribbon.RibbonContextualTabGroup("Edit Rose")
        _tabGroupRose.Tabs.Add(_ribbonTab)
        _ribbonTab.Visible = True  ' erzwingt die Anzeige der Gruppe
        _ribbonTab.Clickable = True
        ' After the removal, index 0 refers to the ribbon's remaining first tab, which is hidden.
        Ribbon.Tabs(0).Visible = False
    End Sub


#Region "Initialization"
    ''' <summary>
    ''' Sets up layout, input formatting, combo contents and ribbon ranges, then overrides several
    ''' field defaults. Change handlers are attached only after the combos are filled, so filling
    ''' them cannot reach UserChangedValue.
    ''' </summary>
    Protected Shadows Sub InitializeControl()
        InternalCall = True
        Ribbon.Visible = True
        Size = New Size(800, 600)

        ' Three elements are created, of which only 0 and 1 receive placeholder texts; HandleTags
        ' later replaces this array with a rose's two-element array.
        _tags = New String(2) {}
        _tags(0) = "Diagramm Titel"
        _tags(1) = "Legendenüberschrift"

        With conMain
            .Dock = DockStyle.Fill
        End With

        With panContent
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
            .Text = ""
            .Resizable = True
            .KeepRelativeSize = True
        End With

        With panNavigation
            .Visible = False
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
            .Text = ""
            .MinWidth = 300
            .Resizable = False
            .KeepRelativeSize = True
        End With

        With panProperties
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
            .Text = ""
            .Visible = True
            .Width = 300
            .MinWidth = 300
            .Resizable = False
            .KeepRelativeSize = False
            .Collapsible = True
        End With

        With conContent
            .Dock = DockStyle.Fill
        End With

        With panRoseChart
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
            .Text = ""
            .Visible = True
            .MinWidth = 300
            .Resizable = True
            .KeepRelativeSize = False
            .Collapsible = True
        End With

        With panData
            .Text = ""
            .Visible = False
            .MinWidth = 300
            .Resizable = False
            .KeepRelativeSize = False
            .Collapsible = True
        End With

        With chtRose
            .Dock = DockStyle.Fill
        End With

        With grdData
            .Dock = DockStyle.Fill
        End With

        ' Gives all labels, text boxes and numeric boxes of the input panel uniform widths;
        ' numeric boxes get two decimals and no currency symbol.
        For Each ic As C1.Win.C1InputPanel.InputComponent In inppanRose.Items
            If TypeOf ic Is C1.Win.C1InputPanel.InputLabel Then
                With DirectCast(ic, C1.Win.C1InputPanel.InputLabel)
                    .Width = InputLabelWidth
                    .HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
                End With
            End If
            If TypeOf ic Is C1.Win.C1InputPanel.InputTextBox Then
                With DirectCast(ic, C1.Win.C1InputPanel.InputTextBox)
                    .Width = InputTextBoxWidth
                    .HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
                End With
            End If
            If TypeOf ic Is C1.Win.C1InputPanel.InputNumericBox Then
                With DirectCast(ic, C1.Win.C1InputPanel.InputNumericBox)
                    .DecimalPlaces = 2
                    .Width = InputNumericWidth
                    Dim n = .Name
                    .CurrencySymbol = ""
                End With
            End If

        Next

        inptxtAnnulusCount.ReadOnly = True
        inptxtSectorCount.ReadOnly = True
        inptxtLabel.ReadOnly = True

        InternalCall = True
        ' The combo boxes are filled from enums, and RefreshControls later selects entries by enum
        ' value or by the colour limit values.
        InputPanelTools.FillComboBoxWithEnum(inpcmbColorSystem, GetType(Elribex.Foundation.Drawing.ColorScale), True, True, False)
        InputPanelTools.FillComboBoxWithEnum(inpcmbRoseResolution, GetType(RoseAngleResolution), True, False, True)
        InputPanelTools.FillComboBoxWithEnum(inpcmbColorScaleMin, GetType(ColorScaleRangeSet), True, False, True)
        InputPanelTools.FillComboBoxWithEnum(inpcmbColorScaleMax, GetType(ColorScaleRangeSet), True, False, True)
        InputPanelTools.FillComboBoxWithEnum(inpcmbColorScaleStep, GetType(ColorScaleRangeStep), True, False, True)

        RibbonTools.FillComboBoxWithEnum(ribcmbColorSystem, GetType(Elribex.Foundation.Drawing.ColorScale), True, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbRoseLegend, GetType(ChtLegend), False, False, False, Nothing, Nothing)

        ' These ranges bound what the ribbon can show. RefreshControls copies the colour limits
        ' into these controls, and the step's minimum of 0.0001 keeps it above zero.
        With ribnumColorMax
            .Maximum = 200
            .Minimum = -200
            .Value = 1
            .Increment = 1
        End With
        With ribnumColorMin
            .Maximum = 200
            .Minimum = -200
            .Value = -1
            .Increment = 1
        End With
        With ribnumColorStep
            .Maximum = 100
            .Minimum = 0.0001D
            .Value = 1
            .Increment = 0.1D
        End With

        ' These settings replace the field initializers, so the control starts with 0.2°
        ' resolution, no legend, no data table and quality output on.
        _selectedAngleResolution = RoseAngleResolution._0dot2_Grad
        _selectedColorScale = ColorScale.SpectrumFromAlbersCI2000
        _legend = ChtLegend.Keine
        _showDataTable = False
        _showProperties = False
        _showRoseChart = True
        _qualityOutput = True
        _showAnnulusGrid = True
        _showSectorGrid = True
        _showDiagramTitle = False

        ' Every input component's direct value-changed event is routed to UserChangedValue.
        AssignChangeHandlerToInputComponents()
        ReBuildContextMenu()

        ' Tab index 1 is stored as the editing tab, so the ribbon must contain at least two tabs
        ' at this point.
        _ribbonTab = Ribbon.Tabs.Item(1)            ' RibbonTab abspeichern

        Ribbon.SelectedTab = _ribbonTab
        Ribbon.Qat.Visible = False

        Ribbon.Tabs(0).Visible = False

        SetTooltipps()
        InternalCall = False
    End Sub

    Private Sub AssignChangeHandlerToInputComponents()
        For Each ic As C1.Win.C1InputPanel.InputComponent In inppanRose.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(ic, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next
    End Sub
#End Region

#Region "DataTable"
    ''' <summary>
    ''' Lays out one fixed header column plus one column per sector, and two fixed header rows
    ''' (angles, unit) plus one row per annulus. Cell (i, k) of the rose goes to row i + 2 and
    ''' column k + 1.
    ''' </summary>
    Private Sub RefreshDataTable()
        With grdData
            ' Redraw stays off while the grid is rebuilt and is turned back on after AutoSizeCols.
            .Redraw = False

            Dim unit As String = EnumerationTools.GetUnitLabel(SelectedItem.RoseDataUnit)
            ' An empty unit label is shown as "[1]".
            If unit = "" Then unit = "[1]"

            .Clear()
            .Cols.Count = 1 + _selectedItem.SectorCount
            .Cols.Fixed = 1
            .Rows.Count = 2 + _selectedItem.AnnulusCount
            .Rows.Fixed = 2

            Dim r0 As C1.Win.C1FlexGrid.Row = .Rows(0)
            Dim r1 As C1.Win.C1FlexGrid.Row = .Rows(1)

            ' For example, 12 sectors give 30° per column. With difference labels, column 1 reads
            ' "-15° bis 15°" and column 2 "15° bis 45°"; without them, the columns read "0°" and
            ' "30°".
            Dim secStep = CSng(360.0 / _selectedItem.SectorCount)          ' Winkelschrittgröße der Sektoren
            Dim col0 As C1.Win.C1FlexGrid.Column
            Dim annulusStep As Double

            For i = 1 To .Cols.Count - 1
                If LabelGridAsDifference = False Then
                    r0.Item(i) = Format((i - 1) * secStep, "0") & "°"
                Else
                    r0.Item(i) = Format((i - 1) * secStep - secStep / 2, "0") & "° bis " & Format(i * secStep - secStep / 2, "0") & "°"
                End If
                r1(i) = unit
            Next i

            col0 = .Cols(0)
            annulusStep = _selectedItem.AnnulusStep.Value
            ' With an annulus step of 2, row 2 reads "0 … bis 2 …" and row 3 reads "2 … bis 4 …"
            ' (with the unit string), or just "0" and "2" without difference labels.
            For i As Integer = 2 To .Rows.Count - 1
                If LabelGridAsDifference = False Then
                    col0(i) = Format((i - 2) * annulusStep, "0") & " " & _selectedItem.AnnulusUnitString
                    col0.Width = 20
                Else
                    col0(i) = Format((i - 2) * annulusStep, "0") & " " & _selectedItem.AnnulusUnitString & " bis " & Format((i - 1) * annulusStep, "0") & " " & _selectedItem.AnnulusUnitString
                    col0.Width = 60
                End If
            Next i

            ' r0 is reused here as the current data row; every value is formatted with
            ' _formatRoseData.
            For i As Integer = 0 To _selectedItem.AnnulusCount - 1
                r0 = .Rows(i + 2)
                For k As Integer = 0 To _selectedItem.SectorCount - 1
                    r0(k + 1) = Format(_selectedItem(i, k), _formatRoseData)
                Next k
            Next i

            ' This overwrites the header column widths set in the loop above, and AutoSizeCols
            ' then fits all columns to their content.
            For i As Integer = 0 To .Cols.Count - 1
                .Cols(i).Width = 40
            Next i

            ' Alignment
            CType(.Rows(1), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CType(.Cols(0), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CType(.Rows(0), C1.Win.C1FlexGrid.RowCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .AutoSizeCols()
            .Redraw = True
        End With
    End Sub

#End Region

#Region "Rose Chart"

    ''' <summary>
    ''' Takes the context menu item's current check state as the new properties-panel flag and
    ''' refreshes everything.
    ''' </summary>
    Private Sub ShowPropertiesClick(sender As Object, e As EventArgs)
        Dim Item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        _showProperties = Item.Checked
        RefreshControls()
    End Sub


    ''' <summary>
    ''' Builds the compass star: eight radar points alternating between the compass radius (1.05)
    ''' and half the outer radius (0.5), starting at 0°. Points 0, 2, 4 and 6 are the long tips that
    ''' the N, O, S and W labels attach to.
    ''' </summary>
    Private Sub RefreshRoseChartGroup1()
        Dim scale As Double = _outerCircleValue / 2.0
        With chtRose.ChartGroups(1)
            .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Radar
            With .Radar
                .Degrees = True
                .Filled = True
                .Start = 0
            End With
            With .ChartData
                With .SeriesList
                    .Clear()
                    With .AddNewSeries()
                        .AutoEnumerate = True
                        .Y.Add(_compassCircleValue)
                        .Y.Add(scale)
                        .Y.Add(_compassCircleValue)
                        .Y.Add(scale)
                        .Y.Add(_compassCircleValue)
                        .Y.Add(scale)
                        .Y.Add(_compassCircleValue)
                        .Y.Add(scale)
                        .LegendEntry = False
                        .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                        .FillStyle.Color1 = Color.Blue
                        .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.None
                    End With
                End With
            End With
        End With
    End Sub


    ''' <summary>
    ''' Keeps the colour range usable. Equal limits such as 3 and 3 become 3 to 4 with step 0.1,
    ''' reversed limits are swapped, and a zero step becomes 0.1.
    ''' </summary>
    Private Sub ConsolidateColorSystem()
        If _colorScaleMax = _colorScaleMin Then
            _colorScaleMax = _colorScaleMin + 1
            _colorScaleStep = 0.1
        End If
        If _colorScaleMax < _colorScaleMin Then
            Dim hval As Double = _colorScaleMax
            _colorScaleMax = _colorScaleMin
            _colorScaleMin = hval
        End If
        If _colorScaleStep = 0 Then
            _colorScaleStep = 0.1
        End If
    End Sub

    ''' <summary>
    ''' Rounds the data range outward to whole numbers and sets the step to a tenth of half that
    ''' span. For example, a maximum of 7.3 and a minimum of 0.4 give 0 to 8 with step CInt(4) / 10
    ''' = 0.4.
    ''' </summary>
    Private Sub ScaleColorSystem()
        Dim Max As Double = _selectedItem.GetRoseDataMax
        Dim Min As Double = _selectedItem.GetRoseDataMin

        _colorScaleMax = CInt(Math.Ceiling(Max))
        _colorScaleMin = CInt(Math.Floor(Min))

        ' CInt rounds halves to even: a span of 5 gives CInt(2.5) = 2, so the step is 0.2, and a
        ' span of 1 gives 0, which ConsolidateColorSystem turns into 0.1.
        _colorScaleStep = CInt((_colorScaleMax - _colorScaleMin) / 2.0) / 10.0

        ConsolidateColorSystem()
    End Sub

    ''' <summary>
    ''' Adds one filled radar series per annulus and sector cell, coloured from the cell value
    ''' within the colour limits. Each series is 361 samples over 0° to 360° that sit at radius i +
    ''' 2 inside the cell's sector and at the centre value outside it.
    ''' </summary>
    Private Sub RefreshRoseChartGroup0()
        ' Upper bound of the sampling loop, which always evaluates to 360.
        Dim gewaehlteAufloesung As Integer = 360 / 1

        With chtRose
            With .ChartGroups(0)
                .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Radar

                ' The radar start is offset by half a sector plus the rose's rotation, so with 12
                ' sectors and no rotation it is 15°.
                Dim deltaPhi As Single = CSng(360.0 / _selectedItem.SectorCount)       ' Winkelschrittgröße der Sektoren

                .Radar.Filled = True
                With .Radar
                    .Degrees = True
                    .Start = deltaPhi / 2 + _selectedItem.Rotation
                    .FlatGridLines = True
                End With

                With .ChartData.SeriesList
                    .Clear()

                    Dim serie As C1.Win.C1Chart.ChartDataSeries
                    For i As Integer = 0 To _selectedItem.AnnulusCount - 1
                        For k As Integer = 0 To _selectedItem.SectorCount - 1
                            serie = .AddNewSeries

                            With serie
                                ' The colour comes from the cell value mapped between
                                ' _colorScaleMin and _colorScaleMax with the selected colour
                                ' scale.
                                Dim c As Color = ColorScales.GetColor(_selectedItem(i, k), _selectedColorScale, _colorScaleMin, _colorScaleMax)
                                .Label = ""
                                .LegendEntry = False
                                .AutoEnumerate = True
                                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                                .LineStyle.Thickness = 3
                                With .FillStyle
                                    .FillType = C1.Win.C1Chart.FillTypeEnum.Solid
                                    .Alpha = 255
                                    .OutlineColor = Color.Gray
                                    .OutlineThickness = 2
                                    .Color1 = c
                                    ' The sector grid flag decides both the outline thickness and
                                    ' whether the series line is drawn, overriding the thickness
                                    ' of 2 set just above.
                                    If _showSectorGrid Then
                                        .OutlineThickness = 2
                                    Else
                                        .OutlineThickness = 0
                                    End If
                                End With
                                If _showSectorGrid Then
                                    .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
                                Else
                                    .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.None
                                End If
                                ' nun können 2 Fälle aufgetrennt werden
                                ' 1. Fall - die Kurve wird direkt gezeichnet
                                ' 2. Fall - die Kurve teilt sich in 2 Einzellinien auf und die Richtung wird umgekehrt

                                Dim minJ As Double = _centerValue
                                ' Both branches below overwrite minJ and maxJ, so these starting
                                ' values are never used.
                                Dim maxJ As Double = i + 1
                                ' The sector window is centred on k times the sector width: with
                                ' 12 sectors, k = 1 covers 15° to 45°. Only k = 0 gives a negative
                                ' lower bound, and the last sector ends at 360 minus half a
                                ' sector.
                                Dim minPhi As Single = k * deltaPhi - (0.5 * deltaPhi)
                                Dim maxPhi As Single = k * deltaPhi + (0.5 * deltaPhi)

                                ' Rotation
                                Dim CheckReversedCrossOver As Boolean

                                ' For k = 0 with 12 sectors, the window -15° to 15° becomes minPhi
                                ' 345 and maxPhi 15. These are swapped to 15 and 345, and the
                                ' radii are swapped as well, so samples outside 15°–345° get
                                ' radius i + 2.
                                If (minPhi < 0) Then
                                    ' minphi - ist so klein, dass minPhi unter 360 fallen muss
                                    ' minPhi maxPhi darf aber niemals über 360 liegen
                                    ' Umrechnung
                                    minPhi = minPhi + 360
                                    If (maxPhi > 360) Then maxPhi = maxPhi - 360
                                    If (minPhi > maxPhi) Then
                                        SimpleTools.Swap(minPhi, maxPhi)
                                    End If
                                    CheckReversedCrossOver = True
                                    minJ = i + 2
                                    maxJ = _centerValue
                                Else
                                    CheckReversedCrossOver = False
                                    maxJ = i + 2
                                    minJ = _centerValue
                                End If

                                For j As Single = 0 To gewaehlteAufloesung Step _angleResolution
                                    ' In the wrapped case, samples strictly inside the swapped
                                    ' bounds get the centre value. The boundary samples at 15° and
                                    ' 345° therefore stay at the outer radius and close the wedge.
                                    If (CheckReversedCrossOver = True) Then
                                        If j > minPhi AndAlso j < maxPhi Then       ' Warum hier > < (ohne gleich) ganz klar -
                                            ' weil dann die Werte ohne Gleichheit drin bleiben
                                            ' und so im nächsten Zweig die richtige Wertetrennung stattfindet
                                            .Y.Add(maxJ)
                                        Else
                                            .Y.Add(minJ)
                                        End If
                                    Else
                                        ' Inclusive bounds, so both edge samples of an ordinary
                                        ' sector reach the outer radius.
                                        If j >= minPhi AndAlso j <= maxPhi Then
                                            .Y.Add(maxJ)
                                        Else
                                            .Y.Add(minJ)
                                        End If
                                    End If
                                Next j
                            End With
                        Next k
                    Next i
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' Attaches the W, N, S and O labels to the long star tips of group 1 (points 6, 0, 4 and 2),
    ''' so RefreshRoseChartGroup1 must have built that series first.
    ''' </summary>
    Private Sub RefreshRoseChartLabels()
        With chtRose
            With .ChartLabels
                ' Existing labels are removed first, so repeated calls do not add duplicates.
                .LabelsCollection.RemoveAll()
                With .LabelsCollection.AddNewLabel
                    .Text = "W"
                    .Compass = C1.Win.C1Chart.LabelCompassEnum.West
                    .AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                    .AttachMethodData.GroupIndex = 1
                    .AttachMethodData.SeriesIndex = 0
                    .AttachMethodData.PointIndex = 6
                    .Visible = True
                End With
                With .LabelsCollection.AddNewLabel
                    .Text = "N"
                    .Compass = C1.Win.C1Chart.LabelCompassEnum.North
                    .AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                    .AttachMethodData.GroupIndex = 1
                    .AttachMethodData.SeriesIndex = 0
                    .AttachMethodData.PointIndex = 0
                    .Visible = True
                End With
                With .LabelsCollection.AddNewLabel
                    .Text = "S"
                    .Compass = C1.Win.C1Chart.LabelCompassEnum.South
                    .AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                    .AttachMethodData.GroupIndex = 1
                    .AttachMethodData.SeriesIndex = 0
                    .AttachMethodData.PointIndex = 4
                    .Visible = True
                End With
                With .LabelsCollection.AddNewLabel
                    .Text = "O"
                    .Compass = C1.Win.C1Chart.LabelCompassEnum.East
                    .AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                    .AttachMethodData.X = 1
                    .AttachMethodData.GroupIndex = 1
                    .AttachMethodData.SeriesIndex = 0
                    .AttachMethodData.PointIndex = 2
                    .Visible = True
                End With
                ' This connected label is attached to point 3 of the third series in group 0, so
                ' that group must already hold at least three series.
                With .LabelsCollection.AddNewLabel
                    .Text = "HalloN"
                    .Compass = C1.Win.C1Chart.LabelCompassEnum.East
                    .Connected = True
                    .AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                    .AttachMethodData.GroupIndex = 0
                    .AttachMethodData.SeriesIndex = 2
                    .AttachMethodData.PointIndex = 3
                    .Visible = True
                End With
            End With
        End With
    End Sub

#End Region

End Class
End Namespace
