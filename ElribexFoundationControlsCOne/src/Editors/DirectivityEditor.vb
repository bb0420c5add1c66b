' Provides a form editor that plots a collection of Directivity objects on one chart, as an XY or
' radar plot with angles in degrees or radians. Each constructor fills the item list and then
' calls InitializeControl. That method builds the ribbon toggles and the combo options, creates
' one hidden chart series per directivity keyed by its name, and wires the grids, input panel
' items and ribbon items to UserChangedValue. UserChangedValue updates four display flags,
' rebuilding the series when the angle unit changes, and then calls RefreshControls.
' RefreshControls pushes the flags back into the toggles and radio buttons while InternalCall is
' set, then redraws through DrawDirectivities. A series becomes visible only when
' ShowSelectedDirectivities copies a checked context menu entry onto it.
Imports System

Imports C1.Win.FlexChart
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports C1.Win.C1Input
Imports C1.Win.C1InputPanel
Imports C1.Win.C1SuperTooltip
Imports C1.Win.Ribbon

Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Controls.COne.Editors
Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Acoustics.SoundObjects
Imports Elribex.Foundation.Drawing

Namespace Editors
<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.StyleCop.CSharp.OrderingRules", "SA1201:", Justification:="Reviewed. Suppression is OK here.")>
Partial Public Class DirectivityEditor
    Inherits ccEditorBase

    Private Const InputLabelWidth As Integer = 70
    Private Const InputNumericWidth As Integer = 100
    Private Const InputTextBoxWidth As Integer = 100


    Private ToggleXYPlot As RibbonToggleButton
    Private ToggleRadarplot As RibbonToggleButton
    Private ToggleRadians As RibbonToggleButton
    Private ToggleDegrees As RibbonToggleButton
    ''' <summary>
    ''' These four flags form two pairs, plot type and angle unit, and they are the single source
    ''' that RefreshControls copies into both the ribbon toggles and the radio buttons. The editor
    ''' starts as a radar plot in degrees.
    ''' </summary>
    Private _isRadarplot As Boolean = True
    Private _isXYPlot As Boolean = False
    Private _isRadians As Boolean = False
    Private _isDegrees As Boolean = True

#Region "Properties and Fields"
    ''' <summary>
    ''' Set by SelectItem, SelectedIndex and SelectedItem. RefreshControls reads its labeling
    ''' without a null check, so it must hold an item before any refresh.
    ''' </summary>
    Private WithEvents _SelectedItem As Directivity = Nothing

    ' SelectedIndex
    Private _SelectedIndex As Integer = -1
    ''' <summary>
    ''' Replaced wholesale by the list constructor. Every constructor also appends six random
    ''' entries through InitializeControl.
    ''' </summary>
    Private _ItemList As New DirectivityCollection
    ''' <summary>
    ''' Holds one chart series per directivity, keyed by Labeling.Name, so two directivities with
    ''' the same name make Dictionary.Add throw. The Display value stored here is the show/hide
    ''' state that DrawDirectivities copies into the chart.
    ''' </summary>
    Private _directivityListWithPoints As New Dictionary(Of String, ChartDataSeries)
    Private ShowInRadiant As Boolean = False

#End Region ' Properties and Fields

