Namespace Editors
Partial Class RoseEditor
    Inherits ccEditorBase

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RoseEditor))
        Me.chtRose = New C1.Win.C1Chart.C1Chart()
        Me.inppanRose = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLabel = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpcmdEditNaming = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtAnnulusCount = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtSectorCount = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkShowGrid = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColorSystem = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColorScaleMin = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel16 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColorScaleMax = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel17 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColorScaleStep = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbRoseResolution = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkQuality = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkLegende = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkTitel = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkAnnulusGrid = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkSectorGrid = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkShowRoseChart = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkShowArrows = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkReversGroups = New C1.Win.C1InputPanel.InputCheckBox()
        Me.conContent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panRoseChart = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.panData = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdData = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCloseProperties = New C1.Win.C1Input.C1Button()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar2 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar2 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar3 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar3 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar4 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar4 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibTabRoseGraph = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpRibTabRoseGraphView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogDataTable = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogDataRose = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogRoseSettings = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribbutRedoRose = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpRibTabRoseGraphColors = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumColorMin = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumColorMax = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumColorStep = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribchkColorAutoScale = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcmbColorSystem = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribgrpRibTabRoseGraphOptions = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkQualityOutput = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkSectorRingLimits = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpRibTabRoseLegend = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbRoseLegend = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtxtLegendHeader = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribchkLegendHeader = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpRibTabRoseTitle = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtDiagramTitle = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribchkDiagramTitle = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpRoses = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkReverseRevolution = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribnumAdditionalRotation = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonTopToolBar5 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar5 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar6 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar6 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar7 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar7 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar8 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar8 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar9 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar9 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar10 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar10 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar11 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar11 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar12 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar12 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar13 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar13 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar14 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar14 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar15 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar15 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar16 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar16 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar17 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar17 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar18 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar18 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar19 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar19 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar20 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar20 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar21 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar21 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar22 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar22 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar23 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar23 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar24 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar24 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar25 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar25 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar26 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar26 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar27 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar27 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar28 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar28 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar29 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar29 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar30 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar30 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar31 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar31 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar32 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar32 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar33 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar33 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar34 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar34 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar35 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar35 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar36 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar36 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar37 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar37 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar38 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar38 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar39 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar39 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar40 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar40 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar41 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar41 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar42 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar42 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar43 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar43 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar44 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar44 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar45 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar45 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar46 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar46 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar47 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar47 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar48 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar48 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar49 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar49 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar50 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar50 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar51 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar51 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonTopToolBar52 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.RibbonBottomToolBar52 = New C1.Win.Ribbon.RibbonBottomToolBar()
        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panProperties.SuspendLayout()
        Me.panContent.SuspendLayout()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chtRose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inppanRose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conContent.SuspendLayout()
        Me.panRoseChart.SuspendLayout()
        Me.panData.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCloseProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'appRibbon
        '
        Me.appRibbon.Margin = New System.Windows.Forms.Padding(5)
        Me.appRibbon.Size = New System.Drawing.Size(1039, 143)
        Me.appRibbon.Tabs.Add(Me.RibTabRoseGraph)
        '
        'appRibbonMenu
        '
        Me.appRibbonMenu.LargeImage = CType(resources.GetObject("appRibbonMenu.LargeImage"), System.Drawing.Image)
        Me.appRibbonMenu.SmallImage = CType(resources.GetObject("appRibbonMenu.SmallImage"), System.Drawing.Image)
        '
        'conMain
        '
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.White
        Me.conMain.CollapsingCueColor = System.Drawing.Color.Black
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderHeight = 20
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 143)
        Me.conMain.Margin = New System.Windows.Forms.Padding(5)
        Me.conMain.Size = New System.Drawing.Size(1039, 521)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.SplitterWidth = 3
        Me.conMain.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.[False]
        '
        'panNavigation
        '
        Me.panNavigation.Height = 521
        Me.panNavigation.KeepRelativeSize = False
        Me.panNavigation.Location = New System.Drawing.Point(0, 20)
        Me.panNavigation.MinHeight = InputLabelWidth
        Me.panNavigation.MinWidth = InputLabelWidth
        Me.panNavigation.Size = New System.Drawing.Size(105, 501)
        Me.panNavigation.SizeRatio = 34.884R
        Me.panNavigation.Width = 105
        '
        'panProperties
        '
        Me.panProperties.Collapsible = True
        Me.panProperties.Controls.Add(Me.cmdCloseProperties)
        Me.panProperties.Controls.Add(Me.inppanRose)
        Me.panProperties.Height = 521
        Me.panProperties.KeepRelativeSize = False
        Me.panProperties.Location = New System.Drawing.Point(810, 20)
        Me.panProperties.MinHeight = InputLabelWidth
        Me.panProperties.MinWidth = InputLabelWidth
        Me.panProperties.Resizable = False
        Me.panProperties.Size = New System.Drawing.Size(229, 501)
        Me.panProperties.Width = 229
        '
        'panContent
        '
        Me.panContent.Controls.Add(Me.conContent)
        Me.panContent.Height = 521
        Me.panContent.KeepRelativeSize = False
        Me.panContent.Location = New System.Drawing.Point(108, 20)
        Me.panContent.MinHeight = InputLabelWidth
        Me.panContent.MinWidth = InputLabelWidth
        Me.panContent.Size = New System.Drawing.Size(699, 501)
        Me.panContent.SizeRatio = 100.0R
        Me.panContent.Width = 699
        '
        'chtRose
        '
        Me.chtRose.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.chtRose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.chtRose.Location = New System.Drawing.Point(0, 3)
        Me.chtRose.Name = "chtRose"
        Me.chtRose.PropBag = resources.GetString("chtRose.PropBag")
        Me.chtRose.Size = New System.Drawing.Size(361, 150)
        Me.chtRose.TabIndex = 0
        '
        'inppanRose
        '
        Me.inppanRose.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanRose.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanRose.Items.Add(Me.InputGroupHeader1)
        Me.inppanRose.Items.Add(Me.InputLabel9)
        Me.inppanRose.Items.Add(Me.inptxtLabel)
        Me.inppanRose.Items.Add(Me.inpcmdEditNaming)
        Me.inppanRose.Items.Add(Me.InputLabel1)
        Me.inppanRose.Items.Add(Me.inptxtAnnulusCount)
        Me.inppanRose.Items.Add(Me.InputLabel2)
        Me.inppanRose.Items.Add(Me.inptxtSectorCount)
        Me.inppanRose.Items.Add(Me.InputLabel11)
        Me.inppanRose.Items.Add(Me.inpchkShowGrid)
        Me.inppanRose.Items.Add(Me.InputGroupHeader2)
        Me.inppanRose.Items.Add(Me.InputLabel3)
        Me.inppanRose.Items.Add(Me.inpcmbColorSystem)
        Me.inppanRose.Items.Add(Me.InputLabel15)
        Me.inppanRose.Items.Add(Me.inpcmbColorScaleMin)
        Me.inppanRose.Items.Add(Me.InputLabel16)
        Me.inppanRose.Items.Add(Me.inpcmbColorScaleMax)
        Me.inppanRose.Items.Add(Me.InputLabel17)
        Me.inppanRose.Items.Add(Me.inpcmbColorScaleStep)
        Me.inppanRose.Items.Add(Me.InputGroupHeader4)
        Me.inppanRose.Items.Add(Me.InputLabel4)
        Me.inppanRose.Items.Add(Me.inpcmbRoseResolution)
        Me.inppanRose.Items.Add(Me.InputLabel5)
        Me.inppanRose.Items.Add(Me.inpchkQuality)
        Me.inppanRose.Items.Add(Me.InputLabel8)
        Me.inppanRose.Items.Add(Me.inpchkLegende)
        Me.inppanRose.Items.Add(Me.InputLabel10)
        Me.inppanRose.Items.Add(Me.inpchkTitel)
        Me.inppanRose.Items.Add(Me.InputLabel13)
        Me.inppanRose.Items.Add(Me.inpchkAnnulusGrid)
        Me.inppanRose.Items.Add(Me.InputLabel14)
        Me.inppanRose.Items.Add(Me.inpchkSectorGrid)
        Me.inppanRose.Items.Add(Me.InputLabel12)
        Me.inppanRose.Items.Add(Me.inpchkShowRoseChart)
        Me.inppanRose.Items.Add(Me.InputGroupHeader3)
        Me.inppanRose.Items.Add(Me.InputLabel6)
        Me.inppanRose.Items.Add(Me.inpchkShowArrows)
        Me.inppanRose.Items.Add(Me.InputLabel7)
        Me.inppanRose.Items.Add(Me.inpchkReversGroups)
        Me.inppanRose.Location = New System.Drawing.Point(0, 0)
        Me.inppanRose.Name = "inppanRose"
        Me.inppanRose.Size = New System.Drawing.Size(240, 474)
        Me.inppanRose.TabIndex = 0
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Daten"
        '
        'InputLabel9
        '
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "Label"
        '
        'inptxtLabel
        '
        Me.inptxtLabel.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtLabel.Name = "inptxtLabel"
        '
        'inpcmdEditNaming
        '
        Me.inpcmdEditNaming.Name = "inpcmdEditNaming"
        Me.inpcmdEditNaming.Text = "..."
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Ringe"
        '
        'inptxtAnnulusCount
        '
        Me.inptxtAnnulusCount.Name = "inptxtAnnulusCount"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Sektoren"
        '
        'inptxtSectorCount
        '
        Me.inptxtSectorCount.Name = "inptxtSectorCount"
        '
        'InputLabel11
        '
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = " "
        '
        'inpchkShowGrid
        '
        Me.inpchkShowGrid.Name = "inpchkShowGrid"
        Me.inpchkShowGrid.Text = "Datentabelle anzeigen"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Farbskala"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Farbsystem"
        '
        'inpcmbColorSystem
        '
        Me.inpcmbColorSystem.Name = "inpcmbColorSystem"
        '
        'InputLabel15
        '
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = "Minimalwert"
        '
        'inpcmbColorScaleMin
        '
        Me.inpcmbColorScaleMin.Name = "inpcmbColorScaleMin"
        '
        'InputLabel16
        '
        Me.InputLabel16.Name = "InputLabel16"
        Me.InputLabel16.Text = "Maximalwert"
        '
        'inpcmbColorScaleMax
        '
        Me.inpcmbColorScaleMax.Name = "inpcmbColorScaleMax"
        '
        'InputLabel17
        '
        Me.InputLabel17.Name = "InputLabel17"
        Me.InputLabel17.Text = "Schrittweite"
        '
        'inpcmbColorScaleStep
        '
        Me.inpcmbColorScaleStep.Name = "inpcmbColorScaleStep"
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Darstellungsoptionen"
        '
        'InputLabel4
        '
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Auflösung"
        '
        'inpcmbRoseResolution
        '
        Me.inpcmbRoseResolution.Name = "inpcmbRoseResolution"
        '
        'InputLabel5
        '
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = " "
        '
        'inpchkQuality
        '
        Me.inpchkQuality.Name = "inpchkQuality"
        Me.inpchkQuality.Text = "Antialias (langsam)"
        '
        'InputLabel8
        '
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = " "
        '
        'inpchkLegende
        '
        Me.inpchkLegende.Name = "inpchkLegende"
        Me.inpchkLegende.Text = "Legende anzeigen"
        '
        'InputLabel10
        '
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = " "
        '
        'inpchkTitel
        '
        Me.inpchkTitel.Name = "inpchkTitel"
        Me.inpchkTitel.Text = "Label als Titel anzeigen"
        '
        'InputLabel13
        '
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = " "
        '
        'inpchkAnnulusGrid
        '
        Me.inpchkAnnulusGrid.Name = "inpchkAnnulusGrid"
        Me.inpchkAnnulusGrid.Text = "Ringgrenzen anzeigen"
        '
        'InputLabel14
        '
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = " "
        '
        'inpchkSectorGrid
        '
        Me.inpchkSectorGrid.Name = "inpchkSectorGrid"
        Me.inpchkSectorGrid.Text = "Sektorgrenzen anzeigen"
        '
        'InputLabel12
        '
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = " "
        '
        'inpchkShowRoseChart
        '
        Me.inpchkShowRoseChart.Name = "inpchkShowRoseChart"
        Me.inpchkShowRoseChart.Text = "Rose anzeigen"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Kompass"
        '
        'InputLabel6
        '
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = " "
        '
        'inpchkShowArrows
        '
        Me.inpchkShowArrows.Name = "inpchkShowArrows"
        Me.inpchkShowArrows.Text = "Himmelsrichtungen"
        '
        'InputLabel7
        '
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = " "
        '
        'inpchkReversGroups
        '
        Me.inpchkReversGroups.Name = "inpchkReversGroups"
        Me.inpchkReversGroups.Text = "im Vordergrund"
        '
        'conContent
        '
        Me.conContent.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conContent.CollapsingAreaColor = System.Drawing.Color.White
        Me.conContent.CollapsingCueColor = System.Drawing.Color.Black
        Me.conContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conContent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conContent.HeaderForeColor = System.Drawing.Color.Black
        Me.conContent.HeaderHeight = 20
        Me.conContent.HeaderLineWidth = 1
        Me.conContent.Location = New System.Drawing.Point(0, 0)
        Me.conContent.Name = "conContent"
        Me.conContent.Panels.Add(Me.panRoseChart)
        Me.conContent.Panels.Add(Me.panData)
        Me.conContent.Size = New System.Drawing.Size(699, 501)
        Me.conContent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conContent.SplitterMovingColor = System.Drawing.Color.Black
        Me.conContent.SplitterWidth = 3
        Me.conContent.TabIndex = 1
        Me.conContent.UseParentVisualStyle = False
        '
        'panRoseChart
        '
        Me.panRoseChart.Controls.Add(Me.chtRose)
        Me.panRoseChart.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panRoseChart.Height = 501
        Me.panRoseChart.Location = New System.Drawing.Point(0, 20)
        Me.panRoseChart.Name = "panRoseChart"
        Me.panRoseChart.Size = New System.Drawing.Size(642, 481)
        Me.panRoseChart.SizeRatio = 92.308R
        Me.panRoseChart.TabIndex = 0
        Me.panRoseChart.Text = "Chart"
        Me.panRoseChart.Width = 642
        '
        'panData
        '
        Me.panData.Controls.Add(Me.grdData)
        Me.panData.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panData.Height = 501
        Me.panData.Location = New System.Drawing.Point(645, 20)
        Me.panData.Name = "panData"
        Me.panData.Size = New System.Drawing.Size(54, 481)
        Me.panData.TabIndex = 1
        Me.panData.Text = "Data"
        Me.panData.Width = 54
        '
        'grdData
        '
        Me.grdData.ColumnInfo = resources.GetString("grdData.ColumnInfo")
        Me.grdData.Location = New System.Drawing.Point(40, 47)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.DefaultSize = 18
        Me.grdData.Size = New System.Drawing.Size(322, 309)
        Me.grdData.TabIndex = 0
        '
        'cmdCloseProperties
        '
        Me.cmdCloseProperties.Location = New System.Drawing.Point(0, 480)
        Me.cmdCloseProperties.Name = "cmdCloseProperties"
        Me.cmdCloseProperties.Size = New System.Drawing.Size(239, 28)
        Me.cmdCloseProperties.TabIndex = 1
        Me.cmdCloseProperties.Text = "Schließen"
        Me.cmdCloseProperties.UseVisualStyleBackColor = True
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'RibbonBottomToolBar1
        '
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        '
        'RibbonTopToolBar2
        '
        Me.RibbonTopToolBar2.Name = "RibbonTopToolBar2"
        '
        'RibbonBottomToolBar2
        '
        Me.RibbonBottomToolBar2.Name = "RibbonBottomToolBar2"
        '
        'RibbonTopToolBar3
        '
        Me.RibbonTopToolBar3.Name = "RibbonTopToolBar3"
        '
        'RibbonBottomToolBar3
        '
        Me.RibbonBottomToolBar3.Name = "RibbonBottomToolBar3"
        '
        'RibbonTopToolBar4
        '
        Me.RibbonTopToolBar4.Name = "RibbonTopToolBar4"
        '
        'RibbonBottomToolBar4
        '
        Me.RibbonBottomToolBar4.Name = "RibbonBottomToolBar4"
        '
        'RibTabRoseGraph
        '
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRibTabRoseGraphView)
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRibTabRoseGraphColors)
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRibTabRoseGraphOptions)
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRibTabRoseLegend)
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRibTabRoseTitle)
        Me.RibTabRoseGraph.Groups.Add(Me.ribgrpRoses)
        Me.RibTabRoseGraph.Image = CType(resources.GetObject("RibTabRoseGraph.Image"), System.Drawing.Image)
        Me.RibTabRoseGraph.Name = "RibTabRoseGraph"
        Me.RibTabRoseGraph.Text = "Einstellungen"
        '
        'ribgrpRibTabRoseGraphView
        '
        Me.ribgrpRibTabRoseGraphView.Image = CType(resources.GetObject("ribgrpRibTabRoseGraphView.Image"), System.Drawing.Image)
        Me.ribgrpRibTabRoseGraphView.Items.Add(Me.ribtogDataTable)
        Me.ribgrpRibTabRoseGraphView.Items.Add(Me.ribtogDataRose)
        Me.ribgrpRibTabRoseGraphView.Items.Add(Me.ribtogRoseSettings)
        Me.ribgrpRibTabRoseGraphView.Items.Add(Me.ribbutRedoRose)
        Me.ribgrpRibTabRoseGraphView.Name = "ribgrpRibTabRoseGraphView"
        Me.ribgrpRibTabRoseGraphView.Text = "Ansicht"
        '
        'ribtogDataTable
        '
        Me.ribtogDataTable.LargeImage = CType(resources.GetObject("ribtogDataTable.LargeImage"), System.Drawing.Image)
        Me.ribtogDataTable.Name = "ribtogDataTable"
        Me.ribtogDataTable.SmallImage = CType(resources.GetObject("ribtogDataTable.SmallImage"), System.Drawing.Image)
        Me.ribtogDataTable.Text = "Tabelle"
        '
        'ribtogDataRose
        '
        Me.ribtogDataRose.LargeImage = CType(resources.GetObject("ribtogDataRose.LargeImage"), System.Drawing.Image)
        Me.ribtogDataRose.Name = "ribtogDataRose"
        Me.ribtogDataRose.SmallImage = CType(resources.GetObject("ribtogDataRose.SmallImage"), System.Drawing.Image)
        Me.ribtogDataRose.Text = "Rose"
        '
        'ribtogRoseSettings
        '
        Me.ribtogRoseSettings.LargeImage = CType(resources.GetObject("ribtogRoseSettings.LargeImage"), System.Drawing.Image)
        Me.ribtogRoseSettings.Name = "ribtogRoseSettings"
        Me.ribtogRoseSettings.SmallImage = CType(resources.GetObject("ribtogRoseSettings.SmallImage"), System.Drawing.Image)
        Me.ribtogRoseSettings.Text = "Eigenschaften"
        '
        'ribbutRedoRose
        '
        Me.ribbutRedoRose.LargeImage = CType(resources.GetObject("ribbutRedoRose.LargeImage"), System.Drawing.Image)
        Me.ribbutRedoRose.Name = "ribbutRedoRose"
        Me.ribbutRedoRose.SmallImage = CType(resources.GetObject("ribbutRedoRose.SmallImage"), System.Drawing.Image)
        Me.ribbutRedoRose.Text = "aktualisieren"
        '
        'ribgrpRibTabRoseGraphColors
        '
        Me.ribgrpRibTabRoseGraphColors.Image = CType(resources.GetObject("ribgrpRibTabRoseGraphColors.Image"), System.Drawing.Image)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.ribnumColorMin)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.ribnumColorMax)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.ribnumColorStep)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.ribchkColorAutoScale)
        Me.ribgrpRibTabRoseGraphColors.Items.Add(Me.ribcmbColorSystem)
        Me.ribgrpRibTabRoseGraphColors.Name = "ribgrpRibTabRoseGraphColors"
        Me.ribgrpRibTabRoseGraphColors.Text = "Farbskala"
        '
        'ribnumColorMin
        '
        Me.ribnumColorMin.GapBeforeTextArea = 8
        Me.ribnumColorMin.Label = "Minimalwert"
        Me.ribnumColorMin.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ribnumColorMin.Name = "ribnumColorMin"
        Me.ribnumColorMin.SmallImage = CType(resources.GetObject("ribnumColorMin.SmallImage"), System.Drawing.Image)
        Me.ribnumColorMin.TextAreaWidth = 30
        Me.ribnumColorMin.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'ribnumColorMax
        '
        Me.ribnumColorMax.GapBeforeTextArea = 5
        Me.ribnumColorMax.Label = "Maximalwert"
        Me.ribnumColorMax.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.ribnumColorMax.Name = "ribnumColorMax"
        Me.ribnumColorMax.SmallImage = CType(resources.GetObject("ribnumColorMax.SmallImage"), System.Drawing.Image)
        Me.ribnumColorMax.TextAreaWidth = 30
        Me.ribnumColorMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'ribnumColorStep
        '
        Me.ribnumColorStep.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ribnumColorStep.Label = "Klassenbreite"
        Me.ribnumColorStep.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ribnumColorStep.Name = "ribnumColorStep"
        Me.ribnumColorStep.SmallImage = CType(resources.GetObject("ribnumColorStep.SmallImage"), System.Drawing.Image)
        Me.ribnumColorStep.TextAreaWidth = 30
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribchkColorAutoScale
        '
        Me.ribchkColorAutoScale.Checked = True
        Me.ribchkColorAutoScale.Name = "ribchkColorAutoScale"
        Me.ribchkColorAutoScale.SmallImage = CType(resources.GetObject("ribchkColorAutoScale.SmallImage"), System.Drawing.Image)
        Me.ribchkColorAutoScale.Text = "automatisch skalieren"
        '
        'ribcmbColorSystem
        '
        Me.ribcmbColorSystem.GapBeforeTextArea = 30
        Me.ribcmbColorSystem.Label = "System"
        Me.ribcmbColorSystem.Name = "ribcmbColorSystem"
        Me.ribcmbColorSystem.SmallImage = CType(resources.GetObject("ribcmbColorSystem.SmallImage"), System.Drawing.Image)
        Me.ribcmbColorSystem.TextAreaWidth = 60
        '
        'ribgrpRibTabRoseGraphOptions
        '
        Me.ribgrpRibTabRoseGraphOptions.Image = CType(resources.GetObject("ribgrpRibTabRoseGraphOptions.Image"), System.Drawing.Image)
        Me.ribgrpRibTabRoseGraphOptions.Items.Add(Me.ribchkQualityOutput)
        Me.ribgrpRibTabRoseGraphOptions.Items.Add(Me.ribchkSectorRingLimits)
        Me.ribgrpRibTabRoseGraphOptions.Name = "ribgrpRibTabRoseGraphOptions"
        Me.ribgrpRibTabRoseGraphOptions.Text = "Anzeigeoptionen"
        '
        'ribchkQualityOutput
        '
        Me.ribchkQualityOutput.Name = "ribchkQualityOutput"
        Me.ribchkQualityOutput.SmallImage = CType(resources.GetObject("ribchkQualityOutput.SmallImage"), System.Drawing.Image)
        Me.ribchkQualityOutput.Text = "Hohe Anzeigequalität"
        '
        'ribchkSectorRingLimits
        '
        Me.ribchkSectorRingLimits.Name = "ribchkSectorRingLimits"
        Me.ribchkSectorRingLimits.SmallImage = CType(resources.GetObject("ribchkSectorRingLimits.SmallImage"), System.Drawing.Image)
        Me.ribchkSectorRingLimits.Text = "Klassengrenzen"
        '
        'ribgrpRibTabRoseLegend
        '
        Me.ribgrpRibTabRoseLegend.Image = CType(resources.GetObject("ribgrpRibTabRoseLegend.Image"), System.Drawing.Image)
        Me.ribgrpRibTabRoseLegend.Items.Add(Me.ribcmbRoseLegend)
        Me.ribgrpRibTabRoseLegend.Items.Add(Me.ribtxtLegendHeader)
        Me.ribgrpRibTabRoseLegend.Items.Add(Me.ribchkLegendHeader)
        Me.ribgrpRibTabRoseLegend.Name = "ribgrpRibTabRoseLegend"
        Me.ribgrpRibTabRoseLegend.Text = "Legende"
        '
        'ribcmbRoseLegend
        '
        Me.ribcmbRoseLegend.GapBeforeTextArea = 19
        Me.ribcmbRoseLegend.Label = "Position"
        Me.ribcmbRoseLegend.Name = "ribcmbRoseLegend"
        Me.ribcmbRoseLegend.SmallImage = CType(resources.GetObject("ribcmbRoseLegend.SmallImage"), System.Drawing.Image)
        Me.ribcmbRoseLegend.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ribcmbRoseLegend.TextAreaWidth = 86
        '
        'ribtxtLegendHeader
        '
        Me.ribtxtLegendHeader.GapBeforeTextArea = 5
        Me.ribtxtLegendHeader.Label = "Überschrift"
        Me.ribtxtLegendHeader.Name = "ribtxtLegendHeader"
        Me.ribtxtLegendHeader.SmallImage = CType(resources.GetObject("ribtxtLegendHeader.SmallImage"), System.Drawing.Image)
        Me.ribtxtLegendHeader.TextAreaWidth = 99
        '
        'ribchkLegendHeader
        '
        Me.ribchkLegendHeader.Name = "ribchkLegendHeader"
        Me.ribchkLegendHeader.SmallImage = CType(resources.GetObject("ribchkLegendHeader.SmallImage"), System.Drawing.Image)
        Me.ribchkLegendHeader.Text = "Überschrift anzeigen"
        '
        'ribgrpRibTabRoseTitle
        '
        Me.ribgrpRibTabRoseTitle.Image = CType(resources.GetObject("ribgrpRibTabRoseTitle.Image"), System.Drawing.Image)
        Me.ribgrpRibTabRoseTitle.Items.Add(Me.ribtxtDiagramTitle)
        Me.ribgrpRibTabRoseTitle.Items.Add(Me.ribchkDiagramTitle)
        Me.ribgrpRibTabRoseTitle.Name = "ribgrpRibTabRoseTitle"
        Me.ribgrpRibTabRoseTitle.Text = "Diagrammtitel"
        '
        'ribtxtDiagramTitle
        '
        Me.ribtxtDiagramTitle.Label = "Titel"
        Me.ribtxtDiagramTitle.Name = "ribtxtDiagramTitle"
        Me.ribtxtDiagramTitle.SmallImage = CType(resources.GetObject("ribtxtDiagramTitle.SmallImage"), System.Drawing.Image)
        Me.ribtxtDiagramTitle.TextAreaWidth = 85
        '
        'ribchkDiagramTitle
        '
        Me.ribchkDiagramTitle.Checked = True
        Me.ribchkDiagramTitle.Name = "ribchkDiagramTitle"
        Me.ribchkDiagramTitle.SmallImage = CType(resources.GetObject("ribchkDiagramTitle.SmallImage"), System.Drawing.Image)
        Me.ribchkDiagramTitle.Text = "Titel anzeigen"
        '
        'ribgrpRoses
        '
        Me.ribgrpRoses.Items.Add(Me.ribchkReverseRevolution)
        Me.ribgrpRoses.Items.Add(Me.ribnumAdditionalRotation)
        Me.ribgrpRoses.Name = "ribgrpRoses"
        Me.ribgrpRoses.Text = "Rosen"
        '
        'ribchkReverseRevolution
        '
        Me.ribchkReverseRevolution.Name = "ribchkReverseRevolution"
        Me.ribchkReverseRevolution.Text = "Drehrichtung umkehren"
        '
        'ribnumAdditionalRotation
        '
        Me.ribnumAdditionalRotation.CurrencySymbol = "°"
        Me.ribnumAdditionalRotation.DecimalPlaces = 0
        Me.ribnumAdditionalRotation.Format = "c"
        Me.ribnumAdditionalRotation.Label = "Vordrehung"
        Me.ribnumAdditionalRotation.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.ribnumAdditionalRotation.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.ribnumAdditionalRotation.Name = "ribnumAdditionalRotation"
        Me.ribnumAdditionalRotation.TextAreaWidth = 40
        '
        'RibbonTopToolBar5
        '
        Me.RibbonTopToolBar5.Name = "RibbonTopToolBar5"
        '
        'RibbonBottomToolBar5
        '
        Me.RibbonBottomToolBar5.Name = "RibbonBottomToolBar5"
        '
        'RibbonTopToolBar6
        '
        Me.RibbonTopToolBar6.Name = "RibbonTopToolBar6"
        '
        'RibbonBottomToolBar6
        '
        Me.RibbonBottomToolBar6.Name = "RibbonBottomToolBar6"
        '
        'RibbonTopToolBar7
        '
        Me.RibbonTopToolBar7.Name = "RibbonTopToolBar7"
        '
        'RibbonBottomToolBar7
        '
        Me.RibbonBottomToolBar7.Name = "RibbonBottomToolBar7"
        '
        'RibbonTopToolBar8
        '
        Me.RibbonTopToolBar8.Name = "RibbonTopToolBar8"
        '
        'RibbonBottomToolBar8
        '
        Me.RibbonBottomToolBar8.Name = "RibbonBottomToolBar8"
        '
        'RibbonTopToolBar9
        '
        Me.RibbonTopToolBar9.Name = "RibbonTopToolBar9"
        '
        'RibbonBottomToolBar9
        '
        Me.RibbonBottomToolBar9.Name = "RibbonBottomToolBar9"
        '
        'RibbonTopToolBar10
        '
        Me.RibbonTopToolBar10.Name = "RibbonTopToolBar10"
        '
        'RibbonBottomToolBar10
        '
        Me.RibbonBottomToolBar10.Name = "RibbonBottomToolBar10"
        '
        'RibbonTopToolBar11
        '
        Me.RibbonTopToolBar11.Name = "RibbonTopToolBar11"
        '
        'RibbonBottomToolBar11
        '
        Me.RibbonBottomToolBar11.Name = "RibbonBottomToolBar11"
        '
        'RibbonTopToolBar12
        '
        Me.RibbonTopToolBar12.Name = "RibbonTopToolBar12"
        '
        'RibbonBottomToolBar12
        '
        Me.RibbonBottomToolBar12.Name = "RibbonBottomToolBar12"
        '
        'RibbonTopToolBar13
        '
        Me.RibbonTopToolBar13.Name = "RibbonTopToolBar13"
        '
        'RibbonBottomToolBar13
        '
        Me.RibbonBottomToolBar13.Name = "RibbonBottomToolBar13"
        '
        'RibbonTopToolBar14
        '
        Me.RibbonTopToolBar14.Name = "RibbonTopToolBar14"
        '
        'RibbonBottomToolBar14
        '
        Me.RibbonBottomToolBar14.Name = "RibbonBottomToolBar14"
        '
        'RibbonTopToolBar15
        '
        Me.RibbonTopToolBar15.Name = "RibbonTopToolBar15"
        '
        'RibbonBottomToolBar15
        '
        Me.RibbonBottomToolBar15.Name = "RibbonBottomToolBar15"
        '
        'RibbonTopToolBar16
        '
        Me.RibbonTopToolBar16.Name = "RibbonTopToolBar16"
        '
        'RibbonBottomToolBar16
        '
        Me.RibbonBottomToolBar16.Name = "RibbonBottomToolBar16"
        '
        'RibbonTopToolBar17
        '
        Me.RibbonTopToolBar17.Name = "RibbonTopToolBar17"
        '
        'RibbonBottomToolBar17
        '
        Me.RibbonBottomToolBar17.Name = "RibbonBottomToolBar17"
        '
        'RibbonTopToolBar18
        '
        Me.RibbonTopToolBar18.Name = "RibbonTopToolBar18"
        '
        'RibbonBottomToolBar18
        '
        Me.RibbonBottomToolBar18.Name = "RibbonBottomToolBar18"
        '
        'RibbonTopToolBar19
        '
        Me.RibbonTopToolBar19.Name = "RibbonTopToolBar19"
        '
        'RibbonBottomToolBar19
        '
        Me.RibbonBottomToolBar19.Name = "RibbonBottomToolBar19"
        '
        'RibbonTopToolBar20
        '
        Me.RibbonTopToolBar20.Name = "RibbonTopToolBar20"
        '
        'RibbonBottomToolBar20
        '
        Me.RibbonBottomToolBar20.Name = "RibbonBottomToolBar20"
        '
        'RibbonTopToolBar21
        '
        Me.RibbonTopToolBar21.Name = "RibbonTopToolBar21"
        '
        'RibbonBottomToolBar21
        '
        Me.RibbonBottomToolBar21.Name = "RibbonBottomToolBar21"
        '
        'RibbonTopToolBar22
        '
        Me.RibbonTopToolBar22.Name = "RibbonTopToolBar22"
        '
        'RibbonBottomToolBar22
        '
        Me.RibbonBottomToolBar22.Name = "RibbonBottomToolBar22"
        '
        'RibbonTopToolBar23
        '
        Me.RibbonTopToolBar23.Name = "RibbonTopToolBar23"
        '
        'RibbonBottomToolBar23
        '
        Me.RibbonBottomToolBar23.Name = "RibbonBottomToolBar23"
        '
        'RibbonTopToolBar24
        '
        Me.RibbonTopToolBar24.Name = "RibbonTopToolBar24"
        '
        'RibbonBottomToolBar24
        '
        Me.RibbonBottomToolBar24.Name = "RibbonBottomToolBar24"
        '
        'RibbonTopToolBar25
        '
        Me.RibbonTopToolBar25.Name = "RibbonTopToolBar25"
        '
        'RibbonBottomToolBar25
        '
        Me.RibbonBottomToolBar25.Name = "RibbonBottomToolBar25"
        '
        'RibbonTopToolBar26
        '
        Me.RibbonTopToolBar26.Name = "RibbonTopToolBar26"
        '
        'RibbonBottomToolBar26
        '
        Me.RibbonBottomToolBar26.Name = "RibbonBottomToolBar26"
        '
        'RibbonTopToolBar27
        '
        Me.RibbonTopToolBar27.Name = "RibbonTopToolBar27"
        '
        'RibbonBottomToolBar27
        '
        Me.RibbonBottomToolBar27.Name = "RibbonBottomToolBar27"
        '
        'RibbonTopToolBar28
        '
        Me.RibbonTopToolBar28.Name = "RibbonTopToolBar28"
        '
        'RibbonBottomToolBar28
        '
        Me.RibbonBottomToolBar28.Name = "RibbonBottomToolBar28"
        '
        'RibbonTopToolBar29
        '
        Me.RibbonTopToolBar29.Name = "RibbonTopToolBar29"
        '
        'RibbonBottomToolBar29
        '
        Me.RibbonBottomToolBar29.Name = "RibbonBottomToolBar29"
        '
        'RibbonTopToolBar30
        '
        Me.RibbonTopToolBar30.Name = "RibbonTopToolBar30"
        '
        'RibbonBottomToolBar30
        '
        Me.RibbonBottomToolBar30.Name = "RibbonBottomToolBar30"
        '
        'RibbonTopToolBar31
        '
        Me.RibbonTopToolBar31.Name = "RibbonTopToolBar31"
        '
        'RibbonBottomToolBar31
        '
        Me.RibbonBottomToolBar31.Name = "RibbonBottomToolBar31"
        '
        'RibbonTopToolBar32
        '
        Me.RibbonTopToolBar32.Name = "RibbonTopToolBar32"
        '
        'RibbonBottomToolBar32
        '
        Me.RibbonBottomToolBar32.Name = "RibbonBottomToolBar32"
        '
        'RibbonTopToolBar33
        '
        Me.RibbonTopToolBar33.Name = "RibbonTopToolBar33"
        '
        'RibbonBottomToolBar33
        '
        Me.RibbonBottomToolBar33.Name = "RibbonBottomToolBar33"
        '
        'RibbonTopToolBar34
        '
        Me.RibbonTopToolBar34.Name = "RibbonTopToolBar34"
        '
        'RibbonBottomToolBar34
        '
        Me.RibbonBottomToolBar34.Name = "RibbonBottomToolBar34"
        '
        'RibbonTopToolBar35
        '
        Me.RibbonTopToolBar35.Name = "RibbonTopToolBar35"
        '
        'RibbonBottomToolBar35
        '
        Me.RibbonBottomToolBar35.Name = "RibbonBottomToolBar35"
        '
        'RibbonTopToolBar36
        '
        Me.RibbonTopToolBar36.Name = "RibbonTopToolBar36"
        '
        'RibbonBottomToolBar36
        '
        Me.RibbonBottomToolBar36.Name = "RibbonBottomToolBar36"
        '
        'RibbonTopToolBar37
        '
        Me.RibbonTopToolBar37.Name = "RibbonTopToolBar37"
        '
        'RibbonBottomToolBar37
        '
        Me.RibbonBottomToolBar37.Name = "RibbonBottomToolBar37"
        '
        'RibbonTopToolBar38
        '
        Me.RibbonTopToolBar38.Name = "RibbonTopToolBar38"
        '
        'RibbonBottomToolBar38
        '
        Me.RibbonBottomToolBar38.Name = "RibbonBottomToolBar38"
        '
        'RibbonTopToolBar39
        '
        Me.RibbonTopToolBar39.Name = "RibbonTopToolBar39"
        '
        'RibbonBottomToolBar39
        '
        Me.RibbonBottomToolBar39.Name = "RibbonBottomToolBar39"
        '
        'RibbonTopToolBar40
        '
        Me.RibbonTopToolBar40.Name = "RibbonTopToolBar40"
        '
        'RibbonBottomToolBar40
        '
        Me.RibbonBottomToolBar40.Name = "RibbonBottomToolBar40"
        '
        'RibbonTopToolBar41
        '
        Me.RibbonTopToolBar41.Name = "RibbonTopToolBar41"
        '
        'RibbonBottomToolBar41
        '
        Me.RibbonBottomToolBar41.Name = "RibbonBottomToolBar41"
        '
        'RibbonTopToolBar42
        '
        Me.RibbonTopToolBar42.Name = "RibbonTopToolBar42"
        '
        'RibbonBottomToolBar42
        '
        Me.RibbonBottomToolBar42.Name = "RibbonBottomToolBar42"
        '
        'RibbonTopToolBar43
        '
        Me.RibbonTopToolBar43.Name = "RibbonTopToolBar43"
        '
        'RibbonBottomToolBar43
        '
        Me.RibbonBottomToolBar43.Name = "RibbonBottomToolBar43"
        '
        'RibbonTopToolBar44
        '
        Me.RibbonTopToolBar44.Name = "RibbonTopToolBar44"
        '
        'RibbonBottomToolBar44
        '
        Me.RibbonBottomToolBar44.Name = "RibbonBottomToolBar44"
        '
        'RibbonTopToolBar45
        '
        Me.RibbonTopToolBar45.Name = "RibbonTopToolBar45"
        '
        'RibbonBottomToolBar45
        '
        Me.RibbonBottomToolBar45.Name = "RibbonBottomToolBar45"
        '
        'RibbonTopToolBar46
        '
        Me.RibbonTopToolBar46.Name = "RibbonTopToolBar46"
        '
        'RibbonBottomToolBar46
        '
        Me.RibbonBottomToolBar46.Name = "RibbonBottomToolBar46"
        '
        'RibbonTopToolBar47
        '
        Me.RibbonTopToolBar47.Name = "RibbonTopToolBar47"
        '
        'RibbonBottomToolBar47
        '
        Me.RibbonBottomToolBar47.Name = "RibbonBottomToolBar47"
        '
        'RibbonTopToolBar48
        '
        Me.RibbonTopToolBar48.Name = "RibbonTopToolBar48"
        '
        'RibbonBottomToolBar48
        '
        Me.RibbonBottomToolBar48.Name = "RibbonBottomToolBar48"
        '
        'RibbonTopToolBar49
        '
        Me.RibbonTopToolBar49.Name = "RibbonTopToolBar49"
        '
        'RibbonBottomToolBar49
        '
        Me.RibbonBottomToolBar49.Name = "RibbonBottomToolBar49"
        '
        'RibbonTopToolBar50
        '
        Me.RibbonTopToolBar50.Name = "RibbonTopToolBar50"
        '
        'RibbonBottomToolBar50
        '
        Me.RibbonBottomToolBar50.Name = "RibbonBottomToolBar50"
        '
        'RibbonTopToolBar51
        '
        Me.RibbonTopToolBar51.Name = "RibbonTopToolBar51"
        '
        'RibbonBottomToolBar51
        '
        Me.RibbonBottomToolBar51.Name = "RibbonBottomToolBar51"
        '
        'RibbonTopToolBar52
        '
        Me.RibbonTopToolBar52.Name = "RibbonTopToolBar52"
        '
        'RibbonBottomToolBar52
        '
        Me.RibbonBottomToolBar52.Name = "RibbonBottomToolBar52"
        '
        'RoseEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1039, 664)
        Me.Margin = New System.Windows.Forms.Padding(9)
        Me.Name = "RoseEditor"
        Me.Text = "Rose"
        CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panProperties.ResumeLayout(False)
        Me.panContent.ResumeLayout(False)
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chtRose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inppanRose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conContent.ResumeLayout(False)
        Me.panRoseChart.ResumeLayout(False)
        Me.panData.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCloseProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
