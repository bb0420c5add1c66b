Imports System.ComponentModel
Imports C1.Win
Imports C1.Win.Ribbon
Imports C1.Win.C1List
Imports C1.Win.C1SplitContainer
Imports C1.Win.C1Chart
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Input

Partial Class ChartDialog
    Inherits ccBaseRibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChartDialog))
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribbutOutputToFile = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabFileExport = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpOutputCommand = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutOutputToClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpExportSize = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogOutputSize8 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogOutputSize16 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogOutputSize24 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpResolution = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtog96dpi = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtog300dpi = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtog600dpi = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpExportFormat = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogOutputFormatPortrait = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogOutputFormatSquare = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogOutputFormatLandscape = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpFile = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkFilenameSelection = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribbutOutputSelectFilename = New C1.Win.Ribbon.RibbonButton()
        Me.ribtxtOutputFilename = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtabAxis = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpAxesView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogAxesVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisNaming = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonAxisFont = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolAxis = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumAxisFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribtxtAxisText = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonToolBar1 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogAxisTitleVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisScaling = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumAxisMin = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumAxisMax = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutAxisCalcScaling = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAxisMajorGrid = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMajorTicks = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMajorVisible = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMajorGrid = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisGridMinor = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMinorTicks = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMinorVisible = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMinorGrid = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisLabel = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisLabels = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtabAxis1 = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpAxesView1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogAxesVisible1 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisNaming1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming1 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonAxisFont1 = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolAxis1 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumAxisFontSize1 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribtxtAxisText1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonToolBar11 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator11 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogAxisTitleVisible1 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisScaling1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumAxisMin1 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumAxisMax1 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator31 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutAxisCalcScaling1 = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAxisMajorGrid1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMajorTicks1 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMajorVisible1 = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMajorGrid1 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisGridMinor1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMinorTicks1 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMinorVisible1 = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMinorGrid1 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisLabel1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisLabels1 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtabAxis2 = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpAxesView2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogAxesVisible2 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisNaming2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming2 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonAxisFont2 = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolAxis2 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumAxisFontSize2 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribtxtAxisText2 = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonToolBar12 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator12 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogAxisTitleVisible2 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAxisScaling2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumAxisMin2 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumAxisMax2 = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator32 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutAxisCalcScaling2 = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAxisMajorGrid2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMajorTicks2 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMajorVisible2 = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMajorGrid2 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisGridMinor2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisMinorTicks2 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkAxisGridMinorVisible2 = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcolAxisMinorGrid2 = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribgrpAxisLabel2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAxisLabels2 = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtabSeries = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpDataSeriesSelection = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbDataSeriesSelect = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtogViewCurrentSeries = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpDataSeriesCurrent = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogDataSeriesSeriesVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator7 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtDataSeriesLegendLabel = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribchkDataSeriesLegendVisible = New C1.Win.Ribbon.RibbonCheckBox()
        Me.RibbonToolBar5 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonToolBar51 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonToolBar52 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator6 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel4 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel41 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel42 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutDataSeriesLineColor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDataSeriesSymbolColor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDataSeriesAreaColor = New C1.Win.Ribbon.RibbonButton()
        Me.riblblDataSeriesLineColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblDataSeriesSymbolColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblDataSeriesAreaColor = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutDataSeriesLineColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDataSeriesSymbolColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDataSeriesAreaColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator8 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel5 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel6 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel7 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribnumDataseriesLineWidth = New C1.Win.Ribbon.RibbonNumericBox()
        Me.riblblDataseriesLinePattern = New C1.Win.Ribbon.RibbonLabel()
        Me.ribnumDataseriesSymbolsize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribbutDataSeriesLinePatternEditor = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator5 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribcmbDataSeriesSymbol = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribtabChartArea = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpAreaGeneral = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogAreaPlotAreaVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpAreaBackground = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonToolBar2 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribbutAreaHatchPicture = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaHatchEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribchkAreaApplyHatch = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpAreaFrame = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkAreaBoxed = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpAreaColors = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonLabel1 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel2 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel3 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutAreaForeColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColor2Image = New C1.Win.Ribbon.RibbonButton()
        Me.riblblAreaForeColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblAreaBackColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblAreaBack2Color = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutAreaForeColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColor2Editor = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAreaColorSystem = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbAreaColorGeneration = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribgrpAxisNaming21 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming21 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonLegend = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolLegend = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumLegendFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonToolBar3 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribtogLegendLeft = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogLegendTop = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogLegendBottom = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogLegendRight = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogLegendReversed = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonToolBar121 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator121 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogLegendVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtabDiagram = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpHeader = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming3 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonHeader = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolHeader = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumHeaderFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribtxtHeader = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonToolBar13 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator13 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogHeaderVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpFooter = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtolAxisNaming31 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonFooter = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribcolFooter = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribnumFooterFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribtxtFooter = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonToolBar131 = New C1.Win.Ribbon.RibbonToolBar()
        Me.RibbonSeparator131 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogFooterVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpDiagramBackground = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonToolBar4 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribbutDiagramBackcolor = New C1.Win.Ribbon.RibbonButton()
        Me.riblblDiagramBackcolor = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutDiagramColorSelect = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAnnotations = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutAnnotations = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabLayout = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpLayoutGeneral = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLayoutReset = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLayoutApplyToOriginal = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLayoutAnnotiations = New C1.Win.Ribbon.RibbonButton()
        Me.ribchkShowPreview = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpLayoutWord = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLayoutWordStandard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLayoutWordColumn8 = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpLayoutWord1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLayoutPowerPointStandard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLayoutPowerPointElribex = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpLayoutFile = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLayoutLoad = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLayoutSaveFile = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panGraph = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.chtChart = New C1.Win.C1Chart.C1Chart()
        Me.panPreview = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.butPreview = New C1.Win.C1Input.C1Button()
        Me.panProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conProperties = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panInputPanel = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.panInfo = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.ribtogAxisTextVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonToggleButton1 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.timSeriesShow = New System.Windows.Forms.Timer(Me.components)
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panGraph.SuspendLayout()
        CType(Me.chtChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPreview.SuspendLayout()
        CType(Me.butPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panProperties.SuspendLayout()
        CType(Me.conProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1682, 218)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabFileExport)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabAxis)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabAxis1)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabAxis2)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabSeries)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabChartArea)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabDiagram)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabLayout)
        Me.ThemeController.SetTheme(Me.C1Ribbon1, "(default)")
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        '
        'RibbonBottomToolBar1
        '
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'RibbonQat1
        '
        Me.RibbonQat1.ItemLinks.Add(Me.ribbutOutputToFile)
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'ribbutOutputToFile
        '
        CType(Me.ribbutOutputToFile, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutOutputToFile.LargeImage"), System.Drawing.Image)
        Me.ribbutOutputToFile.Name = "ribbutOutputToFile"
        Me.ribbutOutputToFile.Text = "Datei"
        '
        'ribtabFileExport
        '
        Me.ribtabFileExport.Groups.Add(Me.ribgrpOutputCommand)
        Me.ribtabFileExport.Groups.Add(Me.ribgrpExportSize)
        Me.ribtabFileExport.Groups.Add(Me.ribgrpResolution)
        Me.ribtabFileExport.Groups.Add(Me.ribgrpExportFormat)
        Me.ribtabFileExport.Groups.Add(Me.ribgrpFile)
        Me.ribtabFileExport.Image = CType(resources.GetObject("ribtabFileExport.Image"), System.Drawing.Image)
        Me.ribtabFileExport.Name = "ribtabFileExport"
        Me.ribtabFileExport.Text = "Export"
        '
        'ribgrpOutputCommand
        '
        Me.ribgrpOutputCommand.Items.Add(Me.ribbutOutputToFile)
        Me.ribgrpOutputCommand.Items.Add(Me.ribbutOutputToClipboard)
        Me.ribgrpOutputCommand.Name = "ribgrpOutputCommand"
        Me.ribgrpOutputCommand.Text = "Ausgabe"
        '
        'ribbutOutputToClipboard
        '
        CType(Me.ribbutOutputToClipboard, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutOutputToClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutOutputToClipboard.Name = "ribbutOutputToClipboard"
        CType(Me.ribbutOutputToClipboard, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutOutputToClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutOutputToClipboard.Text = "Zwischenablage"
        '
        'ribgrpExportSize
        '
        Me.ribgrpExportSize.Items.Add(Me.ribtogOutputSize8)
        Me.ribgrpExportSize.Items.Add(Me.ribtogOutputSize16)
        Me.ribgrpExportSize.Items.Add(Me.ribtogOutputSize24)
        Me.ribgrpExportSize.Name = "ribgrpExportSize"
        Me.ribgrpExportSize.Text = "Größe"
        '
        'ribtogOutputSize8
        '
        Me.ribtogOutputSize8.Name = "ribtogOutputSize8"
        CType(Me.ribtogOutputSize8, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputSize8.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputSize8.Text = "8 cm breit"
        Me.ribtogOutputSize8.ToggleGroupName = "Size"
        '
        'ribtogOutputSize16
        '
        Me.ribtogOutputSize16.Name = "ribtogOutputSize16"
        Me.ribtogOutputSize16.Pressed = True
        CType(Me.ribtogOutputSize16, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputSize16.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputSize16.Text = "16 cm breit"
        Me.ribtogOutputSize16.ToggleGroupName = "Size"
        '
        'ribtogOutputSize24
        '
        Me.ribtogOutputSize24.Name = "ribtogOutputSize24"
        CType(Me.ribtogOutputSize24, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputSize24.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputSize24.Text = "22 cm breit"
        Me.ribtogOutputSize24.ToggleGroupName = "Size"
        '
        'ribgrpResolution
        '
        Me.ribgrpResolution.Items.Add(Me.ribtog96dpi)
        Me.ribgrpResolution.Items.Add(Me.ribtog300dpi)
        Me.ribgrpResolution.Items.Add(Me.ribtog600dpi)
        Me.ribgrpResolution.Name = "ribgrpResolution"
        Me.ribgrpResolution.Text = "Auflösung"
        '
        'ribtog96dpi
        '
        Me.ribtog96dpi.Name = "ribtog96dpi"
        CType(Me.ribtog96dpi, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtog96dpi.SmallImage"), System.Drawing.Image)
        Me.ribtog96dpi.Text = "96 dpi"
        Me.ribtog96dpi.ToggleGroupName = "Resolution"
        '
        'ribtog300dpi
        '
        Me.ribtog300dpi.Name = "ribtog300dpi"
        Me.ribtog300dpi.Pressed = True
        CType(Me.ribtog300dpi, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtog300dpi.SmallImage"), System.Drawing.Image)
        Me.ribtog300dpi.Text = "300 dpi"
        Me.ribtog300dpi.ToggleGroupName = "Resolution"
        '
        'ribtog600dpi
        '
        Me.ribtog600dpi.Name = "ribtog600dpi"
        CType(Me.ribtog600dpi, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtog600dpi.SmallImage"), System.Drawing.Image)
        Me.ribtog600dpi.Text = "600 dpi"
        Me.ribtog600dpi.ToggleGroupName = "Resolution"
        '
        'ribgrpExportFormat
        '
        Me.ribgrpExportFormat.Items.Add(Me.ribtogOutputFormatPortrait)
        Me.ribgrpExportFormat.Items.Add(Me.ribtogOutputFormatSquare)
        Me.ribgrpExportFormat.Items.Add(Me.ribtogOutputFormatLandscape)
        Me.ribgrpExportFormat.Name = "ribgrpExportFormat"
        Me.ribgrpExportFormat.Text = "Format"
        '
        'ribtogOutputFormatPortrait
        '
        Me.ribtogOutputFormatPortrait.Name = "ribtogOutputFormatPortrait"
        CType(Me.ribtogOutputFormatPortrait, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputFormatPortrait.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputFormatPortrait.Text = "hoch"
        Me.ribtogOutputFormatPortrait.ToggleGroupName = "Format"
        '
        'ribtogOutputFormatSquare
        '
        Me.ribtogOutputFormatSquare.Name = "ribtogOutputFormatSquare"
        CType(Me.ribtogOutputFormatSquare, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputFormatSquare.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputFormatSquare.Text = "quadratisch"
        Me.ribtogOutputFormatSquare.ToggleGroupName = "Format"
        '
        'ribtogOutputFormatLandscape
        '
        Me.ribtogOutputFormatLandscape.Name = "ribtogOutputFormatLandscape"
        Me.ribtogOutputFormatLandscape.Pressed = True
        CType(Me.ribtogOutputFormatLandscape, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogOutputFormatLandscape.SmallImage"), System.Drawing.Image)
        Me.ribtogOutputFormatLandscape.Text = "breit"
        Me.ribtogOutputFormatLandscape.ToggleGroupName = "Format"
        '
        'ribgrpFile
        '
        Me.ribgrpFile.HasLauncherButton = True
        Me.ribgrpFile.Items.Add(Me.ribchkFilenameSelection)
        Me.ribgrpFile.Items.Add(Me.ribbutOutputSelectFilename)
        Me.ribgrpFile.Items.Add(Me.ribtxtOutputFilename)
        Me.ribgrpFile.Name = "ribgrpFile"
        Me.ribgrpFile.Text = "Dateiname"
        '
        'ribchkFilenameSelection
        '
        Me.ribchkFilenameSelection.Name = "ribchkFilenameSelection"
        Me.ribchkFilenameSelection.Text = "automatischer Dateiname"
        '
        'ribbutOutputSelectFilename
        '
        Me.ribbutOutputSelectFilename.Name = "ribbutOutputSelectFilename"
        CType(Me.ribbutOutputSelectFilename, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutOutputSelectFilename.SmallImage"), System.Drawing.Image)
        Me.ribbutOutputSelectFilename.Text = "manuelle Auswahl"
        '
        'ribtxtOutputFilename
        '
        Me.ribtxtOutputFilename.Name = "ribtxtOutputFilename"
        Me.ribtxtOutputFilename.TextAreaWidth = 400
        '
        'ribtabAxis
        '
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxesView)
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxisNaming)
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxisScaling)
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxisMajorGrid)
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxisGridMinor)
        Me.ribtabAxis.Groups.Add(Me.ribgrpAxisLabel)
        Me.ribtabAxis.Image = CType(resources.GetObject("ribtabAxis.Image"), System.Drawing.Image)
        Me.ribtabAxis.Name = "ribtabAxis"
        Me.ribtabAxis.Text = "X-Achse"
        '
        'ribgrpAxesView
        '
        Me.ribgrpAxesView.Items.Add(Me.ribtogAxesVisible)
        Me.ribgrpAxesView.Name = "ribgrpAxesView"
        Me.ribgrpAxesView.Text = "Allgemein"
        '
        'ribtogAxesVisible
        '
        CType(Me.ribtogAxesVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxesVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogAxesVisible.Name = "ribtogAxesVisible"
        CType(Me.ribtogAxesVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxesVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogAxesVisible.Text = "Achse anzeigen"
        '
        'ribgrpAxisNaming
        '
        Me.ribgrpAxisNaming.Items.Add(Me.ribtolAxisNaming)
        Me.ribgrpAxisNaming.Items.Add(Me.ribtxtAxisText)
        Me.ribgrpAxisNaming.Items.Add(Me.RibbonToolBar1)
        Me.ribgrpAxisNaming.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpAxisNaming.Items.Add(Me.ribtogAxisTitleVisible)
        Me.ribgrpAxisNaming.Name = "ribgrpAxisNaming"
        Me.ribgrpAxisNaming.Text = "Beschriftung"
        '
        'ribtolAxisNaming
        '
        Me.ribtolAxisNaming.Items.Add(Me.ribfonAxisFont)
        Me.ribtolAxisNaming.Items.Add(Me.ribcolAxis)
        Me.ribtolAxisNaming.Items.Add(Me.ribnumAxisFontSize)
        Me.ribtolAxisNaming.Name = "ribtolAxisNaming"
        '
        'ribfonAxisFont
        '
        Me.ribfonAxisFont.Name = "ribfonAxisFont"
        CType(Me.ribfonAxisFont, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonAxisFont.SmallImage"), System.Drawing.Image)
        Me.ribfonAxisFont.TextAreaWidth = 100
        '
        'ribcolAxis
        '
        Me.ribcolAxis.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxis.Name = "ribcolAxis"
        CType(Me.ribcolAxis, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxis.SmallImage"), System.Drawing.Image)
        Me.ribcolAxis.Text = "Farbe"
        '
        'ribnumAxisFontSize
        '
        Me.ribnumAxisFontSize.DecimalPlaces = 0
        Me.ribnumAxisFontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumAxisFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumAxisFontSize.Name = "ribnumAxisFontSize"
        CType(Me.ribnumAxisFontSize, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumAxisFontSize.SmallImage"), System.Drawing.Image)
        '
        'ribtxtAxisText
        '
        Me.ribtxtAxisText.Name = "ribtxtAxisText"
        Me.ribtxtAxisText.TextAreaWidth = 300
        '
        'RibbonToolBar1
        '
        Me.RibbonToolBar1.Name = "RibbonToolBar1"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribtogAxisTitleVisible
        '
        CType(Me.ribtogAxisTitleVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxisTitleVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible.Name = "ribtogAxisTitleVisible"
        CType(Me.ribtogAxisTitleVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxisTitleVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible.Text = "Text anzeigen"
        '
        'ribgrpAxisScaling
        '
        Me.ribgrpAxisScaling.Items.Add(Me.ribnumAxisMin)
        Me.ribgrpAxisScaling.Items.Add(Me.ribnumAxisMax)
        Me.ribgrpAxisScaling.Items.Add(Me.RibbonSeparator3)
        Me.ribgrpAxisScaling.Items.Add(Me.ribbutAxisCalcScaling)
        Me.ribgrpAxisScaling.Name = "ribgrpAxisScaling"
        Me.ribgrpAxisScaling.Text = "Skalierung"
        '
        'ribnumAxisMin
        '
        Me.ribnumAxisMin.Label = "Min"
        Me.ribnumAxisMin.LabelWidth = 25
        Me.ribnumAxisMin.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMin.Name = "ribnumAxisMin"
        '
        'ribnumAxisMax
        '
        Me.ribnumAxisMax.Label = "Max"
        Me.ribnumAxisMax.LabelWidth = 25
        Me.ribnumAxisMax.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMax.Name = "ribnumAxisMax"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'ribbutAxisCalcScaling
        '
        CType(Me.ribbutAxisCalcScaling, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutAxisCalcScaling.LargeImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling.Name = "ribbutAxisCalcScaling"
        CType(Me.ribbutAxisCalcScaling, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAxisCalcScaling.SmallImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling.Text = "Skalierung berechnen"
        '
        'ribgrpAxisMajorGrid
        '
        Me.ribgrpAxisMajorGrid.Items.Add(Me.ribcmbAxisMajorTicks)
        Me.ribgrpAxisMajorGrid.Items.Add(Me.ribchkAxisGridMajorVisible)
        Me.ribgrpAxisMajorGrid.Items.Add(Me.ribcolAxisMajorGrid)
        Me.ribgrpAxisMajorGrid.Name = "ribgrpAxisMajorGrid"
        Me.ribgrpAxisMajorGrid.Text = "Haupgitter"
        '
        'ribcmbAxisMajorTicks
        '
        Me.ribcmbAxisMajorTicks.Name = "ribcmbAxisMajorTicks"
        '
        'ribchkAxisGridMajorVisible
        '
        Me.ribchkAxisGridMajorVisible.Name = "ribchkAxisGridMajorVisible"
        Me.ribchkAxisGridMajorVisible.Text = "anzeigen"
        '
        'ribcolAxisMajorGrid
        '
        Me.ribcolAxisMajorGrid.Color = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid.Name = "ribcolAxisMajorGrid"
        CType(Me.ribcolAxisMajorGrid, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMajorGrid.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMajorGrid.Text = "Linienfarbe"
        '
        'ribgrpAxisGridMinor
        '
        Me.ribgrpAxisGridMinor.Items.Add(Me.ribcmbAxisMinorTicks)
        Me.ribgrpAxisGridMinor.Items.Add(Me.ribchkAxisGridMinorVisible)
        Me.ribgrpAxisGridMinor.Items.Add(Me.ribcolAxisMinorGrid)
        Me.ribgrpAxisGridMinor.Name = "ribgrpAxisGridMinor"
        Me.ribgrpAxisGridMinor.Text = "Hilfsgitter"
        '
        'ribcmbAxisMinorTicks
        '
        Me.ribcmbAxisMinorTicks.Name = "ribcmbAxisMinorTicks"
        '
        'ribchkAxisGridMinorVisible
        '
        Me.ribchkAxisGridMinorVisible.Name = "ribchkAxisGridMinorVisible"
        Me.ribchkAxisGridMinorVisible.Text = "anzeigen"
        '
        'ribcolAxisMinorGrid
        '
        Me.ribcolAxisMinorGrid.Color = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid.Name = "ribcolAxisMinorGrid"
        CType(Me.ribcolAxisMinorGrid, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMinorGrid.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMinorGrid.Text = "Linienfarbe"
        '
        'ribgrpAxisLabel
        '
        Me.ribgrpAxisLabel.Items.Add(Me.ribcmbAxisLabels)
        Me.ribgrpAxisLabel.Name = "ribgrpAxisLabel"
        Me.ribgrpAxisLabel.Text = "Label"
        '
        'ribcmbAxisLabels
        '
        Me.ribcmbAxisLabels.Name = "ribcmbAxisLabels"
        Me.ribcmbAxisLabels.TextAreaWidth = 50
        '
        'ribtabAxis1
        '
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxesView1)
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxisNaming1)
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxisScaling1)
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxisMajorGrid1)
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxisGridMinor1)
        Me.ribtabAxis1.Groups.Add(Me.ribgrpAxisLabel1)
        Me.ribtabAxis1.Image = CType(resources.GetObject("ribtabAxis1.Image"), System.Drawing.Image)
        Me.ribtabAxis1.Name = "ribtabAxis1"
        Me.ribtabAxis1.Text = "Y-Achse"
        '
        'ribgrpAxesView1
        '
        Me.ribgrpAxesView1.Items.Add(Me.ribtogAxesVisible1)
        Me.ribgrpAxesView1.Name = "ribgrpAxesView1"
        Me.ribgrpAxesView1.Text = "Allgemein"
        '
        'ribtogAxesVisible1
        '
        CType(Me.ribtogAxesVisible1, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxesVisible1.LargeImage"), System.Drawing.Image)
        Me.ribtogAxesVisible1.Name = "ribtogAxesVisible1"
        CType(Me.ribtogAxesVisible1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxesVisible1.SmallImage"), System.Drawing.Image)
        Me.ribtogAxesVisible1.Text = "Achse anzeigen"
        '
        'ribgrpAxisNaming1
        '
        Me.ribgrpAxisNaming1.Items.Add(Me.ribtolAxisNaming1)
        Me.ribgrpAxisNaming1.Items.Add(Me.ribtxtAxisText1)
        Me.ribgrpAxisNaming1.Items.Add(Me.RibbonToolBar11)
        Me.ribgrpAxisNaming1.Items.Add(Me.RibbonSeparator11)
        Me.ribgrpAxisNaming1.Items.Add(Me.ribtogAxisTitleVisible1)
        Me.ribgrpAxisNaming1.Name = "ribgrpAxisNaming1"
        Me.ribgrpAxisNaming1.Text = "Beschriftung"
        '
        'ribtolAxisNaming1
        '
        Me.ribtolAxisNaming1.Items.Add(Me.ribfonAxisFont1)
        Me.ribtolAxisNaming1.Items.Add(Me.ribcolAxis1)
        Me.ribtolAxisNaming1.Items.Add(Me.ribnumAxisFontSize1)
        Me.ribtolAxisNaming1.Name = "ribtolAxisNaming1"
        '
        'ribfonAxisFont1
        '
        Me.ribfonAxisFont1.Name = "ribfonAxisFont1"
        CType(Me.ribfonAxisFont1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonAxisFont1.SmallImage"), System.Drawing.Image)
        Me.ribfonAxisFont1.TextAreaWidth = 100
        '
        'ribcolAxis1
        '
        Me.ribcolAxis1.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxis1.Name = "ribcolAxis1"
        CType(Me.ribcolAxis1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxis1.SmallImage"), System.Drawing.Image)
        Me.ribcolAxis1.Text = "Farbe"
        '
        'ribnumAxisFontSize1
        '
        Me.ribnumAxisFontSize1.DecimalPlaces = 0
        Me.ribnumAxisFontSize1.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumAxisFontSize1.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumAxisFontSize1.Name = "ribnumAxisFontSize1"
        CType(Me.ribnumAxisFontSize1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumAxisFontSize1.SmallImage"), System.Drawing.Image)
        '
        'ribtxtAxisText1
        '
        Me.ribtxtAxisText1.Name = "ribtxtAxisText1"
        Me.ribtxtAxisText1.TextAreaWidth = 300
        '
        'RibbonToolBar11
        '
        Me.RibbonToolBar11.Name = "RibbonToolBar11"
        '
        'RibbonSeparator11
        '
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        '
        'ribtogAxisTitleVisible1
        '
        CType(Me.ribtogAxisTitleVisible1, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxisTitleVisible1.LargeImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible1.Name = "ribtogAxisTitleVisible1"
        CType(Me.ribtogAxisTitleVisible1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxisTitleVisible1.SmallImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible1.Text = "Text anzeigen"
        '
        'ribgrpAxisScaling1
        '
        Me.ribgrpAxisScaling1.Items.Add(Me.ribnumAxisMin1)
        Me.ribgrpAxisScaling1.Items.Add(Me.ribnumAxisMax1)
        Me.ribgrpAxisScaling1.Items.Add(Me.RibbonSeparator31)
        Me.ribgrpAxisScaling1.Items.Add(Me.ribbutAxisCalcScaling1)
        Me.ribgrpAxisScaling1.Name = "ribgrpAxisScaling1"
        Me.ribgrpAxisScaling1.Text = "Skalierung"
        '
        'ribnumAxisMin1
        '
        Me.ribnumAxisMin1.Label = "Min"
        Me.ribnumAxisMin1.LabelWidth = 25
        Me.ribnumAxisMin1.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMin1.Name = "ribnumAxisMin1"
        '
        'ribnumAxisMax1
        '
        Me.ribnumAxisMax1.Label = "Max"
        Me.ribnumAxisMax1.LabelWidth = 25
        Me.ribnumAxisMax1.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMax1.Name = "ribnumAxisMax1"
        '
        'RibbonSeparator31
        '
        Me.RibbonSeparator31.Name = "RibbonSeparator31"
        '
        'ribbutAxisCalcScaling1
        '
        CType(Me.ribbutAxisCalcScaling1, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutAxisCalcScaling1.LargeImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling1.Name = "ribbutAxisCalcScaling1"
        CType(Me.ribbutAxisCalcScaling1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAxisCalcScaling1.SmallImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling1.Text = "Skalierung berechnen"
        '
        'ribgrpAxisMajorGrid1
        '
        Me.ribgrpAxisMajorGrid1.Items.Add(Me.ribcmbAxisMajorTicks1)
        Me.ribgrpAxisMajorGrid1.Items.Add(Me.ribchkAxisGridMajorVisible1)
        Me.ribgrpAxisMajorGrid1.Items.Add(Me.ribcolAxisMajorGrid1)
        Me.ribgrpAxisMajorGrid1.Name = "ribgrpAxisMajorGrid1"
        Me.ribgrpAxisMajorGrid1.Text = "Haupgitter"
        '
        'ribcmbAxisMajorTicks1
        '
        Me.ribcmbAxisMajorTicks1.Name = "ribcmbAxisMajorTicks1"
        '
        'ribchkAxisGridMajorVisible1
        '
        Me.ribchkAxisGridMajorVisible1.Name = "ribchkAxisGridMajorVisible1"
        Me.ribchkAxisGridMajorVisible1.Text = "anzeigen"
        '
        'ribcolAxisMajorGrid1
        '
        Me.ribcolAxisMajorGrid1.Color = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid1.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid1.Name = "ribcolAxisMajorGrid1"
        CType(Me.ribcolAxisMajorGrid1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMajorGrid1.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMajorGrid1.Text = "Linienfarbe"
        '
        'ribgrpAxisGridMinor1
        '
        Me.ribgrpAxisGridMinor1.Items.Add(Me.ribcmbAxisMinorTicks1)
        Me.ribgrpAxisGridMinor1.Items.Add(Me.ribchkAxisGridMinorVisible1)
        Me.ribgrpAxisGridMinor1.Items.Add(Me.ribcolAxisMinorGrid1)
        Me.ribgrpAxisGridMinor1.Name = "ribgrpAxisGridMinor1"
        Me.ribgrpAxisGridMinor1.Text = "Hilfsgitter"
        '
        'ribcmbAxisMinorTicks1
        '
        Me.ribcmbAxisMinorTicks1.Name = "ribcmbAxisMinorTicks1"
        '
        'ribchkAxisGridMinorVisible1
        '
        Me.ribchkAxisGridMinorVisible1.Name = "ribchkAxisGridMinorVisible1"
        Me.ribchkAxisGridMinorVisible1.Text = "anzeigen"
        '
        'ribcolAxisMinorGrid1
        '
        Me.ribcolAxisMinorGrid1.Color = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid1.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid1.Name = "ribcolAxisMinorGrid1"
        CType(Me.ribcolAxisMinorGrid1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMinorGrid1.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMinorGrid1.Text = "Linienfarbe"
        '
        'ribgrpAxisLabel1
        '
        Me.ribgrpAxisLabel1.Items.Add(Me.ribcmbAxisLabels1)
        Me.ribgrpAxisLabel1.Name = "ribgrpAxisLabel1"
        Me.ribgrpAxisLabel1.Text = "Label"
        '
        'ribcmbAxisLabels1
        '
        Me.ribcmbAxisLabels1.Name = "ribcmbAxisLabels1"
        Me.ribcmbAxisLabels1.TextAreaWidth = 50
        '
        'ribtabAxis2
        '
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxesView2)
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxisNaming2)
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxisScaling2)
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxisMajorGrid2)
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxisGridMinor2)
        Me.ribtabAxis2.Groups.Add(Me.ribgrpAxisLabel2)
        Me.ribtabAxis2.Image = CType(resources.GetObject("ribtabAxis2.Image"), System.Drawing.Image)
        Me.ribtabAxis2.Name = "ribtabAxis2"
        Me.ribtabAxis2.Text = "Y2-Achse"
        '
        'ribgrpAxesView2
        '
        Me.ribgrpAxesView2.Items.Add(Me.ribtogAxesVisible2)
        Me.ribgrpAxesView2.Name = "ribgrpAxesView2"
        Me.ribgrpAxesView2.Text = "Allgemein"
        '
        'ribtogAxesVisible2
        '
        CType(Me.ribtogAxesVisible2, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxesVisible2.LargeImage"), System.Drawing.Image)
        Me.ribtogAxesVisible2.Name = "ribtogAxesVisible2"
        CType(Me.ribtogAxesVisible2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxesVisible2.SmallImage"), System.Drawing.Image)
        Me.ribtogAxesVisible2.Text = "Achse anzeigen"
        '
        'ribgrpAxisNaming2
        '
        Me.ribgrpAxisNaming2.Items.Add(Me.ribtolAxisNaming2)
        Me.ribgrpAxisNaming2.Items.Add(Me.ribtxtAxisText2)
        Me.ribgrpAxisNaming2.Items.Add(Me.RibbonToolBar12)
        Me.ribgrpAxisNaming2.Items.Add(Me.RibbonSeparator12)
        Me.ribgrpAxisNaming2.Items.Add(Me.ribtogAxisTitleVisible2)
        Me.ribgrpAxisNaming2.Name = "ribgrpAxisNaming2"
        Me.ribgrpAxisNaming2.Text = "Beschriftung"
        '
        'ribtolAxisNaming2
        '
        Me.ribtolAxisNaming2.Items.Add(Me.ribfonAxisFont2)
        Me.ribtolAxisNaming2.Items.Add(Me.ribcolAxis2)
        Me.ribtolAxisNaming2.Items.Add(Me.ribnumAxisFontSize2)
        Me.ribtolAxisNaming2.Name = "ribtolAxisNaming2"
        '
        'ribfonAxisFont2
        '
        Me.ribfonAxisFont2.Name = "ribfonAxisFont2"
        CType(Me.ribfonAxisFont2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonAxisFont2.SmallImage"), System.Drawing.Image)
        Me.ribfonAxisFont2.TextAreaWidth = 100
        '
        'ribcolAxis2
        '
        Me.ribcolAxis2.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxis2.Name = "ribcolAxis2"
        CType(Me.ribcolAxis2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxis2.SmallImage"), System.Drawing.Image)
        Me.ribcolAxis2.Text = "Farbe"
        '
        'ribnumAxisFontSize2
        '
        Me.ribnumAxisFontSize2.DecimalPlaces = 0
        Me.ribnumAxisFontSize2.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumAxisFontSize2.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumAxisFontSize2.Name = "ribnumAxisFontSize2"
        CType(Me.ribnumAxisFontSize2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumAxisFontSize2.SmallImage"), System.Drawing.Image)
        '
        'ribtxtAxisText2
        '
        Me.ribtxtAxisText2.Name = "ribtxtAxisText2"
        Me.ribtxtAxisText2.TextAreaWidth = 300
        '
        'RibbonToolBar12
        '
        Me.RibbonToolBar12.Name = "RibbonToolBar12"
        '
        'RibbonSeparator12
        '
        Me.RibbonSeparator12.Name = "RibbonSeparator12"
        '
        'ribtogAxisTitleVisible2
        '
        CType(Me.ribtogAxisTitleVisible2, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxisTitleVisible2.LargeImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible2.Name = "ribtogAxisTitleVisible2"
        CType(Me.ribtogAxisTitleVisible2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxisTitleVisible2.SmallImage"), System.Drawing.Image)
        Me.ribtogAxisTitleVisible2.Text = "Text anzeigen"
        '
        'ribgrpAxisScaling2
        '
        Me.ribgrpAxisScaling2.Items.Add(Me.ribnumAxisMin2)
        Me.ribgrpAxisScaling2.Items.Add(Me.ribnumAxisMax2)
        Me.ribgrpAxisScaling2.Items.Add(Me.RibbonSeparator32)
        Me.ribgrpAxisScaling2.Items.Add(Me.ribbutAxisCalcScaling2)
        Me.ribgrpAxisScaling2.Name = "ribgrpAxisScaling2"
        Me.ribgrpAxisScaling2.Text = "Skalierung"
        '
        'ribnumAxisMin2
        '
        Me.ribnumAxisMin2.Label = "Min"
        Me.ribnumAxisMin2.LabelWidth = 25
        Me.ribnumAxisMin2.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMin2.Name = "ribnumAxisMin2"
        '
        'ribnumAxisMax2
        '
        Me.ribnumAxisMax2.Label = "Max"
        Me.ribnumAxisMax2.LabelWidth = 25
        Me.ribnumAxisMax2.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ribnumAxisMax2.Name = "ribnumAxisMax2"
        '
        'RibbonSeparator32
        '
        Me.RibbonSeparator32.Name = "RibbonSeparator32"
        '
        'ribbutAxisCalcScaling2
        '
        CType(Me.ribbutAxisCalcScaling2, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutAxisCalcScaling2.LargeImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling2.Name = "ribbutAxisCalcScaling2"
        CType(Me.ribbutAxisCalcScaling2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAxisCalcScaling2.SmallImage"), System.Drawing.Image)
        Me.ribbutAxisCalcScaling2.Text = "Skalierung berechnen"
        '
        'ribgrpAxisMajorGrid2
        '
        Me.ribgrpAxisMajorGrid2.Items.Add(Me.ribcmbAxisMajorTicks2)
        Me.ribgrpAxisMajorGrid2.Items.Add(Me.ribchkAxisGridMajorVisible2)
        Me.ribgrpAxisMajorGrid2.Items.Add(Me.ribcolAxisMajorGrid2)
        Me.ribgrpAxisMajorGrid2.Name = "ribgrpAxisMajorGrid2"
        Me.ribgrpAxisMajorGrid2.Text = "Haupgitter"
        '
        'ribcmbAxisMajorTicks2
        '
        Me.ribcmbAxisMajorTicks2.Name = "ribcmbAxisMajorTicks2"
        '
        'ribchkAxisGridMajorVisible2
        '
        Me.ribchkAxisGridMajorVisible2.Name = "ribchkAxisGridMajorVisible2"
        Me.ribchkAxisGridMajorVisible2.Text = "anzeigen"
        '
        'ribcolAxisMajorGrid2
        '
        Me.ribcolAxisMajorGrid2.Color = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid2.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMajorGrid2.Name = "ribcolAxisMajorGrid2"
        CType(Me.ribcolAxisMajorGrid2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMajorGrid2.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMajorGrid2.Text = "Linienfarbe"
        '
        'ribgrpAxisGridMinor2
        '
        Me.ribgrpAxisGridMinor2.Items.Add(Me.ribcmbAxisMinorTicks2)
        Me.ribgrpAxisGridMinor2.Items.Add(Me.ribchkAxisGridMinorVisible2)
        Me.ribgrpAxisGridMinor2.Items.Add(Me.ribcolAxisMinorGrid2)
        Me.ribgrpAxisGridMinor2.Name = "ribgrpAxisGridMinor2"
        Me.ribgrpAxisGridMinor2.Text = "Hilfsgitter"
        '
        'ribcmbAxisMinorTicks2
        '
        Me.ribcmbAxisMinorTicks2.Name = "ribcmbAxisMinorTicks2"
        '
        'ribchkAxisGridMinorVisible2
        '
        Me.ribchkAxisGridMinorVisible2.Name = "ribchkAxisGridMinorVisible2"
        Me.ribchkAxisGridMinorVisible2.Text = "anzeigen"
        '
        'ribcolAxisMinorGrid2
        '
        Me.ribcolAxisMinorGrid2.Color = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid2.DefaultColor = System.Drawing.Color.Black
        Me.ribcolAxisMinorGrid2.Name = "ribcolAxisMinorGrid2"
        CType(Me.ribcolAxisMinorGrid2, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolAxisMinorGrid2.SmallImage"), System.Drawing.Image)
        Me.ribcolAxisMinorGrid2.Text = "Linienfarbe"
        '
        'ribgrpAxisLabel2
        '
        Me.ribgrpAxisLabel2.Items.Add(Me.ribcmbAxisLabels2)
        Me.ribgrpAxisLabel2.Name = "ribgrpAxisLabel2"
        Me.ribgrpAxisLabel2.Text = "Label"
        '
        'ribcmbAxisLabels2
        '
        Me.ribcmbAxisLabels2.Name = "ribcmbAxisLabels2"
        Me.ribcmbAxisLabels2.TextAreaWidth = 50
        '
        'ribtabSeries
        '
        Me.ribtabSeries.Groups.Add(Me.ribgrpDataSeriesSelection)
        Me.ribtabSeries.Groups.Add(Me.ribgrpDataSeriesCurrent)
        Me.ribtabSeries.Image = CType(resources.GetObject("ribtabSeries.Image"), System.Drawing.Image)
        Me.ribtabSeries.Name = "ribtabSeries"
        Me.ribtabSeries.Text = "Datenreihen"
        '
        'ribgrpDataSeriesSelection
        '
        Me.ribgrpDataSeriesSelection.Items.Add(Me.ribcmbDataSeriesSelect)
        Me.ribgrpDataSeriesSelection.Items.Add(Me.ribtogViewCurrentSeries)
        Me.ribgrpDataSeriesSelection.Name = "ribgrpDataSeriesSelection"
        Me.ribgrpDataSeriesSelection.Text = "Auswahl der Datenreihe"
        '
        'ribcmbDataSeriesSelect
        '
        Me.ribcmbDataSeriesSelect.Label = "Datenreihe"
        Me.ribcmbDataSeriesSelect.Name = "ribcmbDataSeriesSelect"
        Me.ribcmbDataSeriesSelect.TextAreaWidth = 200
        '
        'ribtogViewCurrentSeries
        '
        CType(Me.ribtogViewCurrentSeries, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogViewCurrentSeries.LargeImage"), System.Drawing.Image)
        Me.ribtogViewCurrentSeries.Name = "ribtogViewCurrentSeries"
        CType(Me.ribtogViewCurrentSeries, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogViewCurrentSeries.SmallImage"), System.Drawing.Image)
        Me.ribtogViewCurrentSeries.Text = "Reihe animieren"
        '
        'ribgrpDataSeriesCurrent
        '
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribtogDataSeriesSeriesVisible)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonSeparator7)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribtxtDataSeriesLegendLabel)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribchkDataSeriesLegendVisible)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonToolBar5)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonToolBar51)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonToolBar52)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonSeparator6)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel4)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel41)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel42)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesLineColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesSymbolColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesAreaColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.riblblDataSeriesLineColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.riblblDataSeriesSymbolColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.riblblDataSeriesAreaColor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesLineColorEditor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesSymbolColorEditor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesAreaColorEditor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonSeparator8)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel5)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel6)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonLabel7)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribnumDataseriesLineWidth)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.riblblDataseriesLinePattern)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribnumDataseriesSymbolsize)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribbutDataSeriesLinePatternEditor)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.RibbonSeparator5)
        Me.ribgrpDataSeriesCurrent.Items.Add(Me.ribcmbDataSeriesSymbol)
        Me.ribgrpDataSeriesCurrent.Name = "ribgrpDataSeriesCurrent"
        Me.ribgrpDataSeriesCurrent.Text = "Ausgewählte Datenreihe"
        '
        'ribtogDataSeriesSeriesVisible
        '
        CType(Me.ribtogDataSeriesSeriesVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogDataSeriesSeriesVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogDataSeriesSeriesVisible.Name = "ribtogDataSeriesSeriesVisible"
        CType(Me.ribtogDataSeriesSeriesVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogDataSeriesSeriesVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogDataSeriesSeriesVisible.Text = "Reihe anzeigen"
        '
        'RibbonSeparator7
        '
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        '
        'ribtxtDataSeriesLegendLabel
        '
        Me.ribtxtDataSeriesLegendLabel.Label = "Legendeneitrag"
        Me.ribtxtDataSeriesLegendLabel.Name = "ribtxtDataSeriesLegendLabel"
        '
        'ribchkDataSeriesLegendVisible
        '
        Me.ribchkDataSeriesLegendVisible.Name = "ribchkDataSeriesLegendVisible"
        Me.ribchkDataSeriesLegendVisible.Text = "Legende anzeigen"
        '
        'RibbonToolBar5
        '
        Me.RibbonToolBar5.Name = "RibbonToolBar5"
        '
        'RibbonToolBar51
        '
        Me.RibbonToolBar51.Name = "RibbonToolBar51"
        '
        'RibbonToolBar52
        '
        Me.RibbonToolBar52.Name = "RibbonToolBar52"
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'RibbonLabel4
        '
        Me.RibbonLabel4.Name = "RibbonLabel4"
        Me.RibbonLabel4.Text = "Linienfarbe"
        '
        'RibbonLabel41
        '
        Me.RibbonLabel41.Name = "RibbonLabel41"
        Me.RibbonLabel41.Text = "Symbolfarbe"
        '
        'RibbonLabel42
        '
        Me.RibbonLabel42.Name = "RibbonLabel42"
        Me.RibbonLabel42.Text = "Flächenfarbe"
        '
        'ribbutDataSeriesLineColor
        '
        Me.ribbutDataSeriesLineColor.Name = "ribbutDataSeriesLineColor"
        CType(Me.ribbutDataSeriesLineColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesLineColor.SmallImage"), System.Drawing.Image)
        '
        'ribbutDataSeriesSymbolColor
        '
        Me.ribbutDataSeriesSymbolColor.Name = "ribbutDataSeriesSymbolColor"
        CType(Me.ribbutDataSeriesSymbolColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesSymbolColor.SmallImage"), System.Drawing.Image)
        '
        'ribbutDataSeriesAreaColor
        '
        Me.ribbutDataSeriesAreaColor.Name = "ribbutDataSeriesAreaColor"
        CType(Me.ribbutDataSeriesAreaColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesAreaColor.SmallImage"), System.Drawing.Image)
        '
        'riblblDataSeriesLineColor
        '
        Me.riblblDataSeriesLineColor.Name = "riblblDataSeriesLineColor"
        Me.riblblDataSeriesLineColor.Text = "Label"
        '
        'riblblDataSeriesSymbolColor
        '
        Me.riblblDataSeriesSymbolColor.Name = "riblblDataSeriesSymbolColor"
        Me.riblblDataSeriesSymbolColor.Text = "Label"
        '
        'riblblDataSeriesAreaColor
        '
        Me.riblblDataSeriesAreaColor.Name = "riblblDataSeriesAreaColor"
        Me.riblblDataSeriesAreaColor.Text = "Label"
        '
        'ribbutDataSeriesLineColorEditor
        '
        Me.ribbutDataSeriesLineColorEditor.Name = "ribbutDataSeriesLineColorEditor"
        CType(Me.ribbutDataSeriesLineColorEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesLineColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutDataSeriesSymbolColorEditor
        '
        Me.ribbutDataSeriesSymbolColorEditor.Name = "ribbutDataSeriesSymbolColorEditor"
        CType(Me.ribbutDataSeriesSymbolColorEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesSymbolColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutDataSeriesAreaColorEditor
        '
        Me.ribbutDataSeriesAreaColorEditor.Name = "ribbutDataSeriesAreaColorEditor"
        CType(Me.ribbutDataSeriesAreaColorEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDataSeriesAreaColorEditor.SmallImage"), System.Drawing.Image)
        '
        'RibbonSeparator8
        '
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        '
        'RibbonLabel5
        '
        Me.RibbonLabel5.Name = "RibbonLabel5"
        Me.RibbonLabel5.Text = "Liniendicke"
        '
        'RibbonLabel6
        '
        Me.RibbonLabel6.Name = "RibbonLabel6"
        Me.RibbonLabel6.Text = "Linienart"
        '
        'RibbonLabel7
        '
        Me.RibbonLabel7.AllowImageScaling = False
        Me.RibbonLabel7.Name = "RibbonLabel7"
        Me.RibbonLabel7.Text = "Symbolgröße "
        '
        'ribnumDataseriesLineWidth
        '
        Me.ribnumDataseriesLineWidth.CurrencySymbol = "px"
        Me.ribnumDataseriesLineWidth.DecimalPlaces = 0
        Me.ribnumDataseriesLineWidth.Name = "ribnumDataseriesLineWidth"
        Me.ribnumDataseriesLineWidth.TextAreaWidth = 30
        Me.ribnumDataseriesLineWidth.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'riblblDataseriesLinePattern
        '
        Me.riblblDataseriesLinePattern.Name = "riblblDataseriesLinePattern"
        Me.riblblDataseriesLinePattern.Text = "Label"
        '
        'ribnumDataseriesSymbolsize
        '
        Me.ribnumDataseriesSymbolsize.CurrencySymbol = "px"
        Me.ribnumDataseriesSymbolsize.DecimalPlaces = 0
        Me.ribnumDataseriesSymbolsize.Name = "ribnumDataseriesSymbolsize"
        Me.ribnumDataseriesSymbolsize.TextAreaWidth = 30
        Me.ribnumDataseriesSymbolsize.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'ribbutDataSeriesLinePatternEditor
        '
        Me.ribbutDataSeriesLinePatternEditor.Name = "ribbutDataSeriesLinePatternEditor"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'ribcmbDataSeriesSymbol
        '
        Me.ribcmbDataSeriesSymbol.Label = "Symbol"
        Me.ribcmbDataSeriesSymbol.MaxDropDownItems = 20
        Me.ribcmbDataSeriesSymbol.Name = "ribcmbDataSeriesSymbol"
        Me.ribcmbDataSeriesSymbol.TextAreaWidth = 100
        '
        'ribtabChartArea
        '
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAreaGeneral)
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAreaBackground)
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAreaFrame)
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAreaColors)
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAreaColorSystem)
        Me.ribtabChartArea.Groups.Add(Me.ribgrpAxisNaming21)
        Me.ribtabChartArea.Image = CType(resources.GetObject("ribtabChartArea.Image"), System.Drawing.Image)
        Me.ribtabChartArea.Name = "ribtabChartArea"
        Me.ribtabChartArea.Text = "Zeichenfläche"
        '
        'ribgrpAreaGeneral
        '
        Me.ribgrpAreaGeneral.Items.Add(Me.ribtogAreaPlotAreaVisible)
        Me.ribgrpAreaGeneral.Name = "ribgrpAreaGeneral"
        Me.ribgrpAreaGeneral.Text = "Allgemein"
        '
        'ribtogAreaPlotAreaVisible
        '
        CType(Me.ribtogAreaPlotAreaVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAreaPlotAreaVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogAreaPlotAreaVisible.Name = "ribtogAreaPlotAreaVisible"
        CType(Me.ribtogAreaPlotAreaVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAreaPlotAreaVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogAreaPlotAreaVisible.Text = "Fläche anzeigen"
        '
        'ribgrpAreaBackground
        '
        Me.ribgrpAreaBackground.Items.Add(Me.RibbonToolBar2)
        Me.ribgrpAreaBackground.Items.Add(Me.ribchkAreaApplyHatch)
        Me.ribgrpAreaBackground.Name = "ribgrpAreaBackground"
        Me.ribgrpAreaBackground.Text = "Hintergrund"
        '
        'RibbonToolBar2
        '
        Me.RibbonToolBar2.Items.Add(Me.ribbutAreaHatchPicture)
        Me.RibbonToolBar2.Items.Add(Me.ribbutAreaHatchEditor)
        Me.RibbonToolBar2.Name = "RibbonToolBar2"
        '
        'ribbutAreaHatchPicture
        '
        Me.ribbutAreaHatchPicture.Name = "ribbutAreaHatchPicture"
        CType(Me.ribbutAreaHatchPicture, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaHatchPicture.SmallImage"), System.Drawing.Image)
        Me.ribbutAreaHatchPicture.Text = "Schraffur"
        '
        'ribbutAreaHatchEditor
        '
        CType(Me.ribbutAreaHatchEditor, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutAreaHatchEditor.LargeImage"), System.Drawing.Image)
        Me.ribbutAreaHatchEditor.Name = "ribbutAreaHatchEditor"
        CType(Me.ribbutAreaHatchEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaHatchEditor.SmallImage"), System.Drawing.Image)
        '
        'ribchkAreaApplyHatch
        '
        Me.ribchkAreaApplyHatch.Name = "ribchkAreaApplyHatch"
        Me.ribchkAreaApplyHatch.Text = "anzeigen"
        '
        'ribgrpAreaFrame
        '
        Me.ribgrpAreaFrame.Items.Add(Me.ribchkAreaBoxed)
        Me.ribgrpAreaFrame.Name = "ribgrpAreaFrame"
        Me.ribgrpAreaFrame.Text = "Rahmen"
        '
        'ribchkAreaBoxed
        '
        Me.ribchkAreaBoxed.Checked = True
        Me.ribchkAreaBoxed.Name = "ribchkAreaBoxed"
        Me.ribchkAreaBoxed.Text = "gerahmt"
        '
        'ribgrpAreaColors
        '
        Me.ribgrpAreaColors.Items.Add(Me.RibbonLabel1)
        Me.ribgrpAreaColors.Items.Add(Me.RibbonLabel2)
        Me.ribgrpAreaColors.Items.Add(Me.RibbonLabel3)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaForeColorImage)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaBackColorImage)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaBackColor2Image)
        Me.ribgrpAreaColors.Items.Add(Me.riblblAreaForeColor)
        Me.ribgrpAreaColors.Items.Add(Me.riblblAreaBackColor)
        Me.ribgrpAreaColors.Items.Add(Me.riblblAreaBack2Color)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaForeColorEditor)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaBackColorEditor)
        Me.ribgrpAreaColors.Items.Add(Me.ribbutAreaBackColor2Editor)
        Me.ribgrpAreaColors.Name = "ribgrpAreaColors"
        Me.ribgrpAreaColors.Text = "Farben"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "Vordergrund"
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "Hintergrund 1"
        '
        'RibbonLabel3
        '
        Me.RibbonLabel3.Name = "RibbonLabel3"
        Me.RibbonLabel3.Text = "Hintergrund 2"
        '
        'ribbutAreaForeColorImage
        '
        Me.ribbutAreaForeColorImage.Name = "ribbutAreaForeColorImage"
        CType(Me.ribbutAreaForeColorImage, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaForeColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColorImage
        '
        Me.ribbutAreaBackColorImage.Name = "ribbutAreaBackColorImage"
        CType(Me.ribbutAreaBackColorImage, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaBackColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColor2Image
        '
        Me.ribbutAreaBackColor2Image.Name = "ribbutAreaBackColor2Image"
        CType(Me.ribbutAreaBackColor2Image, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaBackColor2Image.SmallImage"), System.Drawing.Image)
        '
        'riblblAreaForeColor
        '
        Me.riblblAreaForeColor.Name = "riblblAreaForeColor"
        Me.riblblAreaForeColor.Text = "Label"
        '
        'riblblAreaBackColor
        '
        Me.riblblAreaBackColor.Name = "riblblAreaBackColor"
        Me.riblblAreaBackColor.Text = "Label"
        '
        'riblblAreaBack2Color
        '
        Me.riblblAreaBack2Color.Name = "riblblAreaBack2Color"
        Me.riblblAreaBack2Color.Text = "Label"
        '
        'ribbutAreaForeColorEditor
        '
        Me.ribbutAreaForeColorEditor.Name = "ribbutAreaForeColorEditor"
        CType(Me.ribbutAreaForeColorEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaForeColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColorEditor
        '
        Me.ribbutAreaBackColorEditor.Name = "ribbutAreaBackColorEditor"
        CType(Me.ribbutAreaBackColorEditor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaBackColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColor2Editor
        '
        Me.ribbutAreaBackColor2Editor.Name = "ribbutAreaBackColor2Editor"
        CType(Me.ribbutAreaBackColor2Editor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAreaBackColor2Editor.SmallImage"), System.Drawing.Image)
        '
        'ribgrpAreaColorSystem
        '
        Me.ribgrpAreaColorSystem.Items.Add(Me.ribcmbAreaColorGeneration)
        Me.ribgrpAreaColorSystem.Name = "ribgrpAreaColorSystem"
        Me.ribgrpAreaColorSystem.Text = "Farben von Funktionen"
        '
        'ribcmbAreaColorGeneration
        '
        Me.ribcmbAreaColorGeneration.DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbAreaColorGeneration.Label = "Farbsystem"
        Me.ribcmbAreaColorGeneration.Name = "ribcmbAreaColorGeneration"
        '
        'ribgrpAxisNaming21
        '
        Me.ribgrpAxisNaming21.Items.Add(Me.ribtolAxisNaming21)
        Me.ribgrpAxisNaming21.Items.Add(Me.RibbonToolBar3)
        Me.ribgrpAxisNaming21.Items.Add(Me.RibbonToolBar121)
        Me.ribgrpAxisNaming21.Items.Add(Me.RibbonSeparator121)
        Me.ribgrpAxisNaming21.Items.Add(Me.ribtogLegendVisible)
        Me.ribgrpAxisNaming21.Name = "ribgrpAxisNaming21"
        Me.ribgrpAxisNaming21.Text = "Legende"
        '
        'ribtolAxisNaming21
        '
        Me.ribtolAxisNaming21.Items.Add(Me.ribfonLegend)
        Me.ribtolAxisNaming21.Items.Add(Me.ribcolLegend)
        Me.ribtolAxisNaming21.Items.Add(Me.ribnumLegendFontSize)
        Me.ribtolAxisNaming21.Name = "ribtolAxisNaming21"
        '
        'ribfonLegend
        '
        Me.ribfonLegend.Name = "ribfonLegend"
        CType(Me.ribfonLegend, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonLegend.SmallImage"), System.Drawing.Image)
        Me.ribfonLegend.TextAreaWidth = 100
        '
        'ribcolLegend
        '
        Me.ribcolLegend.DefaultColor = System.Drawing.Color.Black
        Me.ribcolLegend.Name = "ribcolLegend"
        CType(Me.ribcolLegend, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolLegend.SmallImage"), System.Drawing.Image)
        Me.ribcolLegend.Text = "Farbe"
        '
        'ribnumLegendFontSize
        '
        Me.ribnumLegendFontSize.DecimalPlaces = 0
        Me.ribnumLegendFontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumLegendFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumLegendFontSize.Name = "ribnumLegendFontSize"
        CType(Me.ribnumLegendFontSize, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumLegendFontSize.SmallImage"), System.Drawing.Image)
        '
        'RibbonToolBar3
        '
        Me.RibbonToolBar3.Items.Add(Me.ribtogLegendLeft)
        Me.RibbonToolBar3.Items.Add(Me.ribtogLegendTop)
        Me.RibbonToolBar3.Items.Add(Me.ribtogLegendBottom)
        Me.RibbonToolBar3.Items.Add(Me.ribtogLegendRight)
        Me.RibbonToolBar3.Items.Add(Me.RibbonSeparator4)
        Me.RibbonToolBar3.Items.Add(Me.ribtogLegendReversed)
        Me.RibbonToolBar3.Name = "RibbonToolBar3"
        '
        'ribtogLegendLeft
        '
        Me.ribtogLegendLeft.Name = "ribtogLegendLeft"
        CType(Me.ribtogLegendLeft, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendLeft.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendLeft.Text = "links"
        Me.ribtogLegendLeft.ToggleGroupName = "Legend"
        '
        'ribtogLegendTop
        '
        Me.ribtogLegendTop.Name = "ribtogLegendTop"
        Me.ribtogLegendTop.Pressed = True
        CType(Me.ribtogLegendTop, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendTop.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendTop.Text = "oben"
        Me.ribtogLegendTop.ToggleGroupName = "Legend"
        '
        'ribtogLegendBottom
        '
        Me.ribtogLegendBottom.Name = "ribtogLegendBottom"
        CType(Me.ribtogLegendBottom, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendBottom.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendBottom.Text = "unten"
        Me.ribtogLegendBottom.ToggleGroupName = "Legend"
        '
        'ribtogLegendRight
        '
        Me.ribtogLegendRight.Name = "ribtogLegendRight"
        CType(Me.ribtogLegendRight, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendRight.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendRight.Text = "rechts"
        Me.ribtogLegendRight.ToggleGroupName = "Legend"
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'ribtogLegendReversed
        '
        Me.ribtogLegendReversed.Name = "ribtogLegendReversed"
        CType(Me.ribtogLegendReversed, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendReversed.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendReversed.Text = "Folge umkehren"
        '
        'RibbonToolBar121
        '
        Me.RibbonToolBar121.Name = "RibbonToolBar121"
        '
        'RibbonSeparator121
        '
        Me.RibbonSeparator121.Name = "RibbonSeparator121"
        '
        'ribtogLegendVisible
        '
        CType(Me.ribtogLegendVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogLegendVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogLegendVisible.Name = "ribtogLegendVisible"
        CType(Me.ribtogLegendVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogLegendVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogLegendVisible.Text = "Legende anzeigen"
        '
        'ribtabDiagram
        '
        Me.ribtabDiagram.Groups.Add(Me.ribgrpHeader)
        Me.ribtabDiagram.Groups.Add(Me.ribgrpFooter)
        Me.ribtabDiagram.Groups.Add(Me.ribgrpDiagramBackground)
        Me.ribtabDiagram.Groups.Add(Me.ribgrpAnnotations)
        Me.ribtabDiagram.Image = CType(resources.GetObject("ribtabDiagram.Image"), System.Drawing.Image)
        Me.ribtabDiagram.Name = "ribtabDiagram"
        Me.ribtabDiagram.Text = "Diagramm"
        '
        'ribgrpHeader
        '
        Me.ribgrpHeader.Items.Add(Me.ribtolAxisNaming3)
        Me.ribgrpHeader.Items.Add(Me.ribtxtHeader)
        Me.ribgrpHeader.Items.Add(Me.RibbonToolBar13)
        Me.ribgrpHeader.Items.Add(Me.RibbonSeparator13)
        Me.ribgrpHeader.Items.Add(Me.ribtogHeaderVisible)
        Me.ribgrpHeader.Name = "ribgrpHeader"
        Me.ribgrpHeader.Text = "Überschrift"
        '
        'ribtolAxisNaming3
        '
        Me.ribtolAxisNaming3.Items.Add(Me.ribfonHeader)
        Me.ribtolAxisNaming3.Items.Add(Me.ribcolHeader)
        Me.ribtolAxisNaming3.Items.Add(Me.ribnumHeaderFontSize)
        Me.ribtolAxisNaming3.Name = "ribtolAxisNaming3"
        '
        'ribfonHeader
        '
        Me.ribfonHeader.Name = "ribfonHeader"
        CType(Me.ribfonHeader, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonHeader.SmallImage"), System.Drawing.Image)
        Me.ribfonHeader.TextAreaWidth = 100
        '
        'ribcolHeader
        '
        Me.ribcolHeader.DefaultColor = System.Drawing.Color.Black
        Me.ribcolHeader.Name = "ribcolHeader"
        CType(Me.ribcolHeader, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolHeader.SmallImage"), System.Drawing.Image)
        Me.ribcolHeader.Text = "Farbe"
        '
        'ribnumHeaderFontSize
        '
        Me.ribnumHeaderFontSize.DecimalPlaces = 0
        Me.ribnumHeaderFontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumHeaderFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumHeaderFontSize.Name = "ribnumHeaderFontSize"
        CType(Me.ribnumHeaderFontSize, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumHeaderFontSize.SmallImage"), System.Drawing.Image)
        Me.ribnumHeaderFontSize.TextAreaWidth = 20
        '
        'ribtxtHeader
        '
        Me.ribtxtHeader.Name = "ribtxtHeader"
        Me.ribtxtHeader.TextAreaWidth = 260
        '
        'RibbonToolBar13
        '
        Me.RibbonToolBar13.Name = "RibbonToolBar13"
        '
        'RibbonSeparator13
        '
        Me.RibbonSeparator13.Name = "RibbonSeparator13"
        '
        'ribtogHeaderVisible
        '
        CType(Me.ribtogHeaderVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogHeaderVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogHeaderVisible.Name = "ribtogHeaderVisible"
        CType(Me.ribtogHeaderVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogHeaderVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogHeaderVisible.Text = "Text anzeigen"
        '
        'ribgrpFooter
        '
        Me.ribgrpFooter.Items.Add(Me.ribtolAxisNaming31)
        Me.ribgrpFooter.Items.Add(Me.ribtxtFooter)
        Me.ribgrpFooter.Items.Add(Me.RibbonToolBar131)
        Me.ribgrpFooter.Items.Add(Me.RibbonSeparator131)
        Me.ribgrpFooter.Items.Add(Me.ribtogFooterVisible)
        Me.ribgrpFooter.Name = "ribgrpFooter"
        Me.ribgrpFooter.Text = "Unterschrift"
        '
        'ribtolAxisNaming31
        '
        Me.ribtolAxisNaming31.Items.Add(Me.ribfonFooter)
        Me.ribtolAxisNaming31.Items.Add(Me.ribcolFooter)
        Me.ribtolAxisNaming31.Items.Add(Me.ribnumFooterFontSize)
        Me.ribtolAxisNaming31.Name = "ribtolAxisNaming31"
        '
        'ribfonFooter
        '
        Me.ribfonFooter.Name = "ribfonFooter"
        CType(Me.ribfonFooter, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribfonFooter.SmallImage"), System.Drawing.Image)
        Me.ribfonFooter.TextAreaWidth = 100
        '
        'ribcolFooter
        '
        Me.ribcolFooter.DefaultColor = System.Drawing.Color.Black
        Me.ribcolFooter.Name = "ribcolFooter"
        CType(Me.ribcolFooter, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribcolFooter.SmallImage"), System.Drawing.Image)
        Me.ribcolFooter.Text = "Farbe"
        '
        'ribnumFooterFontSize
        '
        Me.ribnumFooterFontSize.DecimalPlaces = 0
        Me.ribnumFooterFontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumFooterFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumFooterFontSize.Name = "ribnumFooterFontSize"
        CType(Me.ribnumFooterFontSize, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribnumFooterFontSize.SmallImage"), System.Drawing.Image)
        Me.ribnumFooterFontSize.TextAreaWidth = 20
        '
        'ribtxtFooter
        '
        Me.ribtxtFooter.Name = "ribtxtFooter"
        Me.ribtxtFooter.TextAreaWidth = 260
        '
        'RibbonToolBar131
        '
        Me.RibbonToolBar131.Name = "RibbonToolBar131"
        '
        'RibbonSeparator131
        '
        Me.RibbonSeparator131.Name = "RibbonSeparator131"
        '
        'ribtogFooterVisible
        '
        CType(Me.ribtogFooterVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogFooterVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogFooterVisible.Name = "ribtogFooterVisible"
        CType(Me.ribtogFooterVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogFooterVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogFooterVisible.Text = "Text anzeigen"
        '
        'ribgrpDiagramBackground
        '
        Me.ribgrpDiagramBackground.Items.Add(Me.RibbonToolBar4)
        Me.ribgrpDiagramBackground.Name = "ribgrpDiagramBackground"
        Me.ribgrpDiagramBackground.Text = "Hintergrund"
        '
        'RibbonToolBar4
        '
        Me.RibbonToolBar4.Items.Add(Me.ribbutDiagramBackcolor)
        Me.RibbonToolBar4.Items.Add(Me.riblblDiagramBackcolor)
        Me.RibbonToolBar4.Items.Add(Me.ribbutDiagramColorSelect)
        Me.RibbonToolBar4.Name = "RibbonToolBar4"
        '
        'ribbutDiagramBackcolor
        '
        Me.ribbutDiagramBackcolor.Name = "ribbutDiagramBackcolor"
        CType(Me.ribbutDiagramBackcolor, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDiagramBackcolor.SmallImage"), System.Drawing.Image)
        '
        'riblblDiagramBackcolor
        '
        Me.riblblDiagramBackcolor.Name = "riblblDiagramBackcolor"
        Me.riblblDiagramBackcolor.Text = "Label"
        '
        'ribbutDiagramColorSelect
        '
        Me.ribbutDiagramColorSelect.Name = "ribbutDiagramColorSelect"
        CType(Me.ribbutDiagramColorSelect, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutDiagramColorSelect.SmallImage"), System.Drawing.Image)
        '
        'ribgrpAnnotations
        '
        Me.ribgrpAnnotations.Items.Add(Me.ribbutAnnotations)
        Me.ribgrpAnnotations.Name = "ribgrpAnnotations"
        Me.ribgrpAnnotations.Text = "Beschriftungen"
        '
        'ribbutAnnotations
        '
        CType(Me.ribbutAnnotations, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutAnnotations.LargeImage"), System.Drawing.Image)
        Me.ribbutAnnotations.Name = "ribbutAnnotations"
        CType(Me.ribbutAnnotations, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutAnnotations.SmallImage"), System.Drawing.Image)
        Me.ribbutAnnotations.Text = "Bearbeiten"
        '
        'ribtabLayout
        '
        Me.ribtabLayout.Groups.Add(Me.ribgrpLayoutGeneral)
        Me.ribtabLayout.Groups.Add(Me.ribgrpLayoutWord)
        Me.ribtabLayout.Groups.Add(Me.ribgrpLayoutWord1)
        Me.ribtabLayout.Groups.Add(Me.ribgrpLayoutFile)
        Me.ribtabLayout.Image = CType(resources.GetObject("ribtabLayout.Image"), System.Drawing.Image)
        Me.ribtabLayout.Name = "ribtabLayout"
        Me.ribtabLayout.Text = "Layout"
        '
        'ribgrpLayoutGeneral
        '
        Me.ribgrpLayoutGeneral.Items.Add(Me.ribbutLayoutReset)
        Me.ribgrpLayoutGeneral.Items.Add(Me.ribbutLayoutApplyToOriginal)
        Me.ribgrpLayoutGeneral.Items.Add(Me.ribbutLayoutAnnotiations)
        Me.ribgrpLayoutGeneral.Items.Add(Me.ribchkShowPreview)
        Me.ribgrpLayoutGeneral.Name = "ribgrpLayoutGeneral"
        Me.ribgrpLayoutGeneral.Text = "Allgemein"
        '
        'ribbutLayoutReset
        '
        CType(Me.ribbutLayoutReset, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutReset.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutReset.Name = "ribbutLayoutReset"
        CType(Me.ribbutLayoutReset, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutReset.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutReset.Text = "zurücksetzen"
        '
        'ribbutLayoutApplyToOriginal
        '
        Me.ribbutLayoutApplyToOriginal.Name = "ribbutLayoutApplyToOriginal"
        Me.ribbutLayoutApplyToOriginal.Text = "auf Original anwenden"
        '
        'ribbutLayoutAnnotiations
        '
        Me.ribbutLayoutAnnotiations.Name = "ribbutLayoutAnnotiations"
        Me.ribbutLayoutAnnotiations.Text = "Diagramm Kommentierung"
        '
        'ribchkShowPreview
        '
        Me.ribchkShowPreview.Name = "ribchkShowPreview"
        Me.ribchkShowPreview.Text = "Vorschau anzeigen"
        '
        'ribgrpLayoutWord
        '
        Me.ribgrpLayoutWord.Items.Add(Me.ribbutLayoutWordStandard)
        Me.ribgrpLayoutWord.Items.Add(Me.ribbutLayoutWordColumn8)
        Me.ribgrpLayoutWord.Name = "ribgrpLayoutWord"
        Me.ribgrpLayoutWord.Text = "Word"
        '
        'ribbutLayoutWordStandard
        '
        CType(Me.ribbutLayoutWordStandard, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutWordStandard.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutWordStandard.Name = "ribbutLayoutWordStandard"
        CType(Me.ribbutLayoutWordStandard, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutWordStandard.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutWordStandard.Text = "Standard"
        '
        'ribbutLayoutWordColumn8
        '
        CType(Me.ribbutLayoutWordColumn8, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutWordColumn8.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutWordColumn8.Name = "ribbutLayoutWordColumn8"
        CType(Me.ribbutLayoutWordColumn8, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutWordColumn8.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutWordColumn8.Text = "8 cm Spalten"
        '
        'ribgrpLayoutWord1
        '
        Me.ribgrpLayoutWord1.Items.Add(Me.ribbutLayoutPowerPointStandard)
        Me.ribgrpLayoutWord1.Items.Add(Me.ribbutLayoutPowerPointElribex)
        Me.ribgrpLayoutWord1.Name = "ribgrpLayoutWord1"
        Me.ribgrpLayoutWord1.Text = "PowerPoint"
        '
        'ribbutLayoutPowerPointStandard
        '
        CType(Me.ribbutLayoutPowerPointStandard, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutPowerPointStandard.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutPowerPointStandard.Name = "ribbutLayoutPowerPointStandard"
        CType(Me.ribbutLayoutPowerPointStandard, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutPowerPointStandard.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutPowerPointStandard.Text = "Standard"
        '
        'ribbutLayoutPowerPointElribex
        '
        CType(Me.ribbutLayoutPowerPointElribex, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutPowerPointElribex.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutPowerPointElribex.Name = "ribbutLayoutPowerPointElribex"
        CType(Me.ribbutLayoutPowerPointElribex, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutPowerPointElribex.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutPowerPointElribex.Text = "Elribex"
        '
        'ribgrpLayoutFile
        '
        Me.ribgrpLayoutFile.Items.Add(Me.ribbutLayoutLoad)
        Me.ribgrpLayoutFile.Items.Add(Me.ribbutLayoutSaveFile)
        Me.ribgrpLayoutFile.Name = "ribgrpLayoutFile"
        Me.ribgrpLayoutFile.Text = "Layout Datei"
        '
        'ribbutLayoutLoad
        '
        CType(Me.ribbutLayoutLoad, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutLoad.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutLoad.Name = "ribbutLayoutLoad"
        CType(Me.ribbutLayoutLoad, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutLoad.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutLoad.Text = "laden und anwenden"
        '
        'ribbutLayoutSaveFile
        '
        CType(Me.ribbutLayoutSaveFile, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribbutLayoutSaveFile.LargeImage"), System.Drawing.Image)
        Me.ribbutLayoutSaveFile.Name = "ribbutLayoutSaveFile"
        CType(Me.ribbutLayoutSaveFile, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribbutLayoutSaveFile.SmallImage"), System.Drawing.Image)
        Me.ribbutLayoutSaveFile.Text = "speichern"
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'conMain
        '
        Me.conMain.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.White
        Me.conMain.CollapsingCueColor = System.Drawing.Color.Black
        Me.conMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderForeColor = System.Drawing.Color.Black
        Me.conMain.HeaderHeight = 27
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 218)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panGraph)
        Me.conMain.Panels.Add(Me.panPreview)
        Me.conMain.Panels.Add(Me.panProperties)
        Me.conMain.Size = New System.Drawing.Size(1682, 719)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panGraph
        '
        Me.panGraph.Controls.Add(Me.chtChart)
        Me.panGraph.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panGraph.Location = New System.Drawing.Point(0, 0)
        Me.panGraph.Name = "panGraph"
        Me.panGraph.Size = New System.Drawing.Size(839, 719)
        Me.panGraph.TabIndex = 0
        Me.panGraph.Width = 839
        '
        'chtChart
        '
        Me.chtChart.BackColor = System.Drawing.Color.Transparent
        Me.chtChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtChart.ForeColor = System.Drawing.Color.Black
        Me.chtChart.Location = New System.Drawing.Point(0, 0)
        Me.chtChart.Name = "chtChart"
        Me.chtChart.PropBag = resources.GetString("chtChart.PropBag")
        Me.chtChart.Size = New System.Drawing.Size(839, 719)
        Me.chtChart.TabIndex = 0
        Me.ThemeController.SetTheme(Me.chtChart, "(default)")
        '
        'panPreview
        '
        Me.panPreview.Controls.Add(Me.butPreview)
        Me.panPreview.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panPreview.Location = New System.Drawing.Point(843, 27)
        Me.panPreview.Name = "panPreview"
        Me.panPreview.Size = New System.Drawing.Size(418, 692)
        Me.panPreview.TabIndex = 2
        Me.panPreview.Text = "Vorschau"
        Me.panPreview.Width = 418
        '
        'butPreview
        '
        Me.butPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butPreview.Location = New System.Drawing.Point(0, 0)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(418, 692)
        Me.butPreview.TabIndex = 0
        Me.ThemeController.SetTheme(Me.butPreview, "(default)")
        Me.butPreview.UseVisualStyleBackColor = True
        Me.butPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'panProperties
        '
        Me.panProperties.Controls.Add(Me.conProperties)
        Me.panProperties.Height = 719
        Me.panProperties.Location = New System.Drawing.Point(1265, 0)
        Me.panProperties.Name = "panProperties"
        Me.panProperties.Size = New System.Drawing.Size(417, 719)
        Me.panProperties.TabIndex = 1
        '
        'conProperties
        '
        Me.conProperties.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conProperties.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conProperties.CollapsingAreaColor = System.Drawing.Color.White
        Me.conProperties.CollapsingCueColor = System.Drawing.Color.Black
        Me.conProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conProperties.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conProperties.ForeColor = System.Drawing.Color.Black
        Me.conProperties.HeaderForeColor = System.Drawing.Color.Black
        Me.conProperties.HeaderHeight = 27
        Me.conProperties.HeaderLineWidth = 1
        Me.conProperties.Location = New System.Drawing.Point(0, 0)
        Me.conProperties.Name = "conProperties"
        Me.conProperties.Panels.Add(Me.panInputPanel)
        Me.conProperties.Panels.Add(Me.panInfo)
        Me.conProperties.Size = New System.Drawing.Size(417, 719)
        Me.conProperties.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conProperties.SplitterMovingColor = System.Drawing.Color.Black
        Me.conProperties.TabIndex = 0
        Me.ThemeController.SetTheme(Me.conProperties, "(default)")
        Me.conProperties.UseParentVisualStyle = False
        '
        'panInputPanel
        '
        Me.panInputPanel.Height = 507
        Me.panInputPanel.Location = New System.Drawing.Point(0, 0)
        Me.panInputPanel.Name = "panInputPanel"
        Me.panInputPanel.Size = New System.Drawing.Size(417, 507)
        Me.panInputPanel.SizeRatio = 70.932R
        Me.panInputPanel.TabIndex = 0
        Me.panInputPanel.Width = 417
        '
        'panInfo
        '
        Me.panInfo.Height = 208
        Me.panInfo.Location = New System.Drawing.Point(0, 511)
        Me.panInfo.Name = "panInfo"
        Me.panInfo.Size = New System.Drawing.Size(417, 208)
        Me.panInfo.TabIndex = 1
        '
        'ribtogAxisTextVisible
        '
        CType(Me.ribtogAxisTextVisible, C1.Win.Ribbon.RibbonIconItem).LargeImage = CType(resources.GetObject("ribtogAxisTextVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogAxisTextVisible.Name = "ribtogAxisTextVisible"
        CType(Me.ribtogAxisTextVisible, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("ribtogAxisTextVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogAxisTextVisible.Text = "anzeigen"
        '
        'RibbonToggleButton1
        '
        Me.RibbonToggleButton1.Name = "RibbonToggleButton1"
        CType(Me.RibbonToggleButton1, C1.Win.Ribbon.RibbonIconItem).SmallImage = CType(resources.GetObject("RibbonToggleButton1.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButton1.Text = "Toggle Button"
        '
        'ChartDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1682, 937)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ChartDialog"
        Me.Text = "ChartDialog"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panGraph.ResumeLayout(False)
        CType(Me.chtChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPreview.ResumeLayout(False)
        CType(Me.butPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panProperties.ResumeLayout(False)
        CType(Me.conProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conProperties.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