#Region "Constructors and Initializers"

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        InitializeControl()

        Updatable = True
        TopLevel = True

        ' Passing Nothing makes NewItem write a default directivity into slot 0 and select it.
        Call NewItem(Nothing)
    End Sub

    Public Sub New(Item As Directivity)
        MyBase.New()
        InitializeComponent()

        InitializeControl()

        Updatable = True
        TopLevel = True

        Call NewItem(Item)
    End Sub

    Public Sub New(DirectivityList As DirectivityCollection)
        MyBase.New()
        InitializeComponent()

        ' The list is taken before InitializeControl, which builds the series dictionary, the
        ' combo options and the context menu from it.
        _ItemList = DirectivityList
        InitializeControl()

        Updatable = True
        TopLevel = True

        ' The setter ignores an index outside the list. Here index 0 exists because
        ' InitializeControl has already appended its six entries.
        SelectedIndex = 0
        Call RefreshControls()
    End Sub

    ''' <summary>
    ''' Erstellen einer Sammlung von Richtcharakteristiken mit angepassten Werten.
    ''' </summary>
    ''' <param name="Directivitylist">Liste der Richtcharaketristiken</param>
    ''' <remarks>Zum testen der Chartelemente und der Eigenschaften</remarks>
    Private Sub neuDirectivityList(Directivitylist As DirectivityCollection)
        Dim neueDirectivity As New Directivity
        ' The seed keeps only the low 16 bits of the tick count, so the generated set changes from
        ' run to run.
        Dim zufall = New Random(CInt(DateTime.Now.Ticks And 65535))
        For i = 0 To 5
            Dim faktor As Single = CSng(zufall.NextDouble)
            ' Each entry gets a random factor in [0, 1) and a second argument from 4 to 9, because
            ' Random.Next excludes the upper bound of 10. The factor's string form becomes the
            ' name, which later serves as the dictionary key.
            neueDirectivity = Directivity.DefaultDirectivity(faktor, zufall.Next(4, 10))
            neueDirectivity.Labeling.Name = CStr(faktor)
            _ItemList.Add(neueDirectivity)
        Next i

    End Sub
#End Region

    ''' <summary>
    ''' Hinzufügen einer Directivity zur Liste
    ''' </summary>
    Private Sub NewItem(neuItem As Directivity)
        ' Nothing overwrites slot 0 with a default directivity. A known item is written back to
        ' its own index, and an unknown item is appended first. All three paths end with that
        ' index selected and the controls refreshed.
        If neuItem Is Nothing Then
            Me(0) = Directivity.DefaultDirectivity(0.5, 6)
            Call SelectItem(0)
        Else
            Dim myIndex As Integer = _ItemList.GetIndex(neuItem)
            If myIndex <> -1 Then
                Me(myIndex) = neuItem
                Call SelectItem(myIndex)
            Else
                myIndex = _ItemList.Add(neuItem)
                Me(myIndex) = neuItem
                Call SelectItem(myIndex)
            End If
        End If

        Call RefreshControls()
    End Sub

    ''' <summary>
    ''' Updates only the selected item; _SelectedIndex keeps its old value. Use the SelectedIndex
    ''' setter when both must stay in step.
    ''' </summary>
    Public Sub SelectItem(Index As Integer)
        If Not _ItemList.Item(Index) Is Nothing Then
            _SelectedItem = _ItemList.Item(Index)
        End If
    End Sub

    Public Property SelectedIndex As Integer
        Get
            Return _SelectedIndex
        End Get
        Set(value As Integer)
            ' An index outside the list is ignored silently, so the selection does not change.
            If _ItemList.ContainsIndex(value) Then
                _SelectedIndex = value
                _SelectedItem = _ItemList.Items(value)
            End If
        End Set
    End Property

    Public Property SelectedItem As Directivity
        Get
            Return _SelectedItem
        End Get
        Set(value As Directivity)
            ' An item that is not in the list is ignored. Otherwise the index is looked up again
            ' so that both selection fields agree.
            If _ItemList.ContainsItem(value) Then
                _SelectedItem = value
                _SelectedIndex = _ItemList.GetIndex(SelectedItem)
            End If
        End Set
    End Property

    Default Public Overloads Property Item(Index As Integer) As Directivity
        Get
            Return _ItemList.Item(Index)
        End Get
        Set(value As Directivity)
            ' Writes directly into the list. The dictionary and the combo box are not rebuilt
            ' here.
            _ItemList.SetItem(Index, value)
        End Set
    End Property

    Protected Overrides Sub RefreshControls()
        ' The control writes below raise change events that reach UserChangedValue. The flag makes
        ' that handler return at once, so the refresh cannot call itself again.
        InternalCall = True

        MyBase.RefreshControls()
        ToggleRadians.Pressed = _isRadians
        ToggleDegrees.Pressed = _isDegrees
        ToggleXYPlot.Pressed = _isXYPlot
        ToggleRadarplot.Pressed = _isRadarplot

        IrbChangetoDegrees.Checked = _isDegrees
        IrbChangetoRadians.Checked = _isRadians
        IrbXYPlot.Checked = _isXYPlot
        IrbRadarplot.Checked = _isRadarplot

        With _ItemList
            Call DrawDirectivities()
        End With

        ' Throws if no item has been selected yet.
        With _SelectedItem
            tblDirectivity(0, 1) = "Winkel"
            tblDirectivity(0, 2) = "Wert"
            InpDirectivityNaming.Text = .Labeling.Name
            ChartDirectivity.Header.Text = .Labeling.Name
        End With


        ' The flag is cleared before RefreshStatus, so anything RefreshStatus triggers is treated
        ' as user input again.
        InternalCall = False
        RefreshStatus()


    End Sub


    ''' <summary>
    ''' Redraws from the flags and the dictionary. If both plot flags are False the chart type is
    ''' left as it was. If both unit flags are False the series list is left untouched.
    ''' </summary>
    Private Sub DrawDirectivities()
        With ChartDirectivity
            If _ItemList.Count > 0 Then
                For Each actBsp As Directivity In _ItemList.Items
                    With actBsp.Labeling
                    End With

                    With actBsp.Rendering
                        With .LineAttribute
                        End With

                    End With

                Next
            End If

            If _isXYPlot = True Then
                .ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
            ElseIf _isRadarplot = True Then
                .ChartGroups(0).ChartType = Chart2DTypeEnum.Radar
            End If

            ' Winkelangabe in Grad?
            ' Winkelangabe in Rad?
            If _isDegrees = True Then
                With .ChartArea
                    With .AxisX
                        .Min = 0
                        .Max = 360
                    End With
                    ChartDirectivity.ChartArea.AxisX.Text = "Winkel in °"

                    With .AxisY
                    End With
                End With
                ' The series list is rebuilt in dictionary enumeration order. Each series carries
                ' its own Display state, so hidden entries stay in the list but are not drawn.
                ChartDirectivity.ChartGroups(0).ChartData.SeriesList.Clear()
                For Each entry As KeyValuePair(Of String, ChartDataSeries) In _directivityListWithPoints
                    ChartDirectivity.ChartGroups(0).ChartData.SeriesList.Add(entry.Value)
                Next
            ElseIf _isRadians = True Then
                With .ChartArea
                    With .AxisX
                        ' Only the maximum is set, to 2π ≈ 6.28. The minimum keeps its earlier
                        ' value, which is 0 after a degrees redraw.
                        .Max = 2 * Math.PI
                    End With
                    ChartDirectivity.ChartArea.AxisX.Text = "Winkel in Rad"

                    With .AxisY
                    End With
                End With
                ChartDirectivity.ChartGroups(0).ChartData.SeriesList.Clear()
                For Each entry As KeyValuePair(Of String, ChartDataSeries) In _directivityListWithPoints
                    ChartDirectivity.ChartGroups(0).ChartData.SeriesList.Add(entry.Value)
                Next
            End If
        End With

    End Sub


    ''' <summary>
    ''' The loops read display states and menu entries, and DirectCast requires every context menu
    ''' entry to be a ToolStripMenuItem.
    ''' </summary>
    Private Sub RefeshContextMenu()
        For Each entry As KeyValuePair(Of String, ChartDataSeries) In _directivityListWithPoints
            With entry
                If .Value.Display = SeriesDisplayEnum.Show Then
                End If
            End With

        Next

        For Each menuEntry In ChartDirectivity.ContextMenuStrip.Items
            Dim contextItem = DirectCast(menuEntry, ToolStripMenuItem)

        Next
    End Sub

    Protected Overrides Sub RefreshStatus()
        MyBase.RefreshStatus()

        With ChartDirectivity
            ' Set after the base refresh so the value axis always starts at 0, whatever the base
            ' class or the data would choose.
            .ChartArea.AxisY.Min = 0
        End With
    End Sub

    ''' <summary>
    ''' Initialisieren zugefügter Steuerelemente (Effekte)
    ''' </summary>
    Protected Shadows Sub InitializeControl()

        ' Grundsätliche Einstellungen (wichtig vor dem Start einstellen)
        Size = New System.Drawing.Size(1000, 600)
        ChartDirectivity.ChartGroups(0).Radar.Filled = True


        With appRibbon
            .Dock = System.Windows.Forms.DockStyle.Fill
            .Visible = True


            Dim dirGroup As New RibbonGroup
            With dirGroup
                .Text = "Winkel"

                ToggleDegrees = New RibbonToggleButton
                With ToggleDegrees
                    .Text = "in Grad"
                    .Name = "ToggleDegrees"
                    ' Buttons that share a ToggleGroupName act as one exclusive group. "Angle"
                    ' pairs the two unit toggles, and "Plot" below pairs the two plot toggles.
                    .ToggleGroupName = "Angle"
                End With

                .Items.Add(ToggleDegrees)

                ToggleRadians = New RibbonToggleButton
                With ToggleRadians
                    .Text = "in Radian"
                    .Name = "ToggleRadians"
                    .ToggleGroupName = "Angle"
                End With
                .Items.Add(ToggleRadians)

            End With
            .Tabs(0).Groups.Add(dirGroup)

            ' Anzeigeformat wählen
            Dim dirGroupFormat As New RibbonGroup
            With dirGroupFormat
                .Text = "Anzeige"

                ToggleXYPlot = New RibbonToggleButton
                With ToggleXYPlot
                    .Text = "XY_Plot"
                    .ToggleGroupName = "Plot"
                    .Name = "ToggleXYPlot"

                End With
                .Items.Add(ToggleXYPlot)

                ToggleRadarplot = New RibbonToggleButton
                With ToggleRadarplot
                    .Text = "Radar Plot"
                    .ToggleGroupName = "Plot"
                    .Name = "ToggleRadarplot"

                End With
                .Items.Add(ToggleRadarplot)

            End With
            .Tabs(0).Groups.Add(dirGroupFormat)

        End With


        With conMain
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With

        With panContent

            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
        End With

        With panNavigation

            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
            .Visible = True

        End With

        With panProperties
            .Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
            .Text = ""
            .Visible = True

        End With

        With tblDirectivity
            .Dock = DockStyle.Fill
        End With

        With ChartDirectivity
            .Dock = DockStyle.Fill
            .Interaction.Enabled = True
        End With


        With InpPanProperties
            .Dock = DockStyle.Fill
        End With

        ' Hinzufügen eines Items zur InputComboBox
        For Each item As Directivity In _ItemList.Items
            ' The options mirror _ItemList order, so the combo's SelectedIndex can be used as a
            ' list index in UserChangedValue. The combo holds only the items that exist before
            ' neuDirectivityList runs.
            With cmbDirectivityList
                Dim inpOpt As New InputOption
                With inpOpt

                    .Text = item.Labeling.Name

                End With

                .Items.Add(inpOpt)
            End With

        Next

        ' Appends six random directivities to _ItemList before the series are built, so they
        ' receive series too.
        Call neuDirectivityList(_ItemList)
        ' Verlauf
        For Each richtWerte As Directivity In _ItemList.Items
            ' The series are built while _isDegrees is True, so their X values are in degrees.
            _directivityListWithPoints.Add(richtWerte.Labeling.Name, GetDirectivityCoordinates(richtWerte))
        Next




        ' Must run after the ribbon toggles are added above, because it attaches handlers only to
        ' items that already exist.
        AssignChangeHandlerToInputComponents()
        AddContextMenuToControl(Controls)

        With ChartDirectivity
            .ContextMenuStrip = New ChartEditContextMenu().GetDirectivityContextMenu(_ItemList, Me)


        End With

    End Sub


    Public Sub ShowSelectedDirectivities(sender As Object, e As EventArgs)
        Dim myMenu As New ContextMenuStrip
        Dim menuItem As New ToolStripMenuItem
        menuItem = TryCast(sender, ToolStripMenuItem)
        ' Zustand der Einblendung wird festgestellt und gesetzt.
        menuItem.Checked = Not menuItem.Checked
        myMenu = CType(menuItem.GetCurrentParent, ContextMenuStrip)

        ' Every entry in the parent menu must be a ToolStripMenuItem, since the typed loop
        ' variable forces a cast. Entries whose text matches no series name are skipped.
        For Each controlItem As ToolStripMenuItem In myMenu.Items

            If _directivityListWithPoints.ContainsKey(controlItem.Text) Then
                ' Prüfung ob Kontrollfeld betätigt wurde.
                If controlItem.Checked Then
                    _directivityListWithPoints(controlItem.Text).Display = SeriesDisplayEnum.Show
                Else
                    _directivityListWithPoints(controlItem.Text).Display = SeriesDisplayEnum.Hide
                End If
            End If

        Next
        ' Pushes the new display states into the chart.
        RefreshControls()
    End Sub


    ''' <summary>
    ''' Hinzufügen von Linien des ChartDatas, basiert 
    ''' </summary>
    ''' <returns>In den Coordinaten</returns>
    Private Function GetDirectivityCoordinates(myDirectivity As Directivity) As ChartDataSeries
        Dim returnDatas As New ChartDataSeries

        ' Anzahl Punkte festlegen
        returnDatas.PointData.Length = myDirectivity.ValueCount

        ' Reads the current unit flag, so callers must set the flags before rebuilding. Example:
        ' 90° × π/180 = 1.5708, rounded to 2 decimals gives 1.57.
        If _isDegrees = False Then
            For i As Integer = 1 To myDirectivity.ValueCount
                ' Funktion wandelt Grad in RAD um.
                Dim newAngle As Double = myDirectivity.GetAngle(i - 1) * (Math.PI / 180)
                newAngle = Math.Round(newAngle, 2)
                returnDatas.Y(i - 1) = myDirectivity.GetValue(i - 1)
                returnDatas.X(i - 1) = newAngle
            Next
        Else
            For i As Integer = 1 To myDirectivity.ValueCount
                returnDatas.Y(i - 1) = myDirectivity.GetValue(i - 1)
                returnDatas.X(i - 1) = myDirectivity.GetAngle(i - 1)

            Next
        End If


        returnDatas.LineStyle.Color = myDirectivity.Rendering.LineAttribute.Color
        returnDatas.FillStyle.Color1 = myDirectivity.Rendering.AreaAttribute.ForeColor
        returnDatas.FillStyle.Color2 = myDirectivity.Rendering.AreaAttribute.BackColor
        ' New series always start hidden, so after a rebuild a series shows only once
        ' ShowSelectedDirectivities sets it to Show.
        returnDatas.Display = SeriesDisplayEnum.Hide

        Return returnDatas
    End Function

    ''' <summary>
    ''' Same mapping as the Directivity overload, except that the directivity is first looked up in
    ''' _ItemList by its name.
    ''' </summary>
    Private Function GetDirectivityCoordinates(DirectivityName As String) As ChartDataSeries
        Dim returnDatas As New ChartDataSeries


        Dim relatedDirectivity As New Directivity
        relatedDirectivity = _ItemList.GetDirectivityByName(DirectivityName)
        ' Anzahl Punkte festlegen
        returnDatas.PointData.Length = relatedDirectivity.ValueCount

        If _isDegrees = False Then
            For i As Integer = 1 To relatedDirectivity.ValueCount
                ' Funktion wandelt Grad in RAD um.
                Dim newAngle As Double = relatedDirectivity.GetAngle(i - 1) * (Math.PI / 180)
                newAngle = Math.Round(newAngle, 2)
                returnDatas.Y(i - 1) = relatedDirectivity.GetValue(i - 1)
                returnDatas.X(i - 1) = newAngle
            Next
        Else
            For i As Integer = 1 To relatedDirectivity.ValueCount
                returnDatas.Y(i - 1) = relatedDirectivity.GetValue(i - 1)
                returnDatas.X(i - 1) = relatedDirectivity.GetAngle(i - 1)

            Next
        End If


        returnDatas.LineStyle.Color = relatedDirectivity.Rendering.LineAttribute.Color
        returnDatas.FillStyle.Color1 = relatedDirectivity.Rendering.AreaAttribute.ForeColor
        returnDatas.FillStyle.Color2 = relatedDirectivity.Rendering.AreaAttribute.BackColor
        returnDatas.Display = SeriesDisplayEnum.Hide

        Return returnDatas
    End Function

    ''' <summary>
    ''' Routes value changes from the grids in panFlexgrid, every input panel item and every ribbon
    ''' item to the single dispatcher UserChangedValue.
    ''' </summary>
    Private Sub AssignChangeHandlerToInputComponents()
        For Each flexItem As C1FlexGrid In panFlexgrid.Controls
            FlexGridTools.ManageHandlerForDirectValueChangedEvent(flexItem, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next

        For Each inputComponent As InputComponent In InpPanProperties.Items
            InputPanelTools.ManageHandlerForDirectValueChangedEvent(inputComponent, AddressOf UserChangedValue, HandlerManagingMode.Add)
        Next

        For Each ribbonTabs In appRibbon.Tabs
            Dim thisTab = DirectCast(ribbonTabs, RibbonTab)
            With thisTab
                For Each ribbonGroup In .Groups
                    Dim thisGroup = DirectCast(ribbonGroup, RibbonGroup)

                    With thisGroup
                        For Each ribbonItem As RibbonItem In .Items
                            RibbonTools.ManageHandlerForDirectValueChangedEvent(ribbonItem, AddressOf UserChangedValue, HandlerManagingMode.Add)
                        Next
                    End With
                Next
            End With
        Next

    End Sub


    Private Sub UserChangedValue(sender As Object, e As EventArgs)
        ' Ignores events raised while RefreshControls writes the controls.
        If InternalCall Then Exit Sub

        ' The dispatch below matches on the control's name, so a control whose info cannot be
        ' resolved is ignored.
        Dim info = ControlTools.GetInfoFromSender(sender)

        If info Is Nothing Then
            Exit Sub
        End If


        With info

            Select Case .ControlName
                Case NameOf(IrbChangetoDegrees), NameOf(IrbChangetoRadians) 'RadioButton("Grad")
                    ' Both unit flags are read from the radio buttons, so the pair stays
                    ' exclusive.
                    _isDegrees = IrbChangetoDegrees.Checked
                    _isRadians = IrbChangetoRadians.Checked

                    ' The series store X values in a fixed unit, so the dictionary is rebuilt
                    ' after the flags change. This also resets every series to hidden.
                    _directivityListWithPoints.Clear()


                    For Each richtWerte As Directivity In _ItemList.Items
                        _directivityListWithPoints.Add(richtWerte.Labeling.Name, GetDirectivityCoordinates(richtWerte))
                    Next

                Case NameOf(IrbXYPlot) 'RadioButton("XYPlot")
                    _isXYPlot = IrbXYPlot.Checked

                Case NameOf(IrbRadarplot) 'RadioButton("RADARPlot")
                    _isRadarplot = IrbRadarplot.Checked

                Case NameOf(cmbDirectivityList) 'ComboBox
                    ' Uses SelectItem, which leaves _SelectedIndex unchanged.
                    Call SelectItem(cmbDirectivityList.SelectedIndex)

                Case NameOf(ToggleXYPlot), NameOf(ToggleRadarplot) 'Ribbonbutton
                    _isXYPlot = ToggleXYPlot.Pressed
                    _isRadarplot = ToggleRadarplot.Pressed

                Case NameOf(ToggleRadians), NameOf(ToggleDegrees) 'Ribbonbutton
                    _isRadians = ToggleRadians.Pressed
                    _isDegrees = ToggleDegrees.Pressed


                    ' Same rebuild as for the radio buttons, driven by the ribbon toggle state
                    ' instead.
                    _directivityListWithPoints.Clear()

                    For Each richtWerte As Directivity In _ItemList.Items
                        _directivityListWithPoints.Add(richtWerte.Labeling.Name, GetDirectivityCoordinates(richtWerte))
                    Next

                Case Else
            End Select
            ' Runs for every case, including unmatched names, so every user change ends in a full
            ' redraw.
            Call RefreshControls()
        End With

    End Sub



End Class

End Namespace
