Imports System.Windows.Forms
Imports C1.Framework
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1InputPanel
Imports C1.Win.C1Chart
Imports C1.Win.C1SplitContainer
Imports C1.Win.Ribbon

Namespace Editors
Partial Class PointListEdit
    Inherits Global.Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PointListEdit))
        Dim MapLabeling4 As Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribtabStart = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpFormHandling = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCancel = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutConfirm = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutClose = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpLoadSave = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLoadList = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSaveList = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpPoints = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutNewPoint = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDeletePoints = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDeleteDoublings = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutShiftAllPoints = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpGraph = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbView = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkJoinPoints = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribbutResetScaling = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutMap = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.riblblZoom = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblXShift = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblYShift = New C1.Win.Ribbon.RibbonLabel()
        Me.ribtrcScale = New C1.Win.Ribbon.RibbonTrackBar()
        Me.ribtrcShiftX = New C1.Win.Ribbon.RibbonTrackBar()
        Me.ribtrcShiftY = New C1.Win.Ribbon.RibbonTrackBar()
        Me.ribgrpBackgroundMap = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLoadMap = New C1.Win.Ribbon.RibbonButton()
        Me.ribtogBackgroundMap = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogInput = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogTable = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogGraph = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogGMapOSM = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ributLocateGeoreferenceInOpenStreetmap = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabOSMMap = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpMapView = New C1.Win.Ribbon.RibbonGroup()
        Me.ributLocateGeoreferenceInOpenStreetmap1 = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogMarkerVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogMarkerTags = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogGeoReference = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribchkOverlaysMarkerVisible = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkOverlaysShader = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkOverlaysPictures = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpMapSettings = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkLineJoinPointgroups = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkShowScale = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcmbSelectMapProvider = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribgrpMapCurrentCoordinates = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtLongitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtLatitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator11 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtEasting = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtNorthing = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator12 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel1 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribtxtUTMMessage = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpMapHitterpoint = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtHitterLongitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtHitterLatitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutDeleteHitter = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpSaveTileMap = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutTileToClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSaveTileMapToFile = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLoadTileMapFromFile = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpLegend = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkShowTitle = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkMaptitleSouth = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribnumTitleHorizontalShift = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumTitleVerticalShift = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribgrpOverlaysShader = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtrcShader = New C1.Win.Ribbon.RibbonTrackBar()
        Me.ribchkOSMTileMapGrey = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpImages = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutOverlayAddPicture = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpGPX = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutImportGPXFromFile = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabMarkers = New C1.Win.Ribbon.RibbonTab()
        Me.riblblCurrentPointName = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtCurrentPointGruppe = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtCurrentPointName = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpCurrentPointFont = New C1.Win.Ribbon.RibbonGroup()
        Me.ribfntMarkerFont = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribnumMarkerFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator5 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtabCurrentPointForeColor = New C1.Win.Ribbon.RibbonColorPicker()
        Me.ribbutCurrentPointBackColor = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpCurrentPointOffset = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCurrentPointOffsetUL = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetCL = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetLL = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetUC = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetCC = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetLC = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetUR = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetCR = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointOffsetLR = New C1.Win.Ribbon.RibbonButton()
        Me.ribnumCurrentPointShift = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribcmbTooltipForm = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribgrpCurrentPointMarker = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbCurrentPointMarkerFromEnum = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribcmbCurrentPointMarkerFromImage = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribchkUseElribexMarker = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpCurrentPointApply = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCurrentPointApplyAll = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCurrentPointApplyGroup = New C1.Win.Ribbon.RibbonButton()
        Me.ribTabPictures = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpCurrentPictureCommands = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCurrentPictureDelete = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpCurrentPictureSizing = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonSeparator6 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribnumOverlayPictureWidth = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumOverlayPictureHeight = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumOverlayPictureRotation = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator7 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribchkOverlayPictureKeepRatio = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribbutOverlayPictureResetToStandard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutOverlayPictureResetToOrigin = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpCurrentPictureNaming = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtOverlayPicturesFilename = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtOverlayPicturesName = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribchkCurrentPictureShowName = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpCurrentPicturePosition = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumOverlayPicturesLon = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumOverlayPicturesLat = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribbutCurrentPictureCenterMap = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpCurrentPictureTransparency = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCurrentPictureTransperencyColor = New C1.Win.Ribbon.RibbonButton()
        Me.ribchkCurrentPictureApplyTransparency = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribgrpCurrentPictureIsMap = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumCurrentPictureMaterWidth = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribchkCurrentPictureIsMap = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribTabMeasure = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpMeasureView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogMeasureShow = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpMeasureReference = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtMeasureRefrenceLon = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtMeasureRefrenceLat = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpMeasureTarget = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtMeasureTargetLon = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtMeasureTargetLat = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpMeasureResult = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtMeasureResultLonDelta = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtMeasureResultLanDelta = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator8 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtMeasureResultLonDeltaMeter = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtMeasureResultLatDeltaMeter = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator9 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtMeasureResultDistance = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtMeasureResultDirection = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator10 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtMeasureResultCardinalDirection = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtabExtra = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpDXF = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutImportGPX = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpExtraExport = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutExportHPGL = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panInput = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanPointList = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumX1 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumY1 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumZ1 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutDel1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.panGraphics = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.chtLocation = New C1.Win.C1Chart.C1Chart()
        Me.panTable = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdPoints = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panBrowser = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.webbrwOSMLive = New System.Windows.Forms.WebBrowser()
        Me.panOSMMap = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.timRefeshChart = New System.Windows.Forms.Timer(Me.components)
        Me.gmapOSMTileMap = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panInput.SuspendLayout()
        CType(Me.inppanPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGraphics.SuspendLayout()
        CType(Me.chtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTable.SuspendLayout()
        CType(Me.grdPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBrowser.SuspendLayout()
        Me.panOSMMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Margin = New System.Windows.Forms.Padding(4)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(2275, 241)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabStart)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabOSMMap)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabMarkers)
        Me.C1Ribbon1.Tabs.Add(Me.ribTabPictures)
        Me.C1Ribbon1.Tabs.Add(Me.ribTabMeasure)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabExtra)
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("RibbonApplicationMenu1.IconSet"), System.Drawing.Image)))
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
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'ribtabStart
        '
        Me.ribtabStart.Groups.Add(Me.ribgrpFormHandling)
        Me.ribtabStart.Groups.Add(Me.ribgrpLoadSave)
        Me.ribtabStart.Groups.Add(Me.ribgrpPoints)
        Me.ribtabStart.Groups.Add(Me.ribgrpGraph)
        Me.ribtabStart.Groups.Add(Me.ribgrpBackgroundMap)
        Me.ribtabStart.Groups.Add(Me.ribgrpView)
        Me.ribtabStart.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtabStart.IconSet"), System.Drawing.Image)))
        Me.ribtabStart.Name = "ribtabStart"
        Me.ribtabStart.Text = "Start"
        '
        'ribgrpFormHandling
        '
        Me.ribgrpFormHandling.Items.Add(Me.ribbutCancel)
        Me.ribgrpFormHandling.Items.Add(Me.ribbutConfirm)
        Me.ribgrpFormHandling.Items.Add(Me.ribbutClose)
        Me.ribgrpFormHandling.Name = "ribgrpFormHandling"
        Me.ribgrpFormHandling.Text = "Editor Schließen"
        '
        'ribbutCancel
        '
        Me.ribbutCancel.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCancel.IconSet"), System.Drawing.Image)))
        Me.ribbutCancel.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCancel.IconSet1"), System.Drawing.Image)))
        Me.ribbutCancel.Name = "ribbutCancel"
        Me.ribbutCancel.Text = "Abbrechen"
        '
        'ribbutConfirm
        '
        Me.ribbutConfirm.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutConfirm.IconSet"), System.Drawing.Image)))
        Me.ribbutConfirm.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutConfirm.IconSet1"), System.Drawing.Image)))
        Me.ribbutConfirm.Name = "ribbutConfirm"
        Me.ribbutConfirm.Text = "Übernehmen"
        '
        'ribbutClose
        '
        Me.ribbutClose.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutClose.IconSet"), System.Drawing.Image)))
        Me.ribbutClose.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutClose.IconSet1"), System.Drawing.Image)))
        Me.ribbutClose.Name = "ribbutClose"
        Me.ribbutClose.Text = "Beenden"
        '
        'ribgrpLoadSave
        '
        Me.ribgrpLoadSave.Items.Add(Me.ribbutLoadList)
        Me.ribgrpLoadSave.Items.Add(Me.ribbutSaveList)
        Me.ribgrpLoadSave.Name = "ribgrpLoadSave"
        Me.ribgrpLoadSave.Text = "Datei"
        '
        'ribbutLoadList
        '
        Me.ribbutLoadList.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadList.IconSet"), System.Drawing.Image)))
        Me.ribbutLoadList.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadList.IconSet1"), System.Drawing.Image)))
        Me.ribbutLoadList.Name = "ribbutLoadList"
        Me.ribbutLoadList.Text = "Laden"
        '
        'ribbutSaveList
        '
        Me.ribbutSaveList.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutSaveList.IconSet"), System.Drawing.Image)))
        Me.ribbutSaveList.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutSaveList.IconSet1"), System.Drawing.Image)))
        Me.ribbutSaveList.Name = "ribbutSaveList"
        Me.ribbutSaveList.Text = "Speichern"
        '
        'ribgrpPoints
        '
        Me.ribgrpPoints.Items.Add(Me.ribbutNewPoint)
        Me.ribgrpPoints.Items.Add(Me.ribbutDeletePoints)
        Me.ribgrpPoints.Items.Add(Me.ribbutDeleteDoublings)
        Me.ribgrpPoints.Items.Add(Me.ribbutShiftAllPoints)
        Me.ribgrpPoints.Name = "ribgrpPoints"
        Me.ribgrpPoints.Text = "Bearbeiten"
        '
        'ribbutNewPoint
        '
        Me.ribbutNewPoint.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutNewPoint.IconSet"), System.Drawing.Image)))
        Me.ribbutNewPoint.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutNewPoint.IconSet1"), System.Drawing.Image)))
        Me.ribbutNewPoint.Name = "ribbutNewPoint"
        Me.ribbutNewPoint.Text = "Punkt hinzufügen"
        '
        'ribbutDeletePoints
        '
        Me.ribbutDeletePoints.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutDeletePoints.IconSet"), System.Drawing.Image)))
        Me.ribbutDeletePoints.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutDeletePoints.IconSet1"), System.Drawing.Image)))
        Me.ribbutDeletePoints.Name = "ribbutDeletePoints"
        Me.ribbutDeletePoints.Text = "Alle Punkte löschen"
        '
        'ribbutDeleteDoublings
        '
        Me.ribbutDeleteDoublings.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutDeleteDoublings.IconSet"), System.Drawing.Image)))
        Me.ribbutDeleteDoublings.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutDeleteDoublings.IconSet1"), System.Drawing.Image)))
        Me.ribbutDeleteDoublings.Name = "ribbutDeleteDoublings"
        Me.ribbutDeleteDoublings.Text = "Doppelte Punkte löschen"
        '
        'ribbutShiftAllPoints
        '
        Me.ribbutShiftAllPoints.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutShiftAllPoints.IconSet"), System.Drawing.Image)))
        Me.ribbutShiftAllPoints.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutShiftAllPoints.IconSet1"), System.Drawing.Image)))
        Me.ribbutShiftAllPoints.Name = "ribbutShiftAllPoints"
        Me.ribbutShiftAllPoints.Text = "Alle Punkte verschieben"
        '
        'ribgrpGraph
        '
        Me.ribgrpGraph.Items.Add(Me.ribcmbView)
        Me.ribgrpGraph.Items.Add(Me.ribchkJoinPoints)
        Me.ribgrpGraph.Items.Add(Me.ribbutResetScaling)
        Me.ribgrpGraph.Items.Add(Me.ribbutMap)
        Me.ribgrpGraph.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpGraph.Items.Add(Me.riblblZoom)
        Me.ribgrpGraph.Items.Add(Me.riblblXShift)
        Me.ribgrpGraph.Items.Add(Me.riblblYShift)
        Me.ribgrpGraph.Items.Add(Me.ribtrcScale)
        Me.ribgrpGraph.Items.Add(Me.ribtrcShiftX)
        Me.ribgrpGraph.Items.Add(Me.ribtrcShiftY)
        Me.ribgrpGraph.Name = "ribgrpGraph"
        Me.ribgrpGraph.Text = "Graphik"
        '
        'ribcmbView
        '
        Me.ribcmbView.Label = "Ansicht"
        Me.ribcmbView.Name = "ribcmbView"
        Me.ribcmbView.TextAreaWidth = 130
        '
        'ribchkJoinPoints
        '
        Me.ribchkJoinPoints.Checked = True
        Me.ribchkJoinPoints.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribchkJoinPoints.IconSet"), System.Drawing.Image)))
        Me.ribchkJoinPoints.Name = "ribchkJoinPoints"
        Me.ribchkJoinPoints.Text = "Punkte verbinden"
        '
        'ribbutResetScaling
        '
        Me.ribbutResetScaling.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutResetScaling.IconSet"), System.Drawing.Image)))
        Me.ribbutResetScaling.Name = "ribbutResetScaling"
        Me.ribbutResetScaling.Text = "zurücksetzen"
        '
        'ribbutMap
        '
        Me.ribbutMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutMap.IconSet"), System.Drawing.Image)))
        Me.ribbutMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutMap.IconSet1"), System.Drawing.Image)))
        Me.ribbutMap.Name = "ribbutMap"
        Me.ribbutMap.Text = "Hintergrundkarte"
        Me.ribbutMap.Visible = False
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'riblblZoom
        '
        Me.riblblZoom.Name = "riblblZoom"
        Me.riblblZoom.Text = "Zoom"
        '
        'riblblXShift
        '
        Me.riblblXShift.Name = "riblblXShift"
        Me.riblblXShift.Text = "X-Shift"
        '
        'riblblYShift
        '
        Me.riblblYShift.Name = "riblblYShift"
        Me.riblblYShift.Text = "Y-Shift"
        '
        'ribtrcScale
        '
        Me.ribtrcScale.Maximum = 9
        Me.ribtrcScale.Minimum = 1
        Me.ribtrcScale.Name = "ribtrcScale"
        Me.ribtrcScale.StepFrequency = 1
        Me.ribtrcScale.TickFrequency = 1
        Me.ribtrcScale.Value = 5
        '
        'ribtrcShiftX
        '
        Me.ribtrcShiftX.Minimum = -100
        Me.ribtrcShiftX.Name = "ribtrcShiftX"
        Me.ribtrcShiftX.StepFrequency = 10
        Me.ribtrcShiftX.TickFrequency = 20
        '
        'ribtrcShiftY
        '
        Me.ribtrcShiftY.Minimum = -100
        Me.ribtrcShiftY.Name = "ribtrcShiftY"
        Me.ribtrcShiftY.StepFrequency = 10
        Me.ribtrcShiftY.TickFrequency = 20
        '
        'ribgrpBackgroundMap
        '
        Me.ribgrpBackgroundMap.HasLauncherButton = True
        Me.ribgrpBackgroundMap.Items.Add(Me.ribbutLoadMap)
        Me.ribgrpBackgroundMap.Items.Add(Me.ribtogBackgroundMap)
        Me.ribgrpBackgroundMap.Name = "ribgrpBackgroundMap"
        Me.ribgrpBackgroundMap.Text = "Hintergrundkarte"
        '
        'ribbutLoadMap
        '
        Me.ribbutLoadMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadMap.IconSet"), System.Drawing.Image)))
        Me.ribbutLoadMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadMap.IconSet1"), System.Drawing.Image)))
        Me.ribbutLoadMap.Name = "ribbutLoadMap"
        Me.ribbutLoadMap.Text = "Laden"
        '
        'ribtogBackgroundMap
        '
        Me.ribtogBackgroundMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogBackgroundMap.IconSet"), System.Drawing.Image)))
        Me.ribtogBackgroundMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogBackgroundMap.IconSet1"), System.Drawing.Image)))
        Me.ribtogBackgroundMap.Name = "ribtogBackgroundMap"
        Me.ribtogBackgroundMap.Text = "Einblenden"
        '
        'ribgrpView
        '
        Me.ribgrpView.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribgrpView.IconSet"), System.Drawing.Image)))
        Me.ribgrpView.Items.Add(Me.ribtogInput)
        Me.ribgrpView.Items.Add(Me.ribtogTable)
        Me.ribgrpView.Items.Add(Me.ribtogGraph)
        Me.ribgrpView.Items.Add(Me.ribtogGMapOSM)
        Me.ribgrpView.Items.Add(Me.RibbonSeparator4)
        Me.ribgrpView.Items.Add(Me.ributLocateGeoreferenceInOpenStreetmap)
        Me.ribgrpView.Name = "ribgrpView"
        Me.ribgrpView.Text = "Ansicht"
        '
        'ribtogInput
        '
        Me.ribtogInput.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogInput.IconSet"), System.Drawing.Image)))
        Me.ribtogInput.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogInput.IconSet1"), System.Drawing.Image)))
        Me.ribtogInput.Name = "ribtogInput"
        Me.ribtogInput.Pressed = True
        Me.ribtogInput.Text = "Eingabe"
        '
        'ribtogTable
        '
        Me.ribtogTable.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogTable.IconSet"), System.Drawing.Image)))
        Me.ribtogTable.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogTable.IconSet1"), System.Drawing.Image)))
        Me.ribtogTable.Name = "ribtogTable"
        Me.ribtogTable.Text = "Tabelle"
        Me.ribtogTable.ToggleGroupName = "View"
        '
        'ribtogGraph
        '
        Me.ribtogGraph.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGraph.IconSet"), System.Drawing.Image)))
        Me.ribtogGraph.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGraph.IconSet1"), System.Drawing.Image)))
        Me.ribtogGraph.Name = "ribtogGraph"
        Me.ribtogGraph.Pressed = True
        Me.ribtogGraph.Text = "Graph"
        Me.ribtogGraph.ToggleGroupName = "View"
        '
        'ribtogGMapOSM
        '
        Me.ribtogGMapOSM.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGMapOSM.IconSet"), System.Drawing.Image)))
        Me.ribtogGMapOSM.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGMapOSM.IconSet1"), System.Drawing.Image)))
        Me.ribtogGMapOSM.Name = "ribtogGMapOSM"
        Me.ribtogGMapOSM.Pressed = True
        Me.ribtogGMapOSM.Text = "Rasterkarte"
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'ributLocateGeoreferenceInOpenStreetmap
        '
        Me.ributLocateGeoreferenceInOpenStreetmap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ributLocateGeoreferenceInOpenStreetmap.IconSet"), System.Drawing.Image)))
        Me.ributLocateGeoreferenceInOpenStreetmap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ributLocateGeoreferenceInOpenStreetmap.IconSet1"), System.Drawing.Image)))
        Me.ributLocateGeoreferenceInOpenStreetmap.Name = "ributLocateGeoreferenceInOpenStreetmap"
        Me.ributLocateGeoreferenceInOpenStreetmap.Text = "Refresh"
        '
        'ribtabOSMMap
        '
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpMapView)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpMapSettings)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpMapCurrentCoordinates)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpMapHitterpoint)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpSaveTileMap)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpLegend)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpOverlaysShader)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpImages)
        Me.ribtabOSMMap.Groups.Add(Me.ribgrpGPX)
        Me.ribtabOSMMap.Name = "ribtabOSMMap"
        Me.ribtabOSMMap.Text = "Rasterkarte"
        '
        'ribgrpMapView
        '
        Me.ribgrpMapView.Items.Add(Me.ributLocateGeoreferenceInOpenStreetmap1)
        Me.ribgrpMapView.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpMapView.Items.Add(Me.ribtogMarkerVisible)
        Me.ribgrpMapView.Items.Add(Me.ribtogMarkerTags)
        Me.ribgrpMapView.Items.Add(Me.ribtogGeoReference)
        Me.ribgrpMapView.Items.Add(Me.ribchkOverlaysMarkerVisible)
        Me.ribgrpMapView.Items.Add(Me.ribchkOverlaysShader)
        Me.ribgrpMapView.Items.Add(Me.ribchkOverlaysPictures)
        Me.ribgrpMapView.Name = "ribgrpMapView"
        Me.ribgrpMapView.Text = "Ansicht"
        '
        'ributLocateGeoreferenceInOpenStreetmap1
        '
        Me.ributLocateGeoreferenceInOpenStreetmap1.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ributLocateGeoreferenceInOpenStreetmap1.IconSet"), System.Drawing.Image)))
        Me.ributLocateGeoreferenceInOpenStreetmap1.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ributLocateGeoreferenceInOpenStreetmap1.IconSet1"), System.Drawing.Image)))
        Me.ributLocateGeoreferenceInOpenStreetmap1.Name = "ributLocateGeoreferenceInOpenStreetmap1"
        Me.ributLocateGeoreferenceInOpenStreetmap1.Text = "Refresh"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribtogMarkerVisible
        '
        Me.ribtogMarkerVisible.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, My.Resources.Resources.Marker_L))
        Me.ribtogMarkerVisible.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogMarkerVisible.IconSet"), System.Drawing.Image)))
        Me.ribtogMarkerVisible.Name = "ribtogMarkerVisible"
        Me.ribtogMarkerVisible.Text = "Marker"
        '
        'ribtogMarkerTags
        '
        Me.ribtogMarkerTags.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogMarkerTags.IconSet"), System.Drawing.Image)))
        Me.ribtogMarkerTags.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogMarkerTags.IconSet1"), System.Drawing.Image)))
        Me.ribtogMarkerTags.Name = "ribtogMarkerTags"
        Me.ribtogMarkerTags.Text = "Name"
        '
        'ribtogGeoReference
        '
        Me.ribtogGeoReference.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGeoReference.IconSet"), System.Drawing.Image)))
        Me.ribtogGeoReference.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogGeoReference.IconSet1"), System.Drawing.Image)))
        Me.ribtogGeoReference.Name = "ribtogGeoReference"
        Me.ribtogGeoReference.Text = "Georeferenz"
        '
        'ribchkOverlaysMarkerVisible
        '
        Me.ribchkOverlaysMarkerVisible.Name = "ribchkOverlaysMarkerVisible"
        Me.ribchkOverlaysMarkerVisible.Text = "Marker Layer"
        '
        'ribchkOverlaysShader
        '
        Me.ribchkOverlaysShader.Name = "ribchkOverlaysShader"
        Me.ribchkOverlaysShader.Text = "Schummern"
        '
        'ribchkOverlaysPictures
        '
        Me.ribchkOverlaysPictures.Name = "ribchkOverlaysPictures"
        Me.ribchkOverlaysPictures.Text = "Bilder Layer"
        '
        'ribgrpMapSettings
        '
        Me.ribgrpMapSettings.Items.Add(Me.ribchkLineJoinPointgroups)
        Me.ribgrpMapSettings.Items.Add(Me.ribchkShowScale)
        Me.ribgrpMapSettings.Items.Add(Me.ribcmbSelectMapProvider)
        Me.ribgrpMapSettings.Name = "ribgrpMapSettings"
        Me.ribgrpMapSettings.Text = "Einstellungen"
        '
        'ribchkLineJoinPointgroups
        '
        Me.ribchkLineJoinPointgroups.Checked = True
        Me.ribchkLineJoinPointgroups.Name = "ribchkLineJoinPointgroups"
        Me.ribchkLineJoinPointgroups.Text = " Gruppe verbinden"
        '
        'ribchkShowScale
        '
        Me.ribchkShowScale.Name = "ribchkShowScale"
        Me.ribchkShowScale.Text = "Maßstab anzeigen"
        '
        'ribcmbSelectMapProvider
        '
        Me.ribcmbSelectMapProvider.DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbSelectMapProvider.Label = "Quelle"
        Me.ribcmbSelectMapProvider.Name = "ribcmbSelectMapProvider"
        '
        'ribgrpMapCurrentCoordinates
        '
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtLongitude)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtLatitude)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonSeparator11)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtEasting)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtNorthing)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonSeparator12)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonLabel1)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtUTMMessage)
        Me.ribgrpMapCurrentCoordinates.Name = "ribgrpMapCurrentCoordinates"
        Me.ribgrpMapCurrentCoordinates.Text = "Aktuelle Position WGS 84"
        '
        'ribtxtLongitude
        '
        Me.ribtxtLongitude.Label = "ö.L."
        Me.ribtxtLongitude.LabelWidth = 25
        Me.ribtxtLongitude.Name = "ribtxtLongitude"
        Me.ribtxtLongitude.ReadOnly = True
        Me.ribtxtLongitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLongitude.TextAreaWidth = 60
        '
        'ribtxtLatitude
        '
        Me.ribtxtLatitude.Label = "n.B"
        Me.ribtxtLatitude.LabelWidth = 25
        Me.ribtxtLatitude.Name = "ribtxtLatitude"
        Me.ribtxtLatitude.ReadOnly = True
        Me.ribtxtLatitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLatitude.TextAreaWidth = 60
        '
        'RibbonSeparator11
        '
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        '
        'ribtxtEasting
        '
        Me.ribtxtEasting.Label = "Ost"
        Me.ribtxtEasting.LabelWidth = 25
        Me.ribtxtEasting.Name = "ribtxtEasting"
        Me.ribtxtEasting.ReadOnly = True
        Me.ribtxtEasting.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtEasting.TextAreaWidth = 70
        '
        'ribtxtNorthing
        '
        Me.ribtxtNorthing.Label = "Nord"
        Me.ribtxtNorthing.LabelWidth = 25
        Me.ribtxtNorthing.Name = "ribtxtNorthing"
        Me.ribtxtNorthing.ReadOnly = True
        Me.ribtxtNorthing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtNorthing.TextAreaWidth = 70
        '
        'RibbonSeparator12
        '
        Me.RibbonSeparator12.Name = "RibbonSeparator12"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "UTM Meldung"
        '
        'ribtxtUTMMessage
        '
        Me.ribtxtUTMMessage.Name = "ribtxtUTMMessage"
        Me.ribtxtUTMMessage.ReadOnly = True
        Me.ribtxtUTMMessage.TextAreaWidth = 100
        '
        'ribgrpMapHitterpoint
        '
        Me.ribgrpMapHitterpoint.Items.Add(Me.ribtxtHitterLongitude)
        Me.ribgrpMapHitterpoint.Items.Add(Me.ribtxtHitterLatitude)
        Me.ribgrpMapHitterpoint.Items.Add(Me.RibbonSeparator3)
        Me.ribgrpMapHitterpoint.Items.Add(Me.ribbutDeleteHitter)
        Me.ribgrpMapHitterpoint.Name = "ribgrpMapHitterpoint"
        Me.ribgrpMapHitterpoint.Text = "Punktanzeige"
        '
        'ribtxtHitterLongitude
        '
        Me.ribtxtHitterLongitude.Label = "ö.L."
        Me.ribtxtHitterLongitude.LabelWidth = 25
        Me.ribtxtHitterLongitude.Name = "ribtxtHitterLongitude"
        Me.ribtxtHitterLongitude.ReadOnly = True
        Me.ribtxtHitterLongitude.TextAreaWidth = 60
        '
        'ribtxtHitterLatitude
        '
        Me.ribtxtHitterLatitude.Label = "n.B."
        Me.ribtxtHitterLatitude.LabelWidth = 25
        Me.ribtxtHitterLatitude.Name = "ribtxtHitterLatitude"
        Me.ribtxtHitterLatitude.ReadOnly = True
        Me.ribtxtHitterLatitude.TextAreaWidth = 60
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'ribbutDeleteHitter
        '
        Me.ribbutDeleteHitter.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, My.Resources.Resources.Delete_L))
        Me.ribbutDeleteHitter.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, My.Resources.Resources.Delete_S))
        Me.ribbutDeleteHitter.Name = "ribbutDeleteHitter"
        Me.ribbutDeleteHitter.Text = "Anzeige in Karte löschen"
        '
        'ribgrpSaveTileMap
        '
        Me.ribgrpSaveTileMap.Items.Add(Me.ribbutTileToClipboard)
        Me.ribgrpSaveTileMap.Items.Add(Me.ribbutSaveTileMapToFile)
        Me.ribgrpSaveTileMap.Items.Add(Me.ribbutLoadTileMapFromFile)
        Me.ribgrpSaveTileMap.Name = "ribgrpSaveTileMap"
        Me.ribgrpSaveTileMap.Text = "Speichern"
        '
        'ribbutTileToClipboard
        '
        Me.ribbutTileToClipboard.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutTileToClipboard.IconSet"), System.Drawing.Image)))
        Me.ribbutTileToClipboard.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutTileToClipboard.IconSet1"), System.Drawing.Image)))
        Me.ribbutTileToClipboard.Name = "ribbutTileToClipboard"
        Me.ribbutTileToClipboard.Text = "Zwischenablage"
        '
        'ribbutSaveTileMapToFile
        '
        Me.ribbutSaveTileMapToFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutSaveTileMapToFile.IconSet"), System.Drawing.Image)))
        Me.ribbutSaveTileMapToFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutSaveTileMapToFile.IconSet1"), System.Drawing.Image)))
        Me.ribbutSaveTileMapToFile.Name = "ribbutSaveTileMapToFile"
        Me.ribbutSaveTileMapToFile.Text = "Speichern"
        '
        'ribbutLoadTileMapFromFile
        '
        Me.ribbutLoadTileMapFromFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadTileMapFromFile.IconSet"), System.Drawing.Image)))
        Me.ribbutLoadTileMapFromFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutLoadTileMapFromFile.IconSet1"), System.Drawing.Image)))
        Me.ribbutLoadTileMapFromFile.Name = "ribbutLoadTileMapFromFile"
        Me.ribbutLoadTileMapFromFile.Text = "Laden"
        '
        'ribgrpLegend
        '
        Me.ribgrpLegend.Items.Add(Me.ribchkShowTitle)
        Me.ribgrpLegend.Items.Add(Me.ribchkMaptitleSouth)
        Me.ribgrpLegend.Items.Add(Me.ribnumTitleHorizontalShift)
        Me.ribgrpLegend.Items.Add(Me.ribnumTitleVerticalShift)
        Me.ribgrpLegend.Name = "ribgrpLegend"
        Me.ribgrpLegend.Text = "Legende"
        '
        'ribchkShowTitle
        '
        Me.ribchkShowTitle.Checked = True
        Me.ribchkShowTitle.Name = "ribchkShowTitle"
        Me.ribchkShowTitle.Text = "anzeigen"
        '
        'ribchkMaptitleSouth
        '
        Me.ribchkMaptitleSouth.Name = "ribchkMaptitleSouth"
        Me.ribchkMaptitleSouth.Text = "unten"
        Me.ribchkMaptitleSouth.Visible = False
        '
        'ribnumTitleHorizontalShift
        '
        Me.ribnumTitleHorizontalShift.CurrencySymbol = "px"
        Me.ribnumTitleHorizontalShift.DecimalPlaces = 0
        Me.ribnumTitleHorizontalShift.Format = "c"
        Me.ribnumTitleHorizontalShift.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ribnumTitleHorizontalShift.Label = "nach rechts"
        Me.ribnumTitleHorizontalShift.LabelWidth = 65
        Me.ribnumTitleHorizontalShift.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribnumTitleHorizontalShift.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.ribnumTitleHorizontalShift.Name = "ribnumTitleHorizontalShift"
        Me.ribnumTitleHorizontalShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumTitleHorizontalShift.TextAreaWidth = 40
        Me.ribnumTitleHorizontalShift.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'ribnumTitleVerticalShift
        '
        Me.ribnumTitleVerticalShift.CurrencySymbol = "px"
        Me.ribnumTitleVerticalShift.DecimalPlaces = 0
        Me.ribnumTitleVerticalShift.Format = "c"
        Me.ribnumTitleVerticalShift.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ribnumTitleVerticalShift.Label = "nach unten"
        Me.ribnumTitleVerticalShift.LabelWidth = 65
        Me.ribnumTitleVerticalShift.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribnumTitleVerticalShift.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.ribnumTitleVerticalShift.Name = "ribnumTitleVerticalShift"
        Me.ribnumTitleVerticalShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumTitleVerticalShift.TextAreaWidth = 40
        Me.ribnumTitleVerticalShift.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'ribgrpOverlaysShader
        '
        Me.ribgrpOverlaysShader.Items.Add(Me.ribtrcShader)
        Me.ribgrpOverlaysShader.Items.Add(Me.ribchkOSMTileMapGrey)
        Me.ribgrpOverlaysShader.Name = "ribgrpOverlaysShader"
        Me.ribgrpOverlaysShader.Text = "Schummern"
        '
        'ribtrcShader
        '
        Me.ribtrcShader.Maximum = 255
        Me.ribtrcShader.Name = "ribtrcShader"
        Me.ribtrcShader.TickFrequency = 51
        Me.ribtrcShader.Value = 127
        '
        'ribchkOSMTileMapGrey
        '
        Me.ribchkOSMTileMapGrey.Name = "ribchkOSMTileMapGrey"
        Me.ribchkOSMTileMapGrey.Text = "Graustufen"
        '
        'ribgrpImages
        '
        Me.ribgrpImages.Items.Add(Me.ribbutOverlayAddPicture)
        Me.ribgrpImages.Name = "ribgrpImages"
        Me.ribgrpImages.Text = "Bilder"
        '
        'ribbutOverlayAddPicture
        '
        Me.ribbutOverlayAddPicture.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutOverlayAddPicture.IconSet"), System.Drawing.Image)))
        Me.ribbutOverlayAddPicture.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutOverlayAddPicture.IconSet1"), System.Drawing.Image)))
        Me.ribbutOverlayAddPicture.Name = "ribbutOverlayAddPicture"
        Me.ribbutOverlayAddPicture.Text = "Bild hinzufügen"
        '
        'ribgrpGPX
        '
        Me.ribgrpGPX.Items.Add(Me.ribbutImportGPXFromFile)
        Me.ribgrpGPX.Name = "ribgrpGPX"
        Me.ribgrpGPX.Text = "GPX Tracks"
        '
        'ribbutImportGPXFromFile
        '
        Me.ribbutImportGPXFromFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutImportGPXFromFile.IconSet"), System.Drawing.Image)))
        Me.ribbutImportGPXFromFile.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutImportGPXFromFile.IconSet1"), System.Drawing.Image)))
        Me.ribbutImportGPXFromFile.Name = "ribbutImportGPXFromFile"
        Me.ribbutImportGPXFromFile.Text = "Tracks hinzufügen"
        '
        'ribtabMarkers
        '
        Me.ribtabMarkers.Groups.Add(Me.riblblCurrentPointName)
        Me.ribtabMarkers.Groups.Add(Me.ribgrpCurrentPointFont)
        Me.ribtabMarkers.Groups.Add(Me.ribgrpCurrentPointOffset)
        Me.ribtabMarkers.Groups.Add(Me.ribgrpCurrentPointMarker)
        Me.ribtabMarkers.Groups.Add(Me.ribgrpCurrentPointApply)
        Me.ribtabMarkers.Name = "ribtabMarkers"
        Me.ribtabMarkers.Text = "Marker "
        '
        'riblblCurrentPointName
        '
        Me.riblblCurrentPointName.Items.Add(Me.ribtxtCurrentPointGruppe)
        Me.riblblCurrentPointName.Items.Add(Me.ribtxtCurrentPointName)
        Me.riblblCurrentPointName.Name = "riblblCurrentPointName"
        Me.riblblCurrentPointName.Text = "Name des Punktes"
        '
        'ribtxtCurrentPointGruppe
        '
        Me.ribtxtCurrentPointGruppe.Label = "Gruppe"
        Me.ribtxtCurrentPointGruppe.LabelWidth = 45
        Me.ribtxtCurrentPointGruppe.Name = "ribtxtCurrentPointGruppe"
        Me.ribtxtCurrentPointGruppe.ReadOnly = True
        Me.ribtxtCurrentPointGruppe.TextAreaWidth = 120
        '
        'ribtxtCurrentPointName
        '
        Me.ribtxtCurrentPointName.Label = "Name"
        Me.ribtxtCurrentPointName.LabelWidth = 45
        Me.ribtxtCurrentPointName.Name = "ribtxtCurrentPointName"
        Me.ribtxtCurrentPointName.ReadOnly = True
        Me.ribtxtCurrentPointName.TextAreaWidth = 120
        '
        'ribgrpCurrentPointFont
        '
        Me.ribgrpCurrentPointFont.Items.Add(Me.ribfntMarkerFont)
        Me.ribgrpCurrentPointFont.Items.Add(Me.ribnumMarkerFontSize)
        Me.ribgrpCurrentPointFont.Items.Add(Me.RibbonSeparator5)
        Me.ribgrpCurrentPointFont.Items.Add(Me.ribtabCurrentPointForeColor)
        Me.ribgrpCurrentPointFont.Items.Add(Me.ribbutCurrentPointBackColor)
        Me.ribgrpCurrentPointFont.Name = "ribgrpCurrentPointFont"
        Me.ribgrpCurrentPointFont.Text = "Schrift"
        '
        'ribfntMarkerFont
        '
        Me.ribfntMarkerFont.DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribfntMarkerFont.Label = "Familie"
        Me.ribfntMarkerFont.LabelWidth = 40
        Me.ribfntMarkerFont.MaxDropDownItems = 24
        Me.ribfntMarkerFont.Name = "ribfntMarkerFont"
        Me.ribfntMarkerFont.TextAreaWidth = 130
        '
        'ribnumMarkerFontSize
        '
        Me.ribnumMarkerFontSize.Label = "Größe"
        Me.ribnumMarkerFontSize.LabelWidth = 40
        Me.ribnumMarkerFontSize.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.ribnumMarkerFontSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ribnumMarkerFontSize.Name = "ribnumMarkerFontSize"
        Me.ribnumMarkerFontSize.TextAreaWidth = 30
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'ribtabCurrentPointForeColor
        '
        Me.ribtabCurrentPointForeColor.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtabCurrentPointForeColor.IconSet"), System.Drawing.Image)))
        Me.ribtabCurrentPointForeColor.Name = "ribtabCurrentPointForeColor"
        '
        'ribbutCurrentPointBackColor
        '
        Me.ribbutCurrentPointBackColor.AllowImageScaling = False
        Me.ribbutCurrentPointBackColor.Name = "ribbutCurrentPointBackColor"
        '
        'ribgrpCurrentPointOffset
        '
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetUL)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetCL)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetLL)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetUC)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetCC)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetLC)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetUR)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetCR)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribbutCurrentPointOffsetLR)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribnumCurrentPointShift)
        Me.ribgrpCurrentPointOffset.Items.Add(Me.ribcmbTooltipForm)
        Me.ribgrpCurrentPointOffset.Name = "ribgrpCurrentPointOffset"
        Me.ribgrpCurrentPointOffset.Text = "Verschiebung des Tags"
        '
        'ribbutCurrentPointOffsetUL
        '
        Me.ribbutCurrentPointOffsetUL.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetUL.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetUL.Name = "ribbutCurrentPointOffsetUL"
        '
        'ribbutCurrentPointOffsetCL
        '
        Me.ribbutCurrentPointOffsetCL.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetCL.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetCL.Name = "ribbutCurrentPointOffsetCL"
        '
        'ribbutCurrentPointOffsetLL
        '
        Me.ribbutCurrentPointOffsetLL.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetLL.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetLL.Name = "ribbutCurrentPointOffsetLL"
        '
        'ribbutCurrentPointOffsetUC
        '
        Me.ribbutCurrentPointOffsetUC.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetUC.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetUC.Name = "ribbutCurrentPointOffsetUC"
        '
        'ribbutCurrentPointOffsetCC
        '
        Me.ribbutCurrentPointOffsetCC.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetCC.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetCC.Name = "ribbutCurrentPointOffsetCC"
        '
        'ribbutCurrentPointOffsetLC
        '
        Me.ribbutCurrentPointOffsetLC.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetLC.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetLC.Name = "ribbutCurrentPointOffsetLC"
        '
        'ribbutCurrentPointOffsetUR
        '
        Me.ribbutCurrentPointOffsetUR.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetUR.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetUR.Name = "ribbutCurrentPointOffsetUR"
        '
        'ribbutCurrentPointOffsetCR
        '
        Me.ribbutCurrentPointOffsetCR.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetCR.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetCR.Name = "ribbutCurrentPointOffsetCR"
        '
        'ribbutCurrentPointOffsetLR
        '
        Me.ribbutCurrentPointOffsetLR.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointOffsetLR.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointOffsetLR.Name = "ribbutCurrentPointOffsetLR"
        '
        'ribnumCurrentPointShift
        '
        Me.ribnumCurrentPointShift.Label = "Verschiebung"
        Me.ribnumCurrentPointShift.LabelWidth = 70
        Me.ribnumCurrentPointShift.Name = "ribnumCurrentPointShift"
        Me.ribnumCurrentPointShift.TextAreaWidth = 30
        '
        'ribcmbTooltipForm
        '
        Me.ribcmbTooltipForm.Label = "Form"
        Me.ribcmbTooltipForm.LabelWidth = 70
        Me.ribcmbTooltipForm.Name = "ribcmbTooltipForm"
        '
        'ribgrpCurrentPointMarker
        '
        Me.ribgrpCurrentPointMarker.Items.Add(Me.ribcmbCurrentPointMarkerFromEnum)
        Me.ribgrpCurrentPointMarker.Items.Add(Me.ribcmbCurrentPointMarkerFromImage)
        Me.ribgrpCurrentPointMarker.Items.Add(Me.ribchkUseElribexMarker)
        Me.ribgrpCurrentPointMarker.Name = "ribgrpCurrentPointMarker"
        Me.ribgrpCurrentPointMarker.Text = "Markerwahl"
        '
        'ribcmbCurrentPointMarkerFromEnum
        '
        Me.ribcmbCurrentPointMarkerFromEnum.Label = "einfache Marker"
        Me.ribcmbCurrentPointMarkerFromEnum.LabelWidth = 80
        Me.ribcmbCurrentPointMarkerFromEnum.MaxDropDownItems = 30
        Me.ribcmbCurrentPointMarkerFromEnum.Name = "ribcmbCurrentPointMarkerFromEnum"
        Me.ribcmbCurrentPointMarkerFromEnum.TextAreaWidth = 130
        '
        'ribcmbCurrentPointMarkerFromImage
        '
        Me.ribcmbCurrentPointMarkerFromImage.Label = "aus Bildern"
        Me.ribcmbCurrentPointMarkerFromImage.LabelWidth = 80
        Me.ribcmbCurrentPointMarkerFromImage.MaxDropDownItems = 12
        Me.ribcmbCurrentPointMarkerFromImage.Name = "ribcmbCurrentPointMarkerFromImage"
        Me.ribcmbCurrentPointMarkerFromImage.TextAreaWidth = 130
        '
        'ribchkUseElribexMarker
        '
        Me.ribchkUseElribexMarker.Name = "ribchkUseElribexMarker"
        Me.ribchkUseElribexMarker.Text = "Marker aus Bildern anwenden"
        '
        'ribgrpCurrentPointApply
        '
        Me.ribgrpCurrentPointApply.Items.Add(Me.ribbutCurrentPointApplyAll)
        Me.ribgrpCurrentPointApply.Items.Add(Me.ribbutCurrentPointApplyGroup)
        Me.ribgrpCurrentPointApply.Name = "ribgrpCurrentPointApply"
        Me.ribgrpCurrentPointApply.Text = "Extra"
        '
        'ribbutCurrentPointApplyAll
        '
        Me.ribbutCurrentPointApplyAll.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointApplyAll.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointApplyAll.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointApplyAll.IconSet1"), System.Drawing.Image)))
        Me.ribbutCurrentPointApplyAll.Name = "ribbutCurrentPointApplyAll"
        Me.ribbutCurrentPointApplyAll.Text = "auf all Punkte anwenden"
        '
        'ribbutCurrentPointApplyGroup
        '
        Me.ribbutCurrentPointApplyGroup.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointApplyGroup.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPointApplyGroup.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPointApplyGroup.IconSet1"), System.Drawing.Image)))
        Me.ribbutCurrentPointApplyGroup.Name = "ribbutCurrentPointApplyGroup"
        Me.ribbutCurrentPointApplyGroup.Text = "auf Gruppe anwenden"
        '
        'ribTabPictures
        '
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPictureCommands)
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPictureSizing)
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPictureNaming)
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPicturePosition)
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPictureTransparency)
        Me.ribTabPictures.Groups.Add(Me.ribgrpCurrentPictureIsMap)
        Me.ribTabPictures.Name = "ribTabPictures"
        Me.ribTabPictures.Text = "Bild"
        '
        'ribgrpCurrentPictureCommands
        '
        Me.ribgrpCurrentPictureCommands.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribgrpCurrentPictureCommands.IconSet"), System.Drawing.Image)))
        Me.ribgrpCurrentPictureCommands.Items.Add(Me.ribbutCurrentPictureDelete)
        Me.ribgrpCurrentPictureCommands.Name = "ribgrpCurrentPictureCommands"
        Me.ribgrpCurrentPictureCommands.Text = "Befehle"
        '
        'ribbutCurrentPictureDelete
        '
        Me.ribbutCurrentPictureDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPictureDelete.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPictureDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPictureDelete.IconSet1"), System.Drawing.Image)))
        Me.ribbutCurrentPictureDelete.Name = "ribbutCurrentPictureDelete"
        Me.ribbutCurrentPictureDelete.Text = "Bild löschen"
        '
        'ribgrpCurrentPictureSizing
        '
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.RibbonSeparator6)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribnumOverlayPictureWidth)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribnumOverlayPictureHeight)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribnumOverlayPictureRotation)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.RibbonSeparator7)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribchkOverlayPictureKeepRatio)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribbutOverlayPictureResetToStandard)
        Me.ribgrpCurrentPictureSizing.Items.Add(Me.ribbutOverlayPictureResetToOrigin)
        Me.ribgrpCurrentPictureSizing.Name = "ribgrpCurrentPictureSizing"
        Me.ribgrpCurrentPictureSizing.Text = "Abmessungen"
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'ribnumOverlayPictureWidth
        '
        Me.ribnumOverlayPictureWidth.Label = "Breite"
        Me.ribnumOverlayPictureWidth.LabelWidth = 50
        Me.ribnumOverlayPictureWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.ribnumOverlayPictureWidth.Name = "ribnumOverlayPictureWidth"
        Me.ribnumOverlayPictureWidth.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'ribnumOverlayPictureHeight
        '
        Me.ribnumOverlayPictureHeight.Label = "Höhe"
        Me.ribnumOverlayPictureHeight.LabelWidth = 50
        Me.ribnumOverlayPictureHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.ribnumOverlayPictureHeight.Name = "ribnumOverlayPictureHeight"
        Me.ribnumOverlayPictureHeight.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'ribnumOverlayPictureRotation
        '
        Me.ribnumOverlayPictureRotation.Label = "Drehung"
        Me.ribnumOverlayPictureRotation.LabelWidth = 50
        Me.ribnumOverlayPictureRotation.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.ribnumOverlayPictureRotation.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.ribnumOverlayPictureRotation.Name = "ribnumOverlayPictureRotation"
        Me.ribnumOverlayPictureRotation.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'RibbonSeparator7
        '
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        '
        'ribchkOverlayPictureKeepRatio
        '
        Me.ribchkOverlayPictureKeepRatio.Name = "ribchkOverlayPictureKeepRatio"
        Me.ribchkOverlayPictureKeepRatio.Text = "Seitenverhältnis beibehalten"
        '
        'ribbutOverlayPictureResetToStandard
        '
        Me.ribbutOverlayPictureResetToStandard.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutOverlayPictureResetToStandard.IconSet"), System.Drawing.Image)))
        Me.ribbutOverlayPictureResetToStandard.Name = "ribbutOverlayPictureResetToStandard"
        Me.ribbutOverlayPictureResetToStandard.Text = "auf Standardgröße zurücksetzen"
        '
        'ribbutOverlayPictureResetToOrigin
        '
        Me.ribbutOverlayPictureResetToOrigin.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutOverlayPictureResetToOrigin.IconSet"), System.Drawing.Image)))
        Me.ribbutOverlayPictureResetToOrigin.Name = "ribbutOverlayPictureResetToOrigin"
        Me.ribbutOverlayPictureResetToOrigin.Text = "auf Originalgröße zurücksetzen"
        '
        'ribgrpCurrentPictureNaming
        '
        Me.ribgrpCurrentPictureNaming.Items.Add(Me.ribtxtOverlayPicturesFilename)
        Me.ribgrpCurrentPictureNaming.Items.Add(Me.ribtxtOverlayPicturesName)
        Me.ribgrpCurrentPictureNaming.Items.Add(Me.ribchkCurrentPictureShowName)
        Me.ribgrpCurrentPictureNaming.Name = "ribgrpCurrentPictureNaming"
        Me.ribgrpCurrentPictureNaming.Text = "Benennung"
        '
        'ribtxtOverlayPicturesFilename
        '
        Me.ribtxtOverlayPicturesFilename.Label = "Datei"
        Me.ribtxtOverlayPicturesFilename.LabelWidth = 35
        Me.ribtxtOverlayPicturesFilename.Name = "ribtxtOverlayPicturesFilename"
        Me.ribtxtOverlayPicturesFilename.ReadOnly = True
        Me.ribtxtOverlayPicturesFilename.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtOverlayPicturesFilename.TextAreaWidth = 200
        '
        'ribtxtOverlayPicturesName
        '
        Me.ribtxtOverlayPicturesName.Label = "Name"
        Me.ribtxtOverlayPicturesName.LabelWidth = 35
        Me.ribtxtOverlayPicturesName.Name = "ribtxtOverlayPicturesName"
        Me.ribtxtOverlayPicturesName.TextAreaWidth = 200
        '
        'ribchkCurrentPictureShowName
        '
        Me.ribchkCurrentPictureShowName.Checked = True
        Me.ribchkCurrentPictureShowName.Name = "ribchkCurrentPictureShowName"
        Me.ribchkCurrentPictureShowName.Text = "Name anzeigen"
        '
        'ribgrpCurrentPicturePosition
        '
        Me.ribgrpCurrentPicturePosition.Items.Add(Me.ribnumOverlayPicturesLon)
        Me.ribgrpCurrentPicturePosition.Items.Add(Me.ribnumOverlayPicturesLat)
        Me.ribgrpCurrentPicturePosition.Items.Add(Me.ribbutCurrentPictureCenterMap)
        Me.ribgrpCurrentPicturePosition.Name = "ribgrpCurrentPicturePosition"
        Me.ribgrpCurrentPicturePosition.Text = "Position"
        '
        'ribnumOverlayPicturesLon
        '
        Me.ribnumOverlayPicturesLon.Format = "n6"
        Me.ribnumOverlayPicturesLon.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.ribnumOverlayPicturesLon.Label = "geogr. Länge"
        Me.ribnumOverlayPicturesLon.LabelWidth = 65
        Me.ribnumOverlayPicturesLon.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.ribnumOverlayPicturesLon.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.ribnumOverlayPicturesLon.Name = "ribnumOverlayPicturesLon"
        Me.ribnumOverlayPicturesLon.Value = New Decimal(New Integer() {565, 0, 0, 65536})
        '
        'ribnumOverlayPicturesLat
        '
        Me.ribnumOverlayPicturesLat.Format = "n6"
        Me.ribnumOverlayPicturesLat.Increment = New Decimal(New Integer() {1, 0, 0, 327680})
        Me.ribnumOverlayPicturesLat.Label = "geogr. Breite"
        Me.ribnumOverlayPicturesLat.LabelWidth = 65
        Me.ribnumOverlayPicturesLat.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.ribnumOverlayPicturesLat.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.ribnumOverlayPicturesLat.Name = "ribnumOverlayPicturesLat"
        '
        'ribbutCurrentPictureCenterMap
        '
        Me.ribbutCurrentPictureCenterMap.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCurrentPictureCenterMap.IconSet"), System.Drawing.Image)))
        Me.ribbutCurrentPictureCenterMap.Name = "ribbutCurrentPictureCenterMap"
        Me.ribbutCurrentPictureCenterMap.Text = "Karte auf Bild zentrieren"
        '
        'ribgrpCurrentPictureTransparency
        '
        Me.ribgrpCurrentPictureTransparency.Items.Add(Me.ribbutCurrentPictureTransperencyColor)
        Me.ribgrpCurrentPictureTransparency.Items.Add(Me.ribchkCurrentPictureApplyTransparency)
        Me.ribgrpCurrentPictureTransparency.Name = "ribgrpCurrentPictureTransparency"
        Me.ribgrpCurrentPictureTransparency.Text = "Transparenz"
        '
        'ribbutCurrentPictureTransperencyColor
        '
        Me.ribbutCurrentPictureTransperencyColor.AllowImageScaling = False
        Me.ribbutCurrentPictureTransperencyColor.Name = "ribbutCurrentPictureTransperencyColor"
        '
        'ribchkCurrentPictureApplyTransparency
        '
        Me.ribchkCurrentPictureApplyTransparency.Name = "ribchkCurrentPictureApplyTransparency"
        Me.ribchkCurrentPictureApplyTransparency.Text = "anwenden"
        '
        'ribgrpCurrentPictureIsMap
        '
        Me.ribgrpCurrentPictureIsMap.Items.Add(Me.ribnumCurrentPictureMaterWidth)
        Me.ribgrpCurrentPictureIsMap.Items.Add(Me.ribchkCurrentPictureIsMap)
        Me.ribgrpCurrentPictureIsMap.Name = "ribgrpCurrentPictureIsMap"
        Me.ribgrpCurrentPictureIsMap.Text = "Karten-Overlay"
        '
        'ribnumCurrentPictureMaterWidth
        '
        Me.ribnumCurrentPictureMaterWidth.Format = "n2"
        Me.ribnumCurrentPictureMaterWidth.Label = "Breite in Meter"
        Me.ribnumCurrentPictureMaterWidth.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.ribnumCurrentPictureMaterWidth.Name = "ribnumCurrentPictureMaterWidth"
        Me.ribnumCurrentPictureMaterWidth.ReadOnly = True
        '
        'ribchkCurrentPictureIsMap
        '
        Me.ribchkCurrentPictureIsMap.Name = "ribchkCurrentPictureIsMap"
        Me.ribchkCurrentPictureIsMap.Text = "Bild ist Karte"
        '
        'ribTabMeasure
        '
        Me.ribTabMeasure.Groups.Add(Me.ribgrpMeasureView)
        Me.ribTabMeasure.Groups.Add(Me.ribgrpMeasureReference)
        Me.ribTabMeasure.Groups.Add(Me.ribgrpMeasureTarget)
        Me.ribTabMeasure.Groups.Add(Me.ribgrpMeasureResult)
        Me.ribTabMeasure.Name = "ribTabMeasure"
        Me.ribTabMeasure.Text = "Messen"
        '
        'ribgrpMeasureView
        '
        Me.ribgrpMeasureView.Items.Add(Me.ribtogMeasureShow)
        Me.ribgrpMeasureView.Name = "ribgrpMeasureView"
        Me.ribgrpMeasureView.Text = "Ansicht"
        '
        'ribtogMeasureShow
        '
        Me.ribtogMeasureShow.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogMeasureShow.IconSet"), System.Drawing.Image)))
        Me.ribtogMeasureShow.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogMeasureShow.IconSet1"), System.Drawing.Image)))
        Me.ribtogMeasureShow.Name = "ribtogMeasureShow"
        Me.ribtogMeasureShow.Text = "Marker anzeigen"
        '
        'ribgrpMeasureReference
        '
        Me.ribgrpMeasureReference.Items.Add(Me.ribtxtMeasureRefrenceLon)
        Me.ribgrpMeasureReference.Items.Add(Me.ribtxtMeasureRefrenceLat)
        Me.ribgrpMeasureReference.Name = "ribgrpMeasureReference"
        Me.ribgrpMeasureReference.Text = "Referenzpunkt"
        '
        'ribtxtMeasureRefrenceLon
        '
        Me.ribtxtMeasureRefrenceLon.Label = "östliche Länge"
        Me.ribtxtMeasureRefrenceLon.LabelWidth = 75
        Me.ribtxtMeasureRefrenceLon.Name = "ribtxtMeasureRefrenceLon"
        Me.ribtxtMeasureRefrenceLon.ReadOnly = True
        Me.ribtxtMeasureRefrenceLon.TextAreaWidth = 60
        '
        'ribtxtMeasureRefrenceLat
        '
        Me.ribtxtMeasureRefrenceLat.Label = "nördliche Breite"
        Me.ribtxtMeasureRefrenceLat.LabelWidth = 75
        Me.ribtxtMeasureRefrenceLat.Name = "ribtxtMeasureRefrenceLat"
        Me.ribtxtMeasureRefrenceLat.ReadOnly = True
        Me.ribtxtMeasureRefrenceLat.TextAreaWidth = 60
        '
        'ribgrpMeasureTarget
        '
        Me.ribgrpMeasureTarget.Items.Add(Me.ribtxtMeasureTargetLon)
        Me.ribgrpMeasureTarget.Items.Add(Me.ribtxtMeasureTargetLat)
        Me.ribgrpMeasureTarget.Name = "ribgrpMeasureTarget"
        Me.ribgrpMeasureTarget.Text = "Zielpunkt"
        '
        'ribtxtMeasureTargetLon
        '
        Me.ribtxtMeasureTargetLon.Label = "östliche Länge"
        Me.ribtxtMeasureTargetLon.LabelWidth = 75
        Me.ribtxtMeasureTargetLon.Name = "ribtxtMeasureTargetLon"
        Me.ribtxtMeasureTargetLon.ReadOnly = True
        Me.ribtxtMeasureTargetLon.TextAreaWidth = 60
        '
        'ribtxtMeasureTargetLat
        '
        Me.ribtxtMeasureTargetLat.Label = "nördliche Breite"
        Me.ribtxtMeasureTargetLat.LabelWidth = 75
        Me.ribtxtMeasureTargetLat.Name = "ribtxtMeasureTargetLat"
        Me.ribtxtMeasureTargetLat.ReadOnly = True
        Me.ribtxtMeasureTargetLat.TextAreaWidth = 60
        '
        'ribgrpMeasureResult
        '
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultLonDelta)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultLanDelta)
        Me.ribgrpMeasureResult.Items.Add(Me.RibbonSeparator8)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultLonDeltaMeter)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultLatDeltaMeter)
        Me.ribgrpMeasureResult.Items.Add(Me.RibbonSeparator9)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultDistance)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultDirection)
        Me.ribgrpMeasureResult.Items.Add(Me.RibbonSeparator10)
        Me.ribgrpMeasureResult.Items.Add(Me.ribtxtMeasureResultCardinalDirection)
        Me.ribgrpMeasureResult.Name = "ribgrpMeasureResult"
        Me.ribgrpMeasureResult.Text = "Ergebnis"
        '
        'ribtxtMeasureResultLonDelta
        '
        Me.ribtxtMeasureResultLonDelta.Label = "Differenz Längegrad"
        Me.ribtxtMeasureResultLonDelta.LabelWidth = 100
        Me.ribtxtMeasureResultLonDelta.Name = "ribtxtMeasureResultLonDelta"
        Me.ribtxtMeasureResultLonDelta.ReadOnly = True
        Me.ribtxtMeasureResultLonDelta.TextAreaWidth = 60
        '
        'ribtxtMeasureResultLanDelta
        '
        Me.ribtxtMeasureResultLanDelta.Label = "Differenz Breitengrad"
        Me.ribtxtMeasureResultLanDelta.LabelWidth = 100
        Me.ribtxtMeasureResultLanDelta.Name = "ribtxtMeasureResultLanDelta"
        Me.ribtxtMeasureResultLanDelta.ReadOnly = True
        Me.ribtxtMeasureResultLanDelta.TextAreaWidth = 60
        '
        'RibbonSeparator8
        '
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        '
        'ribtxtMeasureResultLonDeltaMeter
        '
        Me.ribtxtMeasureResultLonDeltaMeter.Label = "Abstand entlang eines Breitenkreises"
        Me.ribtxtMeasureResultLonDeltaMeter.LabelWidth = 180
        Me.ribtxtMeasureResultLonDeltaMeter.Name = "ribtxtMeasureResultLonDeltaMeter"
        Me.ribtxtMeasureResultLonDeltaMeter.ReadOnly = True
        Me.ribtxtMeasureResultLonDeltaMeter.TextAreaWidth = 60
        '
        'ribtxtMeasureResultLatDeltaMeter
        '
        Me.ribtxtMeasureResultLatDeltaMeter.Label = "Abstand entlang eines Längenkreises"
        Me.ribtxtMeasureResultLatDeltaMeter.LabelWidth = 180
        Me.ribtxtMeasureResultLatDeltaMeter.Name = "ribtxtMeasureResultLatDeltaMeter"
        Me.ribtxtMeasureResultLatDeltaMeter.ReadOnly = True
        Me.ribtxtMeasureResultLatDeltaMeter.TextAreaWidth = 60
        '
        'RibbonSeparator9
        '
        Me.RibbonSeparator9.Name = "RibbonSeparator9"
        '
        'ribtxtMeasureResultDistance
        '
        Me.ribtxtMeasureResultDistance.Label = "Abstand"
        Me.ribtxtMeasureResultDistance.LabelWidth = 45
        Me.ribtxtMeasureResultDistance.Name = "ribtxtMeasureResultDistance"
        Me.ribtxtMeasureResultDistance.ReadOnly = True
        Me.ribtxtMeasureResultDistance.TextAreaWidth = 60
        '
        'ribtxtMeasureResultDirection
        '
        Me.ribtxtMeasureResultDirection.Label = "Richtung"
        Me.ribtxtMeasureResultDirection.LabelWidth = 45
        Me.ribtxtMeasureResultDirection.Name = "ribtxtMeasureResultDirection"
        Me.ribtxtMeasureResultDirection.ReadOnly = True
        Me.ribtxtMeasureResultDirection.TextAreaWidth = 60
        '
        'RibbonSeparator10
        '
        Me.RibbonSeparator10.Name = "RibbonSeparator10"
        '
        'ribtxtMeasureResultCardinalDirection
        '
        Me.ribtxtMeasureResultCardinalDirection.Label = "Himmelsrichtung"
        Me.ribtxtMeasureResultCardinalDirection.LabelWidth = 100
        Me.ribtxtMeasureResultCardinalDirection.Name = "ribtxtMeasureResultCardinalDirection"
        Me.ribtxtMeasureResultCardinalDirection.ReadOnly = True
        Me.ribtxtMeasureResultCardinalDirection.TextAreaWidth = 60
        '
        'ribtabExtra
        '
        Me.ribtabExtra.Groups.Add(Me.ribgrpDXF)
        Me.ribtabExtra.Groups.Add(Me.ribgrpExtraExport)
        Me.ribtabExtra.Name = "ribtabExtra"
        Me.ribtabExtra.Text = "Extra"
        Me.ribtabExtra.Visible = False
        '
        'ribgrpDXF
        '
        Me.ribgrpDXF.Items.Add(Me.ribbutImportGPX)
        Me.ribgrpDXF.Name = "ribgrpDXF"
        Me.ribgrpDXF.Text = "GPX-Dateien (beta)"
        '
        'ribbutImportGPX
        '
        Me.ribbutImportGPX.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutImportGPX.IconSet"), System.Drawing.Image)))
        Me.ribbutImportGPX.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutImportGPX.IconSet1"), System.Drawing.Image)))
        Me.ribbutImportGPX.Name = "ribbutImportGPX"
        Me.ribbutImportGPX.Text = "Einfügen aus Zwishenablage"
        '
        'ribgrpExtraExport
        '
        Me.ribgrpExtraExport.Items.Add(Me.ribbutExportHPGL)
        Me.ribgrpExtraExport.Name = "ribgrpExtraExport"
        Me.ribgrpExtraExport.Text = "Export (beta)"
        '
        'ribbutExportHPGL
        '
        Me.ribbutExportHPGL.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutExportHPGL.IconSet"), System.Drawing.Image)))
        Me.ribbutExportHPGL.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutExportHPGL.IconSet1"), System.Drawing.Image)))
        Me.ribbutExportHPGL.Name = "ribbutExportHPGL"
        Me.ribbutExportHPGL.Text = "HPGL Export"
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
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 241)
        Me.conMain.Margin = New System.Windows.Forms.Padding(4)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panInput)
        Me.conMain.Panels.Add(Me.panGraphics)
        Me.conMain.Panels.Add(Me.panTable)
        Me.conMain.Panels.Add(Me.panBrowser)
        Me.conMain.Panels.Add(Me.panOSMMap)
        Me.conMain.Size = New System.Drawing.Size(2275, 452)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 2
        Me.conMain.UseParentVisualStyle = False
        '
        'panInput
        '
        Me.panInput.Controls.Add(Me.inppanPointList)
        Me.panInput.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panInput.Height = 452
        Me.panInput.KeepRelativeSize = False
        Me.panInput.Location = New System.Drawing.Point(0, 0)
        Me.panInput.MinHeight = 60
        Me.panInput.MinWidth = 900
        Me.panInput.Name = "panInput"
        Me.panInput.Resizable = False
        Me.panInput.Size = New System.Drawing.Size(980, 452)
        Me.panInput.SizeRatio = 57.106R
        Me.panInput.TabIndex = 1
        Me.panInput.Width = 980
        '
        'inppanPointList
        '
        Me.inppanPointList.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanPointList.DesignScaleFactor = 1.5!
        Me.inppanPointList.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanPointList.Items.Add(Me.InputGroupHeader1)
        Me.inppanPointList.Items.Add(Me.InputLabel4)
        Me.inppanPointList.Items.Add(Me.InputLabel3)
        Me.inppanPointList.Items.Add(Me.inpnumX1)
        Me.inppanPointList.Items.Add(Me.InputLabel2)
        Me.inppanPointList.Items.Add(Me.inpnumY1)
        Me.inppanPointList.Items.Add(Me.InputLabel1)
        Me.inppanPointList.Items.Add(Me.inpnumZ1)
        Me.inppanPointList.Items.Add(Me.inpbutDel1)
        Me.inppanPointList.Items.Add(Me.InputSeparator1)
        Me.inppanPointList.Location = New System.Drawing.Point(4, 4)
        Me.inppanPointList.Margin = New System.Windows.Forms.Padding(4)
        Me.inppanPointList.Name = "inppanPointList"
        Me.inppanPointList.Size = New System.Drawing.Size(534, 231)
        Me.inppanPointList.TabIndex = 0
        Me.inppanPointList.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Office
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Group"
        '
        'InputLabel4
        '
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Label"
        '
        'InputLabel3
        '
        Me.InputLabel3.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel3.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "x"
        Me.InputLabel3.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        '
        'inpnumX1
        '
        Me.inpnumX1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumX1.CurrencySymbol = "m"
        Me.inpnumX1.DecimalPlaces = 0
        Me.inpnumX1.Name = "inpnumX1"
        Me.inpnumX1.Width = 60
        '
        'InputLabel2
        '
        Me.InputLabel2.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel2.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "y"
        '
        'inpnumY1
        '
        Me.inpnumY1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumY1.CurrencySymbol = "m"
        Me.inpnumY1.DecimalPlaces = 2
        Me.inpnumY1.Format = "c"
        Me.inpnumY1.Name = "inpnumY1"
        Me.inpnumY1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumY1.Width = 60
        '
        'InputLabel1
        '
        Me.InputLabel1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel1.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "z"
        '
        'inpnumZ1
        '
        Me.inpnumZ1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumZ1.CurrencySymbol = "m"
        Me.inpnumZ1.DecimalPlaces = 0
        Me.inpnumZ1.Name = "inpnumZ1"
        Me.inpnumZ1.Width = 60
        '
        'inpbutDel1
        '
        Me.inpbutDel1.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inpbutDel1.Image = CType(resources.GetObject("inpbutDel1.Image"), System.Drawing.Image)
        Me.inpbutDel1.Name = "inpbutDel1"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Name = "InputSeparator1"
        '
        'panGraphics
        '
        Me.panGraphics.Controls.Add(Me.chtLocation)
        Me.panGraphics.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panGraphics.Height = 452
        Me.panGraphics.KeepRelativeSize = False
        Me.panGraphics.Location = New System.Drawing.Point(981, 0)
        Me.panGraphics.MinHeight = 60
        Me.panGraphics.MinWidth = 589
        Me.panGraphics.Name = "panGraphics"
        Me.panGraphics.Size = New System.Drawing.Size(589, 452)
        Me.panGraphics.SizeRatio = 76.904R
        Me.panGraphics.TabIndex = 0
        Me.panGraphics.Width = 589
        '
        'chtLocation
        '
        Me.chtLocation.BackColor = System.Drawing.Color.Transparent
        Me.chtLocation.ForeColor = System.Drawing.Color.Black
        Me.chtLocation.Location = New System.Drawing.Point(0, 0)
        Me.chtLocation.Name = "chtLocation"
        Me.chtLocation.PropBag = resources.GetString("chtLocation.PropBag")
        Me.chtLocation.Size = New System.Drawing.Size(200, 150)
        Me.chtLocation.TabIndex = 0
        '
        'panTable
        '
        Me.panTable.Controls.Add(Me.grdPoints)
        Me.panTable.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panTable.Height = 452
        Me.panTable.Location = New System.Drawing.Point(1574, 0)
        Me.panTable.MinHeight = 60
        Me.panTable.MinWidth = 60
        Me.panTable.Name = "panTable"
        Me.panTable.Size = New System.Drawing.Size(526, 452)
        Me.panTable.SizeRatio = 75.532R
        Me.panTable.TabIndex = 3
        Me.panTable.Width = 526
        '
        'grdPoints
        '
        Me.grdPoints.AllowEditing = False
        Me.grdPoints.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdPoints.BackColor = System.Drawing.Color.White
        Me.grdPoints.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.grdPoints.ExtendLastCol = True
        Me.grdPoints.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdPoints.ForeColor = System.Drawing.Color.Black
        Me.grdPoints.Location = New System.Drawing.Point(58, 76)
        Me.grdPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.grdPoints.Name = "grdPoints"
        Me.grdPoints.Padding = New System.Windows.Forms.Padding(15)
        Me.grdPoints.Rows.DefaultSize = 25
        Me.grdPoints.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdPoints.Size = New System.Drawing.Size(324, 307)
        Me.grdPoints.StyleInfo = resources.GetString("grdPoints.StyleInfo")
        Me.grdPoints.TabIndex = 2
        Me.grdPoints.Tree.LineColor = System.Drawing.Color.Black
        '
        'panBrowser
        '
        Me.panBrowser.Controls.Add(Me.webbrwOSMLive)
        Me.panBrowser.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panBrowser.Height = 452
        Me.panBrowser.KeepRelativeSize = False
        Me.panBrowser.Location = New System.Drawing.Point(2104, 0)
        Me.panBrowser.MinHeight = 60
        Me.panBrowser.MinWidth = 60
        Me.panBrowser.Name = "panBrowser"
        Me.panBrowser.Size = New System.Drawing.Size(60, 452)
        Me.panBrowser.SizeRatio = 75.0R
        Me.panBrowser.TabIndex = 2
        Me.panBrowser.Width = 60
        '
        'webbrwOSMLive
        '
        Me.webbrwOSMLive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webbrwOSMLive.Location = New System.Drawing.Point(0, 0)
        Me.webbrwOSMLive.Margin = New System.Windows.Forms.Padding(4)
        Me.webbrwOSMLive.MinimumSize = New System.Drawing.Size(30, 30)
        Me.webbrwOSMLive.Name = "webbrwOSMLive"
        Me.webbrwOSMLive.Size = New System.Drawing.Size(60, 452)
        Me.webbrwOSMLive.TabIndex = 0
        '
        'panOSMMap
        '
        Me.panOSMMap.Controls.Add(Me.gmapOSMTileMap)
        Me.panOSMMap.Height = 452
        Me.panOSMMap.Location = New System.Drawing.Point(2168, 0)
        Me.panOSMMap.MinHeight = 60
        Me.panOSMMap.MinWidth = 60
        Me.panOSMMap.Name = "panOSMMap"
        Me.panOSMMap.Size = New System.Drawing.Size(107, 452)
        Me.panOSMMap.TabIndex = 4
        Me.panOSMMap.Width = 107
        '
        'gmapOSMTileMap
        '
        Me.gmapOSMTileMap.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.gmapOSMTileMap.Bearing = 0.0!
        Me.gmapOSMTileMap.CanDragMap = True
        Me.gmapOSMTileMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gmapOSMTileMap.EmptyTileColor = System.Drawing.Color.Navy
        Me.gmapOSMTileMap.ForeColor = System.Drawing.Color.Black
        Me.gmapOSMTileMap.GrayScaleMode = False
        Me.gmapOSMTileMap.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShowHelperLines
        Me.gmapOSMTileMap.HitTest = True
        MapLabeling4.NoOverlap = False
        Me.gmapOSMTileMap.Labeling = MapLabeling4
        Me.gmapOSMTileMap.LevelsKeepInMemmory = 5
        Me.gmapOSMTileMap.LevelsKeepInMemory = 5
        Me.gmapOSMTileMap.Location = New System.Drawing.Point(0, 0)
        Me.gmapOSMTileMap.Margin = New System.Windows.Forms.Padding(4)
        Me.gmapOSMTileMap.MarkersEnabled = True
        Me.gmapOSMTileMap.MaxZoom = 20
        Me.gmapOSMTileMap.MinZoom = 2
        Me.gmapOSMTileMap.MouseWheelZoomEnabled = True
        Me.gmapOSMTileMap.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionWithoutCenter
        Me.gmapOSMTileMap.Name = "gmapOSMTileMap"
        Me.gmapOSMTileMap.NegativeMode = False
        Me.gmapOSMTileMap.PolygonsEnabled = True
        Me.gmapOSMTileMap.RetryLoadTile = 0
        Me.gmapOSMTileMap.RoutesEnabled = True
        Me.gmapOSMTileMap.RulerVisible = False
        Me.gmapOSMTileMap.ScaleMode = GMap.NET.WindowsForms.ScaleModes.Integer
        Me.gmapOSMTileMap.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gmapOSMTileMap.SelectedLabel = Nothing
        Me.gmapOSMTileMap.SelectedMarker = Nothing
        Me.gmapOSMTileMap.SelectedPolygon = Nothing
        Me.gmapOSMTileMap.SelectedRoute = Nothing
        Me.gmapOSMTileMap.ShowTileGridLines = False
        Me.gmapOSMTileMap.Size = New System.Drawing.Size(107, 452)
        Me.gmapOSMTileMap.TabIndex = 0
        Me.gmapOSMTileMap.UTMGridVisisble = False
        Me.gmapOSMTileMap.WatermarkLogo = Nothing
        Me.gmapOSMTileMap.WatermarkText = ""
        Me.gmapOSMTileMap.WatermarkVisible = True
        Me.gmapOSMTileMap.WatermarkVSNFD = True
        Me.gmapOSMTileMap.Zoom = 0.0R
        '
        'PointListEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(2275, 693)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(8)
        Me.Name = "PointListEdit"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PointListEdit"
        Me.ThemeController.SetTheme(Me, "(default)")
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panInput.ResumeLayout(False)
        CType(Me.inppanPointList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGraphics.ResumeLayout(False)
        CType(Me.chtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTable.ResumeLayout(False)
        CType(Me.grdPoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBrowser.ResumeLayout(False)
        Me.panOSMMap.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
