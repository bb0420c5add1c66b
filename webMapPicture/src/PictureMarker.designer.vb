Partial Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PictureMarker))
        Me.C1Ribbon1 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.ribbutHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutInfo = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.tabStart = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpStart = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutClose = New C1.Win.C1Ribbon.RibbonButton()
        Me.riggrpFolder = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutFolderSelection = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator9 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabel2 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.ribcmbFolderHistory = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutStartReReadFolder = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpPicture = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutShowImageExtern = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutExportClipboard = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator7 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutReloadPicture = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonToolBar1 = New C1.Win.C1Ribbon.RibbonToolBar()
        Me.RibbonToolBar2 = New C1.Win.C1Ribbon.RibbonToolBar()
        Me.RibbonToolBar3 = New C1.Win.C1Ribbon.RibbonToolBar()
        Me.RibbonToolBar4 = New C1.Win.C1Ribbon.RibbonToolBar()
        Me.ribbutStartSavePicture = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator6 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutDeleteUserComment = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpView = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribchkPictureList = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkLocation = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkCurrentmarker = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkPicture = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkMap = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkExifInformation = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkSearch = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkHelp = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkEvent = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkNotes = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribtogPictureVisible = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpStartViewMarker = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogStartViewMarkerSymbol = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogStartMarkerLabelsShow = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpPictureSaveMode = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogSaveDateToday = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogSaveDateHistoric = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtabEvent = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpEventAssignEventFromList = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutEventAssignEventFromList = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator11 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutEventRenamePictureFile = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator10 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutEventSetFileDate = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutEventDetachEvent = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpEventPictureList = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutEventAssignToAllinList = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator12 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutEventRenamePictureFiles = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator13 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutEventSetFileDates = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribtabVenue = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpLocationCurrentPicture = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutLocationAssignLocationFromList = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator101 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribbutLocationDetachLocation = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutLocationAssignLocationFromEXIF = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpLocationPictureList = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutLocationAssignToAllinList = New C1.Win.C1Ribbon.RibbonButton()
        Me.riggrpLocationMapSelect = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribcmbLocationMapSelect = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.ribtabMarker = New C1.Win.C1Ribbon.RibbonTab()
        Me.ringrpMarker = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutNewMarker = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutDeleteMarker = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutApplyPositionToMarker = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribtogMarkerSymbolVisible = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogMarkerTextVisible = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpMarkerNumbering = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogMarkerNumbers = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogMarkerSymbolText = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpMarkerLegend = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogMarkerShowLegend = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonSeparator14 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribnumMarkerRowCount = New C1.Win.C1Ribbon.RibbonNumericBox()
        Me.ribnumMarkerLeft = New C1.Win.C1Ribbon.RibbonNumericBox()
        Me.ribnumMarkerTop = New C1.Win.C1Ribbon.RibbonNumericBox()
        Me.RibbonSeparator15 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribfonMarkerLegendFont = New C1.Win.C1Ribbon.RibbonFontComboBox()
        Me.ribnumMarkerFontSize = New C1.Win.C1Ribbon.RibbonNumericBox()
        Me.ribcmbMarkerFontColor = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.ribtabEXIFInfo = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpInfoExport = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutEXIFCopy = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpEXIFCurrentPicture = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutEXIFSaveLocoationInEXIFGPS = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutEXIFApplyDateToPicture = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpEXIFCurrentPictures = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutEXIFSaveLocoationInEXIFGPSAll = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutEXIFApplyDateToPictureAll = New C1.Win.C1Ribbon.RibbonButton()
        Me.tabHelp = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribtabOutput = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpWORD = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutToWord = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribchkWordShowFilename = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowPicturename = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowLocation = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowEvent = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowPicture = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowMarkername = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowRemark = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowMarker = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkWordShowDate = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.RibbonSeparator8 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.ribchkNow = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribtxtWordHeader = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtogStartWord = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpSavemode = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutGeneratePicturesWithMarker = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribtabSearch = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpSearchFolder = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutFindFolderSelection = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator5 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribtxtSearchfolder = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribchkIncludeSubDirs = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribgrpSearchCondition = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribchkBMP = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkJPG = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.ribchkPNG = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribtxtSMarkername = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtxtSLocation = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtxtSEvent = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ribtxtSFilename = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtxtSDatum = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtxtSPicturename = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribbutResetSearch = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribgrpSearchCommands = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribbutDoSearch = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbutApplySearchList = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panPictureList = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdPictureList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panLocation = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conLocation = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panLocationList = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdLocation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panLocationProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanLocation = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader12 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblLocationName = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLocationName = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader13 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblLocationLongitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLocationLongitude = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblLocationLatitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLocationLatitude = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader14 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblLocationListname = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLocationListname = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader19 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblGPSLongitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtGPSLongitude = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblGPSLatitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtGPSLatitude = New C1.Win.C1InputPanel.InputTextBox()
        Me.panLocationMap = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.gmapPicture = New GMap.NET.WindowsForms.GMapControl()
        Me.panMarker = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conMarker = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panListOfAllPictures = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdMarkerList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panListOfCurrentPicture = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdMarkerCurrentPicture = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panCurrentMarker = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanMarker = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtMarkerName = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptTextUL = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextTop = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextUR = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextLeft = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextCenter = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextRight = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextLL = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextBottom = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptTextLR = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel25 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbFontFamily = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFontsize = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader17 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptNone = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptCircle = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptRectangle = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptDiamond = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpbutTriangleD = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpbutTriangleU = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptArrowlr = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptArrowtd = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptArrowut = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptArrowrl = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptPlus = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLeft = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTop = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader15 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel22 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumMarkerHeight = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumMarkerWidth = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutIsometrisch = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader16 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel21 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumDrawWidth = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputGroupHeader18 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkFillShape = New C1.Win.C1InputPanel.InputCheckBox()
        Me.panEXIFInformationen = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conInfomation = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panEXIF = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdEXIF = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panHiTag = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conXML = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panStoredHiTag = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.txtStoredXML = New C1.Win.C1Input.C1TextBox()
        Me.panCurrentHitag = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.txtXMLCurrent = New C1.Win.C1Input.C1TextBox()
        Me.panSearch = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdSearch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panEvent = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conEvent = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panEventList = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdEvents = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panEventProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanEvent = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblEventname = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtEventname = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblEventYear = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumEventYear = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblEventMonth = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumEventMonth = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblEventDay = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumEventDay = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader10 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblEventNameInList = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtEventNameInList = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader9 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptEventRename1 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel18 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblEventRename1 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputSeparator3 = New C1.Win.C1InputPanel.InputSeparator()
        Me.inpoptEventRename2 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel27 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblEventRename2 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputSeparator4 = New C1.Win.C1InputPanel.InputSeparator()
        Me.inpoptEventRename3 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel28 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblEventRename3 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputSeparator5 = New C1.Win.C1InputPanel.InputSeparator()
        Me.inpoptEventRename4 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel29 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblEventRename4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputGroupHeader11 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel30 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpdatEventFile = New C1.Win.C1InputPanel.InputDatePicker()
        Me.panNotes = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conPictureSettings = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panPictureProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanPicture = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblTitel = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtPicturename = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblHeightO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHeightO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblWidthO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtWidthO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblHeightC = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHeightC = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblWidthC = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtWidthC = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader21 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblFileDate = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFileDate = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblFileLength = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFileLength = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader20 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblEXIFDate = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtEXIFDate = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblChangeAuthor = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtChangeAuthor = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblChangeDate = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtChangeDate = New C1.Win.C1InputPanel.InputTextBox()
        Me.panPictureNotes = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.txtNotes = New C1.Win.C1Input.C1TextBox()
        Me.panHelpOfConMain = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.ediHelp = New C1.Win.C1Editor.C1Editor()
        Me.suplblDeepHelp = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.conHelp = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panHelp = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.suplblHelp = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.panPicture = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.panQRect = New System.Windows.Forms.Panel()
        Me.picPicture = New C1.Win.C1Input.C1PictureBox()
        Me.timResize = New System.Windows.Forms.Timer(Me.components)
        Me.barStatus = New C1.Win.C1Ribbon.C1StatusBar()
        Me.ribbutStatusLeft = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribproStatus = New C1.Win.C1Ribbon.RibbonProgressBar()
        Me.ribtxtStatus = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.riblblStatusLeft = New C1.Win.C1Ribbon.RibbonLabel()
        Me.riblblFileStatus = New C1.Win.C1Ribbon.RibbonLabel()
        Me.riblblCurrentFilename = New C1.Win.C1Ribbon.RibbonLabel()
        Me.timToForeground = New System.Windows.Forms.Timer(Me.components)
        Me.C1WordDocument1 = New C1.C1Word.C1WordDocument()
        Me.C1TaskDialog1 = New C1.Win.C1Win7Pack.C1TaskDialog(Me.components)
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panPictureList.SuspendLayout()
        CType(Me.grdPictureList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLocation.SuspendLayout()
        CType(Me.conLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conLocation.SuspendLayout()
        Me.panLocationList.SuspendLayout()
        CType(Me.grdLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLocationProperties.SuspendLayout()
        CType(Me.inppanLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLocationMap.SuspendLayout()
        Me.panMarker.SuspendLayout()
        CType(Me.conMarker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMarker.SuspendLayout()
        Me.panListOfAllPictures.SuspendLayout()
        CType(Me.grdMarkerList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panListOfCurrentPicture.SuspendLayout()
        CType(Me.grdMarkerCurrentPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCurrentMarker.SuspendLayout()
        CType(Me.inppanMarker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panEXIFInformationen.SuspendLayout()
        CType(Me.conInfomation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conInfomation.SuspendLayout()
        Me.panEXIF.SuspendLayout()
        CType(Me.grdEXIF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHiTag.SuspendLayout()
        CType(Me.conXML, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conXML.SuspendLayout()
        Me.panStoredHiTag.SuspendLayout()
        CType(Me.txtStoredXML, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCurrentHitag.SuspendLayout()
        CType(Me.txtXMLCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSearch.SuspendLayout()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panEvent.SuspendLayout()
        CType(Me.conEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conEvent.SuspendLayout()
        Me.panEventList.SuspendLayout()
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panEventProperties.SuspendLayout()
        CType(Me.inppanEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panNotes.SuspendLayout()
        CType(Me.conPictureSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conPictureSettings.SuspendLayout()
        Me.panPictureProperties.SuspendLayout()
        CType(Me.inppanPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPictureNotes.SuspendLayout()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHelpOfConMain.SuspendLayout()
        CType(Me.ediHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conHelp.SuspendLayout()
        Me.panHelp.SuspendLayout()
        Me.panPicture.SuspendLayout()
        CType(Me.picPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.AllowDrop = True
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(2338, 218)
        Me.C1Ribbon1.Tabs.Add(Me.tabStart)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabEvent)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabVenue)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabMarker)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabEXIFInfo)
        Me.C1Ribbon1.Tabs.Add(Me.tabHelp)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabOutput)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabSearch)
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
        Me.RibbonConfigToolBar1.Items.Add(Me.ribbutHelp)
        Me.RibbonConfigToolBar1.Items.Add(Me.ribbutInfo)
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'ribbutHelp
        '
        Me.ribbutHelp.LargeImage = CType(resources.GetObject("ribbutHelp.LargeImage"), System.Drawing.Image)
        Me.ribbutHelp.Name = "ribbutHelp"
        Me.ribbutHelp.SmallImage = CType(resources.GetObject("ribbutHelp.SmallImage"), System.Drawing.Image)
        Me.ribbutHelp.Text = "Hilfe"
        '
        'ribbutInfo
        '
        Me.ribbutInfo.LargeImage = CType(resources.GetObject("ribbutInfo.LargeImage"), System.Drawing.Image)
        Me.ribbutInfo.Name = "ribbutInfo"
        Me.ribbutInfo.SmallImage = CType(resources.GetObject("ribbutInfo.SmallImage"), System.Drawing.Image)
        Me.ribbutInfo.Text = "ZenviTia"
        '
        'RibbonQat1
        '
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'tabStart
        '
        Me.tabStart.Groups.Add(Me.ribgrpStart)
        Me.tabStart.Groups.Add(Me.riggrpFolder)
        Me.tabStart.Groups.Add(Me.ribgrpPicture)
        Me.tabStart.Groups.Add(Me.ribgrpView)
        Me.tabStart.Groups.Add(Me.ribgrpStartViewMarker)
        Me.tabStart.Groups.Add(Me.ribgrpPictureSaveMode)
        Me.tabStart.Name = "tabStart"
        Me.tabStart.Text = "Bilder"
        '
        'ribgrpStart
        '
        Me.ribgrpStart.Items.Add(Me.ribbutClose)
        Me.ribgrpStart.Name = "ribgrpStart"
        Me.ribgrpStart.Text = "Start"
        '
        'ribbutClose
        '
        Me.ribbutClose.LargeImage = CType(resources.GetObject("ribbutClose.LargeImage"), System.Drawing.Image)
        Me.ribbutClose.Name = "ribbutClose"
        Me.ribbutClose.SmallImage = CType(resources.GetObject("ribbutClose.SmallImage"), System.Drawing.Image)
        Me.ribbutClose.Text = "Beenden"
        '
        'riggrpFolder
        '
        Me.riggrpFolder.Items.Add(Me.ribbutFolderSelection)
        Me.riggrpFolder.Items.Add(Me.RibbonSeparator9)
        Me.riggrpFolder.Items.Add(Me.RibbonLabel2)
        Me.riggrpFolder.Items.Add(Me.ribcmbFolderHistory)
        Me.riggrpFolder.Items.Add(Me.RibbonSeparator1)
        Me.riggrpFolder.Items.Add(Me.ribbutStartReReadFolder)
        Me.riggrpFolder.Name = "riggrpFolder"
        Me.riggrpFolder.Text = "Arbeitsverzeichnis"
        '
        'ribbutFolderSelection
        '
        Me.ribbutFolderSelection.LargeImage = CType(resources.GetObject("ribbutFolderSelection.LargeImage"), System.Drawing.Image)
        Me.ribbutFolderSelection.Name = "ribbutFolderSelection"
        Me.ribbutFolderSelection.SmallImage = CType(resources.GetObject("ribbutFolderSelection.SmallImage"), System.Drawing.Image)
        Me.ribbutFolderSelection.Text = "Verzeichnis wählen"
        '
        'RibbonSeparator9
        '
        Me.RibbonSeparator9.Name = "RibbonSeparator9"
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "früher ausgewählte Verzeichnisse"
        '
        'ribcmbFolderHistory
        '
        Me.ribcmbFolderHistory.DropDownAlign = C1.Win.C1Ribbon.DropDownAlignment.Right
        Me.ribcmbFolderHistory.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbFolderHistory.MaxDropDownItems = 10
        Me.ribcmbFolderHistory.Name = "ribcmbFolderHistory"
        Me.ribcmbFolderHistory.TextAreaWidth = 200
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribbutStartReReadFolder
        '
        Me.ribbutStartReReadFolder.LargeImage = CType(resources.GetObject("ribbutStartReReadFolder.LargeImage"), System.Drawing.Image)
        Me.ribbutStartReReadFolder.Name = "ribbutStartReReadFolder"
        Me.ribbutStartReReadFolder.SmallImage = CType(resources.GetObject("ribbutStartReReadFolder.SmallImage"), System.Drawing.Image)
        Me.ribbutStartReReadFolder.Text = "Verzeichnis neu einlesen"
        '
        'ribgrpPicture
        '
        Me.ribgrpPicture.Items.Add(Me.ribbutShowImageExtern)
        Me.ribgrpPicture.Items.Add(Me.ribbutExportClipboard)
        Me.ribgrpPicture.Items.Add(Me.RibbonSeparator7)
        Me.ribgrpPicture.Items.Add(Me.ribbutReloadPicture)
        Me.ribgrpPicture.Items.Add(Me.RibbonToolBar1)
        Me.ribgrpPicture.Items.Add(Me.RibbonToolBar2)
        Me.ribgrpPicture.Items.Add(Me.RibbonToolBar3)
        Me.ribgrpPicture.Items.Add(Me.RibbonToolBar4)
        Me.ribgrpPicture.Items.Add(Me.ribbutStartSavePicture)
        Me.ribgrpPicture.Items.Add(Me.RibbonSeparator6)
        Me.ribgrpPicture.Items.Add(Me.ribbutDeleteUserComment)
        Me.ribgrpPicture.Name = "ribgrpPicture"
        Me.ribgrpPicture.Text = "ausgewähltes Bild"
        '
        'ribbutShowImageExtern
        '
        Me.ribbutShowImageExtern.LargeImage = CType(resources.GetObject("ribbutShowImageExtern.LargeImage"), System.Drawing.Image)
        Me.ribbutShowImageExtern.Name = "ribbutShowImageExtern"
        Me.ribbutShowImageExtern.SmallImage = CType(resources.GetObject("ribbutShowImageExtern.SmallImage"), System.Drawing.Image)
        Me.ribbutShowImageExtern.Text = "Zeige Bild extern"
        Me.ribbutShowImageExtern.ToolTip = "Startet die Anzeige des Bildes im externen Bildbetrachter "
        '
        'ribbutExportClipboard
        '
        Me.ribbutExportClipboard.LargeImage = CType(resources.GetObject("ribbutExportClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutExportClipboard.Name = "ribbutExportClipboard"
        Me.ribbutExportClipboard.SmallImage = CType(resources.GetObject("ribbutExportClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutExportClipboard.Text = "Kopieren "
        Me.ribbutExportClipboard.ToolTip = "Kopieren des Bildes mit Markern in die Zwischenablage"
        '
        'RibbonSeparator7
        '
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        '
        'ribbutReloadPicture
        '
        Me.ribbutReloadPicture.LargeImage = CType(resources.GetObject("ribbutReloadPicture.LargeImage"), System.Drawing.Image)
        Me.ribbutReloadPicture.Name = "ribbutReloadPicture"
        Me.ribbutReloadPicture.SmallImage = CType(resources.GetObject("ribbutReloadPicture.SmallImage"), System.Drawing.Image)
        Me.ribbutReloadPicture.Text = "Änderungen verwerfen"
        Me.ribbutReloadPicture.ToolTip = "Bild neu laden - Bearbeitung verwerfen"
        '
        'RibbonToolBar1
        '
        Me.RibbonToolBar1.Name = "RibbonToolBar1"
        '
        'RibbonToolBar2
        '
        Me.RibbonToolBar2.Name = "RibbonToolBar2"
        '
        'RibbonToolBar3
        '
        Me.RibbonToolBar3.Name = "RibbonToolBar3"
        '
        'RibbonToolBar4
        '
        Me.RibbonToolBar4.Name = "RibbonToolBar4"
        '
        'ribbutStartSavePicture
        '
        Me.ribbutStartSavePicture.LargeImage = CType(resources.GetObject("ribbutStartSavePicture.LargeImage"), System.Drawing.Image)
        Me.ribbutStartSavePicture.Name = "ribbutStartSavePicture"
        Me.ribbutStartSavePicture.SmallImage = CType(resources.GetObject("ribbutStartSavePicture.SmallImage"), System.Drawing.Image)
        Me.ribbutStartSavePicture.Text = "speichern"
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'ribbutDeleteUserComment
        '
        Me.ribbutDeleteUserComment.LargeImage = CType(resources.GetObject("ribbutDeleteUserComment.LargeImage"), System.Drawing.Image)
        Me.ribbutDeleteUserComment.Name = "ribbutDeleteUserComment"
        Me.ribbutDeleteUserComment.SmallImage = CType(resources.GetObject("ribbutDeleteUserComment.SmallImage"), System.Drawing.Image)
        Me.ribbutDeleteUserComment.Text = "ZenviTia-Eintrag löschen"
        '
        'ribgrpView
        '
        Me.ribgrpView.Items.Add(Me.ribchkPictureList)
        Me.ribgrpView.Items.Add(Me.ribchkLocation)
        Me.ribgrpView.Items.Add(Me.ribchkCurrentmarker)
        Me.ribgrpView.Items.Add(Me.ribchkPicture)
        Me.ribgrpView.Items.Add(Me.ribchkMap)
        Me.ribgrpView.Items.Add(Me.ribchkExifInformation)
        Me.ribgrpView.Items.Add(Me.ribchkSearch)
        Me.ribgrpView.Items.Add(Me.ribchkHelp)
        Me.ribgrpView.Items.Add(Me.ribchkEvent)
        Me.ribgrpView.Items.Add(Me.ribchkNotes)
        Me.ribgrpView.Items.Add(Me.ribtogPictureVisible)
        Me.ribgrpView.Name = "ribgrpView"
        Me.ribgrpView.Text = "Ansicht"
        '
        'ribchkPictureList
        '
        Me.ribchkPictureList.Checked = True
        Me.ribchkPictureList.Name = "ribchkPictureList"
        Me.ribchkPictureList.SmallImage = CType(resources.GetObject("ribchkPictureList.SmallImage"), System.Drawing.Image)
        Me.ribchkPictureList.Text = "Bilderliste"
        '
        'ribchkLocation
        '
        Me.ribchkLocation.Checked = True
        Me.ribchkLocation.Name = "ribchkLocation"
        Me.ribchkLocation.SmallImage = CType(resources.GetObject("ribchkLocation.SmallImage"), System.Drawing.Image)
        Me.ribchkLocation.Text = "Listen"
        '
        'ribchkCurrentmarker
        '
        Me.ribchkCurrentmarker.Checked = True
        Me.ribchkCurrentmarker.Name = "ribchkCurrentmarker"
        Me.ribchkCurrentmarker.SmallImage = CType(resources.GetObject("ribchkCurrentmarker.SmallImage"), System.Drawing.Image)
        Me.ribchkCurrentmarker.Text = "Marker"
        '
        'ribchkPicture
        '
        Me.ribchkPicture.Checked = True
        Me.ribchkPicture.Name = "ribchkPicture"
        Me.ribchkPicture.SmallImage = CType(resources.GetObject("ribchkPicture.SmallImage"), System.Drawing.Image)
        Me.ribchkPicture.Text = "Bild"
        '
        'ribchkMap
        '
        Me.ribchkMap.Name = "ribchkMap"
        Me.ribchkMap.SmallImage = CType(resources.GetObject("ribchkMap.SmallImage"), System.Drawing.Image)
        Me.ribchkMap.Text = "Karte"
        '
        'ribchkExifInformation
        '
        Me.ribchkExifInformation.Checked = True
        Me.ribchkExifInformation.Name = "ribchkExifInformation"
        Me.ribchkExifInformation.Text = "EXIF"
        '
        'ribchkSearch
        '
        Me.ribchkSearch.Checked = True
        Me.ribchkSearch.Name = "ribchkSearch"
        Me.ribchkSearch.Text = "Suchen"
        '
        'ribchkHelp
        '
        Me.ribchkHelp.Checked = True
        Me.ribchkHelp.Name = "ribchkHelp"
        Me.ribchkHelp.Text = "Hilfe"
        '
        'ribchkEvent
        '
        Me.ribchkEvent.Checked = True
        Me.ribchkEvent.Name = "ribchkEvent"
        Me.ribchkEvent.Text = "Anlass"
        '
        'ribchkNotes
        '
        Me.ribchkNotes.Checked = True
        Me.ribchkNotes.Name = "ribchkNotes"
        Me.ribchkNotes.Text = "Notizen"
        '
        'ribtogPictureVisible
        '
        Me.ribtogPictureVisible.LargeImage = CType(resources.GetObject("ribtogPictureVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogPictureVisible.Name = "ribtogPictureVisible"
        Me.ribtogPictureVisible.Pressed = True
        Me.ribtogPictureVisible.SmallImage = CType(resources.GetObject("ribtogPictureVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogPictureVisible.Text = "Anzeigen"
        '
        'ribgrpStartViewMarker
        '
        Me.ribgrpStartViewMarker.Items.Add(Me.ribtogStartViewMarkerSymbol)
        Me.ribgrpStartViewMarker.Items.Add(Me.ribtogStartMarkerLabelsShow)
        Me.ribgrpStartViewMarker.Name = "ribgrpStartViewMarker"
        Me.ribgrpStartViewMarker.Text = "Marker"
        '
        'ribtogStartViewMarkerSymbol
        '
        Me.ribtogStartViewMarkerSymbol.LargeImage = CType(resources.GetObject("ribtogStartViewMarkerSymbol.LargeImage"), System.Drawing.Image)
        Me.ribtogStartViewMarkerSymbol.Name = "ribtogStartViewMarkerSymbol"
        Me.ribtogStartViewMarkerSymbol.SmallImage = CType(resources.GetObject("ribtogStartViewMarkerSymbol.SmallImage"), System.Drawing.Image)
        Me.ribtogStartViewMarkerSymbol.Text = "Markersymbol anzeigen"
        '
        'ribtogStartMarkerLabelsShow
        '
        Me.ribtogStartMarkerLabelsShow.LargeImage = CType(resources.GetObject("ribtogStartMarkerLabelsShow.LargeImage"), System.Drawing.Image)
        Me.ribtogStartMarkerLabelsShow.Name = "ribtogStartMarkerLabelsShow"
        Me.ribtogStartMarkerLabelsShow.SmallImage = CType(resources.GetObject("ribtogStartMarkerLabelsShow.SmallImage"), System.Drawing.Image)
        Me.ribtogStartMarkerLabelsShow.Text = "Markernamen anzeigen"
        '
        'ribgrpPictureSaveMode
        '
        Me.ribgrpPictureSaveMode.Items.Add(Me.ribtogSaveDateToday)
        Me.ribgrpPictureSaveMode.Items.Add(Me.ribtogSaveDateHistoric)
        Me.ribgrpPictureSaveMode.Name = "ribgrpPictureSaveMode"
        Me.ribgrpPictureSaveMode.Text = "Speicherdatum"
        '
        'ribtogSaveDateToday
        '
        Me.ribtogSaveDateToday.LargeImage = CType(resources.GetObject("ribtogSaveDateToday.LargeImage"), System.Drawing.Image)
        Me.ribtogSaveDateToday.Name = "ribtogSaveDateToday"
        Me.ribtogSaveDateToday.Pressed = True
        Me.ribtogSaveDateToday.SmallImage = CType(resources.GetObject("ribtogSaveDateToday.SmallImage"), System.Drawing.Image)
        Me.ribtogSaveDateToday.Text = "heute und jetzt"
        Me.ribtogSaveDateToday.ToggleGroupName = "SaveDate"
        '
        'ribtogSaveDateHistoric
        '
        Me.ribtogSaveDateHistoric.LargeImage = CType(resources.GetObject("ribtogSaveDateHistoric.LargeImage"), System.Drawing.Image)
        Me.ribtogSaveDateHistoric.Name = "ribtogSaveDateHistoric"
        Me.ribtogSaveDateHistoric.SmallImage = CType(resources.GetObject("ribtogSaveDateHistoric.SmallImage"), System.Drawing.Image)
        Me.ribtogSaveDateHistoric.Text = "historisches Datum"
        Me.ribtogSaveDateHistoric.ToggleGroupName = "SaveDate"
        '
        'ribtabEvent
        '
        Me.ribtabEvent.Groups.Add(Me.ribgrpEventAssignEventFromList)
        Me.ribtabEvent.Groups.Add(Me.ribgrpEventPictureList)
        Me.ribtabEvent.Name = "ribtabEvent"
        Me.ribtabEvent.Text = "Ereignis"
        '
        'ribgrpEventAssignEventFromList
        '
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.ribbutEventAssignEventFromList)
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.RibbonSeparator11)
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.ribbutEventRenamePictureFile)
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.RibbonSeparator10)
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.ribbutEventSetFileDate)
        Me.ribgrpEventAssignEventFromList.Items.Add(Me.ribbutEventDetachEvent)
        Me.ribgrpEventAssignEventFromList.Name = "ribgrpEventAssignEventFromList"
        Me.ribgrpEventAssignEventFromList.Text = "aktuelles Bild"
        '
        'ribbutEventAssignEventFromList
        '
        Me.ribbutEventAssignEventFromList.LargeImage = CType(resources.GetObject("ribbutEventAssignEventFromList.LargeImage"), System.Drawing.Image)
        Me.ribbutEventAssignEventFromList.Name = "ribbutEventAssignEventFromList"
        Me.ribbutEventAssignEventFromList.SmallImage = CType(resources.GetObject("ribbutEventAssignEventFromList.SmallImage"), System.Drawing.Image)
        Me.ribbutEventAssignEventFromList.Text = "Übertragen des Ereignisses aus der Liste"
        '
        'RibbonSeparator11
        '
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        '
        'ribbutEventRenamePictureFile
        '
        Me.ribbutEventRenamePictureFile.LargeImage = CType(resources.GetObject("ribbutEventRenamePictureFile.LargeImage"), System.Drawing.Image)
        Me.ribbutEventRenamePictureFile.Name = "ribbutEventRenamePictureFile"
        Me.ribbutEventRenamePictureFile.SmallImage = CType(resources.GetObject("ribbutEventRenamePictureFile.SmallImage"), System.Drawing.Image)
        Me.ribbutEventRenamePictureFile.Text = "Umbenennen der Bilddatei"
        '
        'RibbonSeparator10
        '
        Me.RibbonSeparator10.Name = "RibbonSeparator10"
        '
        'ribbutEventSetFileDate
        '
        Me.ribbutEventSetFileDate.LargeImage = CType(resources.GetObject("ribbutEventSetFileDate.LargeImage"), System.Drawing.Image)
        Me.ribbutEventSetFileDate.Name = "ribbutEventSetFileDate"
        Me.ribbutEventSetFileDate.SmallImage = CType(resources.GetObject("ribbutEventSetFileDate.SmallImage"), System.Drawing.Image)
        Me.ribbutEventSetFileDate.Text = "Setzen des Speicherdatums der Bilddatei"
        '
        'ribbutEventDetachEvent
        '
        Me.ribbutEventDetachEvent.LargeImage = CType(resources.GetObject("ribbutEventDetachEvent.LargeImage"), System.Drawing.Image)
        Me.ribbutEventDetachEvent.Name = "ribbutEventDetachEvent"
        Me.ribbutEventDetachEvent.SmallImage = CType(resources.GetObject("ribbutEventDetachEvent.SmallImage"), System.Drawing.Image)
        Me.ribbutEventDetachEvent.Text = "Zuordnung zum Ereignis löschen"
        '
        'ribgrpEventPictureList
        '
        Me.ribgrpEventPictureList.Items.Add(Me.ribbutEventAssignToAllinList)
        Me.ribgrpEventPictureList.Items.Add(Me.RibbonSeparator12)
        Me.ribgrpEventPictureList.Items.Add(Me.ribbutEventRenamePictureFiles)
        Me.ribgrpEventPictureList.Items.Add(Me.RibbonSeparator13)
        Me.ribgrpEventPictureList.Items.Add(Me.ribbutEventSetFileDates)
        Me.ribgrpEventPictureList.Name = "ribgrpEventPictureList"
        Me.ribgrpEventPictureList.Text = "für alle Bilder des Arbeitsverzeichnisses"
        '
        'ribbutEventAssignToAllinList
        '
        Me.ribbutEventAssignToAllinList.LargeImage = CType(resources.GetObject("ribbutEventAssignToAllinList.LargeImage"), System.Drawing.Image)
        Me.ribbutEventAssignToAllinList.Name = "ribbutEventAssignToAllinList"
        Me.ribbutEventAssignToAllinList.SmallImage = CType(resources.GetObject("ribbutEventAssignToAllinList.SmallImage"), System.Drawing.Image)
        Me.ribbutEventAssignToAllinList.Text = "Übertragen des Ereignisses auf alle Bilder im Arbeitsverzeichnis"
        '
        'RibbonSeparator12
        '
        Me.RibbonSeparator12.Name = "RibbonSeparator12"
        '
        'ribbutEventRenamePictureFiles
        '
        Me.ribbutEventRenamePictureFiles.LargeImage = CType(resources.GetObject("ribbutEventRenamePictureFiles.LargeImage"), System.Drawing.Image)
        Me.ribbutEventRenamePictureFiles.Name = "ribbutEventRenamePictureFiles"
        Me.ribbutEventRenamePictureFiles.SmallImage = CType(resources.GetObject("ribbutEventRenamePictureFiles.SmallImage"), System.Drawing.Image)
        Me.ribbutEventRenamePictureFiles.Text = "Umbenennen aller Bilddateien im Arbeitsverzeichnis "
        '
        'RibbonSeparator13
        '
        Me.RibbonSeparator13.Name = "RibbonSeparator13"
        '
        'ribbutEventSetFileDates
        '
        Me.ribbutEventSetFileDates.LargeImage = CType(resources.GetObject("ribbutEventSetFileDates.LargeImage"), System.Drawing.Image)
        Me.ribbutEventSetFileDates.Name = "ribbutEventSetFileDates"
        Me.ribbutEventSetFileDates.SmallImage = CType(resources.GetObject("ribbutEventSetFileDates.SmallImage"), System.Drawing.Image)
        Me.ribbutEventSetFileDates.Text = "Setzen des Speicherdatums aller Bilddateien auf das Datum des Ereignisses"
        '
        'ribtabVenue
        '
        Me.ribtabVenue.Groups.Add(Me.ribgrpLocationCurrentPicture)
        Me.ribtabVenue.Groups.Add(Me.ribgrpLocationPictureList)
        Me.ribtabVenue.Groups.Add(Me.riggrpLocationMapSelect)
        Me.ribtabVenue.Name = "ribtabVenue"
        Me.ribtabVenue.Text = "Ort"
        '
        'ribgrpLocationCurrentPicture
        '
        Me.ribgrpLocationCurrentPicture.Items.Add(Me.ribbutLocationAssignLocationFromList)
        Me.ribgrpLocationCurrentPicture.Items.Add(Me.RibbonSeparator101)
        Me.ribgrpLocationCurrentPicture.Items.Add(Me.ribbutLocationDetachLocation)
        Me.ribgrpLocationCurrentPicture.Items.Add(Me.ribbutLocationAssignLocationFromEXIF)
        Me.ribgrpLocationCurrentPicture.Name = "ribgrpLocationCurrentPicture"
        Me.ribgrpLocationCurrentPicture.Text = "aktuelles Bild"
        '
        'ribbutLocationAssignLocationFromList
        '
        Me.ribbutLocationAssignLocationFromList.LargeImage = CType(resources.GetObject("ribbutLocationAssignLocationFromList.LargeImage"), System.Drawing.Image)
        Me.ribbutLocationAssignLocationFromList.Name = "ribbutLocationAssignLocationFromList"
        Me.ribbutLocationAssignLocationFromList.SmallImage = CType(resources.GetObject("ribbutLocationAssignLocationFromList.SmallImage"), System.Drawing.Image)
        Me.ribbutLocationAssignLocationFromList.Text = "Übertragen des Ortes aus der Liste"
        '
        'RibbonSeparator101
        '
        Me.RibbonSeparator101.Name = "RibbonSeparator101"
        '
        'ribbutLocationDetachLocation
        '
        Me.ribbutLocationDetachLocation.LargeImage = CType(resources.GetObject("ribbutLocationDetachLocation.LargeImage"), System.Drawing.Image)
        Me.ribbutLocationDetachLocation.Name = "ribbutLocationDetachLocation"
        Me.ribbutLocationDetachLocation.SmallImage = CType(resources.GetObject("ribbutLocationDetachLocation.SmallImage"), System.Drawing.Image)
        Me.ribbutLocationDetachLocation.Text = "Zuordnung zum Ort aufheben"
        '
        'ribbutLocationAssignLocationFromEXIF
        '
        Me.ribbutLocationAssignLocationFromEXIF.LargeImage = CType(resources.GetObject("ribbutLocationAssignLocationFromEXIF.LargeImage"), System.Drawing.Image)
        Me.ribbutLocationAssignLocationFromEXIF.Name = "ribbutLocationAssignLocationFromEXIF"
        Me.ribbutLocationAssignLocationFromEXIF.SmallImage = CType(resources.GetObject("ribbutLocationAssignLocationFromEXIF.SmallImage"), System.Drawing.Image)
        Me.ribbutLocationAssignLocationFromEXIF.Text = "Übernehmen der GPS Koordinaten"
        '
        'ribgrpLocationPictureList
        '
        Me.ribgrpLocationPictureList.Items.Add(Me.ribbutLocationAssignToAllinList)
        Me.ribgrpLocationPictureList.Name = "ribgrpLocationPictureList"
        Me.ribgrpLocationPictureList.Text = "für alle Bilder des Arbeitsverzeichnisses"
        '
        'ribbutLocationAssignToAllinList
        '
        Me.ribbutLocationAssignToAllinList.LargeImage = CType(resources.GetObject("ribbutLocationAssignToAllinList.LargeImage"), System.Drawing.Image)
        Me.ribbutLocationAssignToAllinList.Name = "ribbutLocationAssignToAllinList"
        Me.ribbutLocationAssignToAllinList.SmallImage = CType(resources.GetObject("ribbutLocationAssignToAllinList.SmallImage"), System.Drawing.Image)
        Me.ribbutLocationAssignToAllinList.Text = "Übertragen des Ortes auf alle Bilder im Arbeitsverzeichnis"
        '
        'riggrpLocationMapSelect
        '
        Me.riggrpLocationMapSelect.Items.Add(Me.ribcmbLocationMapSelect)
        Me.riggrpLocationMapSelect.Name = "riggrpLocationMapSelect"
        Me.riggrpLocationMapSelect.Text = "Auswahl der Hintergrundkarte"
        '
        'ribcmbLocationMapSelect
        '
        Me.ribcmbLocationMapSelect.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbLocationMapSelect.Label = "Kartenwerk"
        Me.ribcmbLocationMapSelect.Name = "ribcmbLocationMapSelect"
        Me.ribcmbLocationMapSelect.TextAreaWidth = 200
        '
        'ribtabMarker
        '
        Me.ribtabMarker.Groups.Add(Me.ringrpMarker)
        Me.ribtabMarker.Groups.Add(Me.ribgrpMarkerNumbering)
        Me.ribtabMarker.Groups.Add(Me.ribgrpMarkerLegend)
        Me.ribtabMarker.Name = "ribtabMarker"
        Me.ribtabMarker.Text = "Marker"
        '
        'ringrpMarker
        '
        Me.ringrpMarker.Items.Add(Me.ribbutNewMarker)
        Me.ringrpMarker.Items.Add(Me.ribbutDeleteMarker)
        Me.ringrpMarker.Items.Add(Me.ribbutApplyPositionToMarker)
        Me.ringrpMarker.Items.Add(Me.RibbonSeparator2)
        Me.ringrpMarker.Items.Add(Me.ribtogMarkerSymbolVisible)
        Me.ringrpMarker.Items.Add(Me.ribtogMarkerTextVisible)
        Me.ringrpMarker.Name = "ringrpMarker"
        Me.ringrpMarker.Text = "Marker"
        '
        'ribbutNewMarker
        '
        Me.ribbutNewMarker.LargeImage = CType(resources.GetObject("ribbutNewMarker.LargeImage"), System.Drawing.Image)
        Me.ribbutNewMarker.Name = "ribbutNewMarker"
        Me.ribbutNewMarker.SmallImage = CType(resources.GetObject("ribbutNewMarker.SmallImage"), System.Drawing.Image)
        Me.ribbutNewMarker.Text = "neu"
        Me.ribbutNewMarker.ToolTip = "Erstellt einen neuen Marker im Bild (=ins Bild doppelklicken)"
        '
        'ribbutDeleteMarker
        '
        Me.ribbutDeleteMarker.LargeImage = CType(resources.GetObject("ribbutDeleteMarker.LargeImage"), System.Drawing.Image)
        Me.ribbutDeleteMarker.Name = "ribbutDeleteMarker"
        Me.ribbutDeleteMarker.SmallImage = CType(resources.GetObject("ribbutDeleteMarker.SmallImage"), System.Drawing.Image)
        Me.ribbutDeleteMarker.Text = "löschen"
        '
        'ribbutApplyPositionToMarker
        '
        Me.ribbutApplyPositionToMarker.LargeImage = CType(resources.GetObject("ribbutApplyPositionToMarker.LargeImage"), System.Drawing.Image)
        Me.ribbutApplyPositionToMarker.Name = "ribbutApplyPositionToMarker"
        Me.ribbutApplyPositionToMarker.SmallImage = CType(resources.GetObject("ribbutApplyPositionToMarker.SmallImage"), System.Drawing.Image)
        Me.ribbutApplyPositionToMarker.Text = "auf Position setzen"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribtogMarkerSymbolVisible
        '
        Me.ribtogMarkerSymbolVisible.Name = "ribtogMarkerSymbolVisible"
        Me.ribtogMarkerSymbolVisible.Pressed = True
        Me.ribtogMarkerSymbolVisible.SmallImage = CType(resources.GetObject("ribtogMarkerSymbolVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogMarkerSymbolVisible.Text = "Symbol anzeigen"
        '
        'ribtogMarkerTextVisible
        '
        Me.ribtogMarkerTextVisible.Name = "ribtogMarkerTextVisible"
        Me.ribtogMarkerTextVisible.Pressed = True
        Me.ribtogMarkerTextVisible.SmallImage = CType(resources.GetObject("ribtogMarkerTextVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogMarkerTextVisible.Text = "Text anzeigen"
        '
        'ribgrpMarkerNumbering
        '
        Me.ribgrpMarkerNumbering.Items.Add(Me.ribtogMarkerNumbers)
        Me.ribgrpMarkerNumbering.Items.Add(Me.ribtogMarkerSymbolText)
        Me.ribgrpMarkerNumbering.Name = "ribgrpMarkerNumbering"
        Me.ribgrpMarkerNumbering.Text = "Markerdarstellung"
        '
        'ribtogMarkerNumbers
        '
        Me.ribtogMarkerNumbers.LargeImage = CType(resources.GetObject("ribtogMarkerNumbers.LargeImage"), System.Drawing.Image)
        Me.ribtogMarkerNumbers.Name = "ribtogMarkerNumbers"
        Me.ribtogMarkerNumbers.SmallImage = CType(resources.GetObject("ribtogMarkerNumbers.SmallImage"), System.Drawing.Image)
        Me.ribtogMarkerNumbers.Text = "Nummern"
        Me.ribtogMarkerNumbers.ToggleGroupName = "MarkerView"
        '
        'ribtogMarkerSymbolText
        '
        Me.ribtogMarkerSymbolText.LargeImage = CType(resources.GetObject("ribtogMarkerSymbolText.LargeImage"), System.Drawing.Image)
        Me.ribtogMarkerSymbolText.Name = "ribtogMarkerSymbolText"
        Me.ribtogMarkerSymbolText.SmallImage = CType(resources.GetObject("ribtogMarkerSymbolText.SmallImage"), System.Drawing.Image)
        Me.ribtogMarkerSymbolText.Text = "Symbol und Text"
        Me.ribtogMarkerSymbolText.ToggleGroupName = "MarkerView"
        '
        'ribgrpMarkerLegend
        '
        Me.ribgrpMarkerLegend.Items.Add(Me.ribtogMarkerShowLegend)
        Me.ribgrpMarkerLegend.Items.Add(Me.RibbonSeparator14)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribnumMarkerRowCount)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribnumMarkerLeft)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribnumMarkerTop)
        Me.ribgrpMarkerLegend.Items.Add(Me.RibbonSeparator15)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribfonMarkerLegendFont)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribnumMarkerFontSize)
        Me.ribgrpMarkerLegend.Items.Add(Me.ribcmbMarkerFontColor)
        Me.ribgrpMarkerLegend.Name = "ribgrpMarkerLegend"
        Me.ribgrpMarkerLegend.Text = "Einstellungen zur Darstellung der Legende der Marker im Bild"
        '
        'ribtogMarkerShowLegend
        '
        Me.ribtogMarkerShowLegend.LargeImage = CType(resources.GetObject("ribtogMarkerShowLegend.LargeImage"), System.Drawing.Image)
        Me.ribtogMarkerShowLegend.Name = "ribtogMarkerShowLegend"
        Me.ribtogMarkerShowLegend.SmallImage = CType(resources.GetObject("ribtogMarkerShowLegend.SmallImage"), System.Drawing.Image)
        Me.ribtogMarkerShowLegend.Text = "Legende anzeigen"
        '
        'RibbonSeparator14
        '
        Me.RibbonSeparator14.Name = "RibbonSeparator14"
        '
        'ribnumMarkerRowCount
        '
        Me.ribnumMarkerRowCount.Label = "Anzahl der Zeilen"
        Me.ribnumMarkerRowCount.LabelWidth = 150
        Me.ribnumMarkerRowCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ribnumMarkerRowCount.Name = "ribnumMarkerRowCount"
        Me.ribnumMarkerRowCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumMarkerRowCount.TextAreaWidth = 40
        Me.ribnumMarkerRowCount.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'ribnumMarkerLeft
        '
        Me.ribnumMarkerLeft.CurrencySymbol = "%"
        Me.ribnumMarkerLeft.DecimalPlaces = 1
        Me.ribnumMarkerLeft.Format = "c"
        Me.ribnumMarkerLeft.Label = "Abstand von linken Bildrand"
        Me.ribnumMarkerLeft.LabelWidth = 150
        Me.ribnumMarkerLeft.Name = "ribnumMarkerLeft"
        Me.ribnumMarkerLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumMarkerLeft.TextAreaWidth = 40
        Me.ribnumMarkerLeft.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ribnumMarkerTop
        '
        Me.ribnumMarkerTop.CurrencySymbol = "%"
        Me.ribnumMarkerTop.DecimalPlaces = 1
        Me.ribnumMarkerTop.Format = "c"
        Me.ribnumMarkerTop.Label = "Abstand von oberen Bildrand"
        Me.ribnumMarkerTop.LabelWidth = 150
        Me.ribnumMarkerTop.Name = "ribnumMarkerTop"
        Me.ribnumMarkerTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumMarkerTop.TextAreaWidth = 40
        Me.ribnumMarkerTop.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RibbonSeparator15
        '
        Me.RibbonSeparator15.Name = "RibbonSeparator15"
        '
        'ribfonMarkerLegendFont
        '
        Me.ribfonMarkerLegendFont.Label = "Schriftart"
        Me.ribfonMarkerLegendFont.LabelWidth = 100
        Me.ribfonMarkerLegendFont.Name = "ribfonMarkerLegendFont"
        Me.ribfonMarkerLegendFont.Text = "Arial"
        '
        'ribnumMarkerFontSize
        '
        Me.ribnumMarkerFontSize.CurrencySymbol = "%"
        Me.ribnumMarkerFontSize.DecimalPlaces = 1
        Me.ribnumMarkerFontSize.Format = "c"
        Me.ribnumMarkerFontSize.Label = "relative Schriftgröße"
        Me.ribnumMarkerFontSize.LabelWidth = 100
        Me.ribnumMarkerFontSize.Name = "ribnumMarkerFontSize"
        Me.ribnumMarkerFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumMarkerFontSize.TextAreaWidth = 77
        Me.ribnumMarkerFontSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ribcmbMarkerFontColor
        '
        Me.ribcmbMarkerFontColor.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbMarkerFontColor.Label = "Schriftfarbe"
        Me.ribcmbMarkerFontColor.LabelWidth = 100
        Me.ribcmbMarkerFontColor.Name = "ribcmbMarkerFontColor"
        '
        'ribtabEXIFInfo
        '
        Me.ribtabEXIFInfo.Groups.Add(Me.ribgrpInfoExport)
        Me.ribtabEXIFInfo.Groups.Add(Me.ribgrpEXIFCurrentPicture)
        Me.ribtabEXIFInfo.Groups.Add(Me.ribgrpEXIFCurrentPictures)
        Me.ribtabEXIFInfo.Name = "ribtabEXIFInfo"
        Me.ribtabEXIFInfo.Text = "EXIF-Informationen"
        '
        'ribgrpInfoExport
        '
        Me.ribgrpInfoExport.Items.Add(Me.ribbutEXIFCopy)
        Me.ribgrpInfoExport.Name = "ribgrpInfoExport"
        Me.ribgrpInfoExport.Text = "Kopieren"
        '
        'ribbutEXIFCopy
        '
        Me.ribbutEXIFCopy.LargeImage = CType(resources.GetObject("ribbutEXIFCopy.LargeImage"), System.Drawing.Image)
        Me.ribbutEXIFCopy.Name = "ribbutEXIFCopy"
        Me.ribbutEXIFCopy.SmallImage = CType(resources.GetObject("ribbutEXIFCopy.SmallImage"), System.Drawing.Image)
        Me.ribbutEXIFCopy.Text = "EXIF"
        Me.ribbutEXIFCopy.ToolTip = "Alle Informationen des EXIF-Blocks in die Zwischenablage kopieren"
        '
        'ribgrpEXIFCurrentPicture
        '
        Me.ribgrpEXIFCurrentPicture.Items.Add(Me.ribbutEXIFSaveLocoationInEXIFGPS)
        Me.ribgrpEXIFCurrentPicture.Items.Add(Me.ribbutEXIFApplyDateToPicture)
        Me.ribgrpEXIFCurrentPicture.Name = "ribgrpEXIFCurrentPicture"
        Me.ribgrpEXIFCurrentPicture.Text = "aktuelles Bild"
        '
        'ribbutEXIFSaveLocoationInEXIFGPS
        '
        Me.ribbutEXIFSaveLocoationInEXIFGPS.LargeImage = CType(resources.GetObject("ribbutEXIFSaveLocoationInEXIFGPS.LargeImage"), System.Drawing.Image)
        Me.ribbutEXIFSaveLocoationInEXIFGPS.Name = "ribbutEXIFSaveLocoationInEXIFGPS"
        Me.ribbutEXIFSaveLocoationInEXIFGPS.SmallImage = CType(resources.GetObject("ribbutEXIFSaveLocoationInEXIFGPS.SmallImage"), System.Drawing.Image)
        Me.ribbutEXIFSaveLocoationInEXIFGPS.Text = "Eintragen der 'georeferenzierten Lage' in die GPS Felder des EXIF"
        '
        'ribbutEXIFApplyDateToPicture
        '
        Me.ribbutEXIFApplyDateToPicture.LargeImage = CType(resources.GetObject("ribbutEXIFApplyDateToPicture.LargeImage"), System.Drawing.Image)
        Me.ribbutEXIFApplyDateToPicture.Name = "ribbutEXIFApplyDateToPicture"
        Me.ribbutEXIFApplyDateToPicture.SmallImage = CType(resources.GetObject("ribbutEXIFApplyDateToPicture.SmallImage"), System.Drawing.Image)
        Me.ribbutEXIFApplyDateToPicture.Text = "Eintragen des Datums des Ereignisses in das Datumsfeld des EXIF"
        '
        'ribgrpEXIFCurrentPictures
        '
        Me.ribgrpEXIFCurrentPictures.Items.Add(Me.ribbutEXIFSaveLocoationInEXIFGPSAll)
        Me.ribgrpEXIFCurrentPictures.Items.Add(Me.ribbutEXIFApplyDateToPictureAll)
        Me.ribgrpEXIFCurrentPictures.Name = "ribgrpEXIFCurrentPictures"
        Me.ribgrpEXIFCurrentPictures.Text = "für alle Bilder im Arbeitsverzeichnis"
        '
        'ribbutEXIFSaveLocoationInEXIFGPSAll
        '
        Me.ribbutEXIFSaveLocoationInEXIFGPSAll.LargeImage = CType(resources.GetObject("ribbutEXIFSaveLocoationInEXIFGPSAll.LargeImage"), System.Drawing.Image)
        Me.ribbutEXIFSaveLocoationInEXIFGPSAll.Name = "ribbutEXIFSaveLocoationInEXIFGPSAll"
        Me.ribbutEXIFSaveLocoationInEXIFGPSAll.SmallImage = CType(resources.GetObject("ribbutEXIFSaveLocoationInEXIFGPSAll.SmallImage"), System.Drawing.Image)
        Me.ribbutEXIFSaveLocoationInEXIFGPSAll.Text = "Eintragen der 'georeferenzierten Lage' in die GPS Felder des EXIF"
        '
        'ribbutEXIFApplyDateToPictureAll
        '
        Me.ribbutEXIFApplyDateToPictureAll.LargeImage = CType(resources.GetObject("ribbutEXIFApplyDateToPictureAll.LargeImage"), System.Drawing.Image)
        Me.ribbutEXIFApplyDateToPictureAll.Name = "ribbutEXIFApplyDateToPictureAll"
        Me.ribbutEXIFApplyDateToPictureAll.SmallImage = CType(resources.GetObject("ribbutEXIFApplyDateToPictureAll.SmallImage"), System.Drawing.Image)
        Me.ribbutEXIFApplyDateToPictureAll.Text = "Eintragen des Datums des Ereignisses in das Datumsfeld des EXIF"
        '
        'tabHelp
        '
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Text = "Informationen zu ZenviTia"
        Me.tabHelp.Visible = False
        '
        'ribtabOutput
        '
        Me.ribtabOutput.Groups.Add(Me.ribgrpWORD)
        Me.ribtabOutput.Groups.Add(Me.ribgrpSavemode)
        Me.ribtabOutput.Name = "ribtabOutput"
        Me.ribtabOutput.Text = "Ausgaben"
        '
        'ribgrpWORD
        '
        Me.ribgrpWORD.Items.Add(Me.ribbutToWord)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowFilename)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowPicturename)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowLocation)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowEvent)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowPicture)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowMarkername)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowRemark)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowMarker)
        Me.ribgrpWORD.Items.Add(Me.ribchkWordShowDate)
        Me.ribgrpWORD.Items.Add(Me.RibbonSeparator8)
        Me.ribgrpWORD.Items.Add(Me.RibbonLabel1)
        Me.ribgrpWORD.Items.Add(Me.ribchkNow)
        Me.ribgrpWORD.Items.Add(Me.ribtxtWordHeader)
        Me.ribgrpWORD.Items.Add(Me.ribtogStartWord)
        Me.ribgrpWORD.Name = "ribgrpWORD"
        Me.ribgrpWORD.Text = "WORD"
        '
        'ribbutToWord
        '
        Me.ribbutToWord.LargeImage = CType(resources.GetObject("ribbutToWord.LargeImage"), System.Drawing.Image)
        Me.ribbutToWord.Name = "ribbutToWord"
        Me.ribbutToWord.SmallImage = CType(resources.GetObject("ribbutToWord.SmallImage"), System.Drawing.Image)
        Me.ribbutToWord.Text = "Erzeugen"
        '
        'ribchkWordShowFilename
        '
        Me.ribchkWordShowFilename.Checked = True
        Me.ribchkWordShowFilename.Name = "ribchkWordShowFilename"
        Me.ribchkWordShowFilename.Text = "Dateiname"
        '
        'ribchkWordShowPicturename
        '
        Me.ribchkWordShowPicturename.Checked = True
        Me.ribchkWordShowPicturename.Name = "ribchkWordShowPicturename"
        Me.ribchkWordShowPicturename.Text = "Bildname"
        '
        'ribchkWordShowLocation
        '
        Me.ribchkWordShowLocation.Checked = True
        Me.ribchkWordShowLocation.Name = "ribchkWordShowLocation"
        Me.ribchkWordShowLocation.Text = "Ortsangabe"
        '
        'ribchkWordShowEvent
        '
        Me.ribchkWordShowEvent.Checked = True
        Me.ribchkWordShowEvent.Name = "ribchkWordShowEvent"
        Me.ribchkWordShowEvent.Text = "Anlass"
        '
        'ribchkWordShowPicture
        '
        Me.ribchkWordShowPicture.Checked = True
        Me.ribchkWordShowPicture.Name = "ribchkWordShowPicture"
        Me.ribchkWordShowPicture.Text = "Bild"
        '
        'ribchkWordShowMarkername
        '
        Me.ribchkWordShowMarkername.Checked = True
        Me.ribchkWordShowMarkername.Name = "ribchkWordShowMarkername"
        Me.ribchkWordShowMarkername.Text = "Markername"
        '
        'ribchkWordShowRemark
        '
        Me.ribchkWordShowRemark.Checked = True
        Me.ribchkWordShowRemark.Name = "ribchkWordShowRemark"
        Me.ribchkWordShowRemark.Text = "Bemerkung"
        '
        'ribchkWordShowMarker
        '
        Me.ribchkWordShowMarker.Checked = True
        Me.ribchkWordShowMarker.Name = "ribchkWordShowMarker"
        Me.ribchkWordShowMarker.Text = "Marker"
        '
        'ribchkWordShowDate
        '
        Me.ribchkWordShowDate.Checked = True
        Me.ribchkWordShowDate.Name = "ribchkWordShowDate"
        Me.ribchkWordShowDate.Text = "Datum"
        '
        'RibbonSeparator8
        '
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.MinTextWidth = 150
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.SmallImage = CType(resources.GetObject("RibbonLabel1.SmallImage"), System.Drawing.Image)
        Me.RibbonLabel1.Text = "Kopfzeile"
        '
        'ribchkNow
        '
        Me.ribchkNow.Checked = True
        Me.ribchkNow.Name = "ribchkNow"
        Me.ribchkNow.Text = "Datum von heute rechts            "
        '
        'ribtxtWordHeader
        '
        Me.ribtxtWordHeader.Label = "Text mittig"
        Me.ribtxtWordHeader.LabelWidth = 50
        Me.ribtxtWordHeader.MaxLength = 35
        Me.ribtxtWordHeader.Name = "ribtxtWordHeader"
        Me.ribtxtWordHeader.Text = "Bilderverzeichnis"
        Me.ribtxtWordHeader.TextAreaWidth = 110
        '
        'ribtogStartWord
        '
        Me.ribtogStartWord.LargeImage = CType(resources.GetObject("ribtogStartWord.LargeImage"), System.Drawing.Image)
        Me.ribtogStartWord.Name = "ribtogStartWord"
        Me.ribtogStartWord.Pressed = True
        Me.ribtogStartWord.SmallImage = CType(resources.GetObject("ribtogStartWord.SmallImage"), System.Drawing.Image)
        Me.ribtogStartWord.Text = "Starte WORD automatisch"
        '
        'ribgrpSavemode
        '
        Me.ribgrpSavemode.Items.Add(Me.ribbutGeneratePicturesWithMarker)
        Me.ribgrpSavemode.Name = "ribgrpSavemode"
        Me.ribgrpSavemode.Text = "ZenviTia"
        '
        'ribbutGeneratePicturesWithMarker
        '
        Me.ribbutGeneratePicturesWithMarker.LargeImage = CType(resources.GetObject("ribbutGeneratePicturesWithMarker.LargeImage"), System.Drawing.Image)
        Me.ribbutGeneratePicturesWithMarker.Name = "ribbutGeneratePicturesWithMarker"
        Me.ribbutGeneratePicturesWithMarker.SmallImage = CType(resources.GetObject("ribbutGeneratePicturesWithMarker.SmallImage"), System.Drawing.Image)
        Me.ribbutGeneratePicturesWithMarker.Text = "Bilder mit den Markern erzeugen"
        '
        'ribtabSearch
        '
        Me.ribtabSearch.Groups.Add(Me.ribgrpSearchFolder)
        Me.ribtabSearch.Groups.Add(Me.ribgrpSearchCondition)
        Me.ribtabSearch.Groups.Add(Me.ribgrpSearchCommands)
        Me.ribtabSearch.Name = "ribtabSearch"
        Me.ribtabSearch.Text = "Suchen"
        '
        'ribgrpSearchFolder
        '
        Me.ribgrpSearchFolder.Items.Add(Me.ribbutFindFolderSelection)
        Me.ribgrpSearchFolder.Items.Add(Me.RibbonSeparator5)
        Me.ribgrpSearchFolder.Items.Add(Me.ribtxtSearchfolder)
        Me.ribgrpSearchFolder.Items.Add(Me.ribchkIncludeSubDirs)
        Me.ribgrpSearchFolder.Name = "ribgrpSearchFolder"
        Me.ribgrpSearchFolder.Text = "Verzeichnis"
        '
        'ribbutFindFolderSelection
        '
        Me.ribbutFindFolderSelection.LargeImage = CType(resources.GetObject("ribbutFindFolderSelection.LargeImage"), System.Drawing.Image)
        Me.ribbutFindFolderSelection.Name = "ribbutFindFolderSelection"
        Me.ribbutFindFolderSelection.SmallImage = CType(resources.GetObject("ribbutFindFolderSelection.SmallImage"), System.Drawing.Image)
        Me.ribbutFindFolderSelection.Text = "Verzeichnis der Bilder wählen"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'ribtxtSearchfolder
        '
        Me.ribtxtSearchfolder.Name = "ribtxtSearchfolder"
        Me.ribtxtSearchfolder.ReadOnly = True
        Me.ribtxtSearchfolder.TextAreaWidth = 200
        '
        'ribchkIncludeSubDirs
        '
        Me.ribchkIncludeSubDirs.Name = "ribchkIncludeSubDirs"
        Me.ribchkIncludeSubDirs.Text = "Unterverzeichnisse auch durchsuchen"
        '
        'ribgrpSearchCondition
        '
        Me.ribgrpSearchCondition.Items.Add(Me.ribchkBMP)
        Me.ribgrpSearchCondition.Items.Add(Me.ribchkJPG)
        Me.ribgrpSearchCondition.Items.Add(Me.ribchkPNG)
        Me.ribgrpSearchCondition.Items.Add(Me.RibbonSeparator3)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSMarkername)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSLocation)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSEvent)
        Me.ribgrpSearchCondition.Items.Add(Me.RibbonSeparator4)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSFilename)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSDatum)
        Me.ribgrpSearchCondition.Items.Add(Me.ribtxtSPicturename)
        Me.ribgrpSearchCondition.Items.Add(Me.ribbutResetSearch)
        Me.ribgrpSearchCondition.Name = "ribgrpSearchCondition"
        Me.ribgrpSearchCondition.Text = "Suchbedingungen"
        '
        'ribchkBMP
        '
        Me.ribchkBMP.Name = "ribchkBMP"
        Me.ribchkBMP.Text = "*.bmp"
        '
        'ribchkJPG
        '
        Me.ribchkJPG.Name = "ribchkJPG"
        Me.ribchkJPG.Text = "*.jpg"
        '
        'ribchkPNG
        '
        Me.ribchkPNG.Name = "ribchkPNG"
        Me.ribchkPNG.Text = "*.png"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'ribtxtSMarkername
        '
        Me.ribtxtSMarkername.Label = "Markername"
        Me.ribtxtSMarkername.LabelWidth = 100
        Me.ribtxtSMarkername.Name = "ribtxtSMarkername"
        Me.ribtxtSMarkername.Text = "*"
        '
        'ribtxtSLocation
        '
        Me.ribtxtSLocation.Label = "Ort"
        Me.ribtxtSLocation.LabelWidth = 100
        Me.ribtxtSLocation.Name = "ribtxtSLocation"
        Me.ribtxtSLocation.Text = "*"
        '
        'ribtxtSEvent
        '
        Me.ribtxtSEvent.Label = "Anlass"
        Me.ribtxtSEvent.LabelWidth = 100
        Me.ribtxtSEvent.Name = "ribtxtSEvent"
        Me.ribtxtSEvent.Text = "*"
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'ribtxtSFilename
        '
        Me.ribtxtSFilename.Label = "Dateiname"
        Me.ribtxtSFilename.LabelWidth = 100
        Me.ribtxtSFilename.Name = "ribtxtSFilename"
        Me.ribtxtSFilename.Text = "*"
        '
        'ribtxtSDatum
        '
        Me.ribtxtSDatum.Label = "Markerdatum"
        Me.ribtxtSDatum.LabelWidth = 100
        Me.ribtxtSDatum.Name = "ribtxtSDatum"
        Me.ribtxtSDatum.Text = "*"
        '
        'ribtxtSPicturename
        '
        Me.ribtxtSPicturename.Label = "Bildname"
        Me.ribtxtSPicturename.LabelWidth = 100
        Me.ribtxtSPicturename.Name = "ribtxtSPicturename"
        Me.ribtxtSPicturename.Text = "*"
        '
        'ribbutResetSearch
        '
        Me.ribbutResetSearch.LargeImage = CType(resources.GetObject("ribbutResetSearch.LargeImage"), System.Drawing.Image)
        Me.ribbutResetSearch.Name = "ribbutResetSearch"
        Me.ribbutResetSearch.SmallImage = CType(resources.GetObject("ribbutResetSearch.SmallImage"), System.Drawing.Image)
        Me.ribbutResetSearch.Text = "zurücksetzen"
        '
        'ribgrpSearchCommands
        '
        Me.ribgrpSearchCommands.Items.Add(Me.ribbutDoSearch)
        Me.ribgrpSearchCommands.Items.Add(Me.ribbutApplySearchList)
        Me.ribgrpSearchCommands.Name = "ribgrpSearchCommands"
        Me.ribgrpSearchCommands.Text = "Befehle"
        '
        'ribbutDoSearch
        '
        Me.ribbutDoSearch.LargeImage = CType(resources.GetObject("ribbutDoSearch.LargeImage"), System.Drawing.Image)
        Me.ribbutDoSearch.Name = "ribbutDoSearch"
        Me.ribbutDoSearch.SmallImage = CType(resources.GetObject("ribbutDoSearch.SmallImage"), System.Drawing.Image)
        Me.ribbutDoSearch.Text = "Suchen"
        '
        'ribbutApplySearchList
        '
        Me.ribbutApplySearchList.LargeImage = CType(resources.GetObject("ribbutApplySearchList.LargeImage"), System.Drawing.Image)
        Me.ribbutApplySearchList.Name = "ribbutApplySearchList"
        Me.ribbutApplySearchList.SmallImage = CType(resources.GetObject("ribbutApplySearchList.SmallImage"), System.Drawing.Image)
        Me.ribbutApplySearchList.Text = "Anwenden"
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
        Me.conMain.Location = New System.Drawing.Point(0, 218)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panPictureList)
        Me.conMain.Panels.Add(Me.panLocation)
        Me.conMain.Panels.Add(Me.panMarker)
        Me.conMain.Panels.Add(Me.panEXIFInformationen)
        Me.conMain.Panels.Add(Me.panSearch)
        Me.conMain.Panels.Add(Me.panEvent)
        Me.conMain.Panels.Add(Me.panNotes)
        Me.conMain.Panels.Add(Me.panHelpOfConMain)
        Me.conMain.Panels.Add(Me.panPicture)
        Me.conMain.Size = New System.Drawing.Size(2338, 1122)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 1
        Me.conMain.UseParentVisualStyle = False
        '
        'panPictureList
        '
        Me.panPictureList.Controls.Add(Me.grdPictureList)
        Me.panPictureList.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panPictureList.KeepRelativeSize = False
        Me.panPictureList.Location = New System.Drawing.Point(0, 21)
        Me.panPictureList.MinWidth = 300
        Me.panPictureList.Name = "panPictureList"
        Me.panPictureList.Resizable = False
        Me.panPictureList.Size = New System.Drawing.Size(300, 1101)
        Me.panPictureList.SizeRatio = 19.737R
        Me.panPictureList.TabIndex = 0
        Me.panPictureList.Text = "Bilderliste"
        Me.panPictureList.Width = 300
        '
        'grdPictureList
        '
        Me.grdPictureList.AllowEditing = False
        Me.grdPictureList.BackColor = System.Drawing.Color.White
        Me.grdPictureList.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdPictureList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPictureList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdPictureList.ForeColor = System.Drawing.Color.Black
        Me.grdPictureList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdPictureList.Location = New System.Drawing.Point(0, 0)
        Me.grdPictureList.Name = "grdPictureList"
        Me.grdPictureList.Rows.DefaultSize = 25
        Me.grdPictureList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdPictureList.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.grdPictureList.ShowCellLabels = True
        Me.grdPictureList.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdPictureList.Size = New System.Drawing.Size(300, 1101)
        Me.grdPictureList.StyleInfo = resources.GetString("grdPictureList.StyleInfo")
        Me.grdPictureList.TabIndex = 0
        Me.grdPictureList.Tree.LineColor = System.Drawing.Color.Black
        '
        'panLocation
        '
        Me.panLocation.Controls.Add(Me.conLocation)
        Me.panLocation.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panLocation.KeepRelativeSize = False
        Me.panLocation.Location = New System.Drawing.Point(301, 21)
        Me.panLocation.MinWidth = 170
        Me.panLocation.Name = "panLocation"
        Me.panLocation.Resizable = False
        Me.panLocation.Size = New System.Drawing.Size(500, 1101)
        Me.panLocation.SizeRatio = 24.606R
        Me.panLocation.TabIndex = 4
        Me.panLocation.Text = "Ort des Bildes"
        Me.panLocation.Width = 500
        '
        'conLocation
        '
        Me.conLocation.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conLocation.CollapsingAreaColor = System.Drawing.Color.White
        Me.conLocation.CollapsingCueColor = System.Drawing.Color.Black
        Me.conLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conLocation.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conLocation.ForeColor = System.Drawing.Color.Black
        Me.conLocation.HeaderForeColor = System.Drawing.Color.Black
        Me.conLocation.HeaderLineWidth = 1
        Me.conLocation.Location = New System.Drawing.Point(0, 0)
        Me.conLocation.Name = "conLocation"
        Me.conLocation.Panels.Add(Me.panLocationList)
        Me.conLocation.Panels.Add(Me.panLocationProperties)
        Me.conLocation.Panels.Add(Me.panLocationMap)
        Me.conLocation.Size = New System.Drawing.Size(500, 1101)
        Me.conLocation.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conLocation.SplitterMovingColor = System.Drawing.Color.Black
        Me.conLocation.TabIndex = 1
        Me.conLocation.UseParentVisualStyle = False
        '
        'panLocationList
        '
        Me.panLocationList.Controls.Add(Me.grdLocation)
        Me.panLocationList.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panLocationList.Height = 1101
        Me.panLocationList.Location = New System.Drawing.Point(0, 21)
        Me.panLocationList.Name = "panLocationList"
        Me.panLocationList.Size = New System.Drawing.Size(216, 1080)
        Me.panLocationList.SizeRatio = 43.524R
        Me.panLocationList.TabIndex = 0
        Me.panLocationList.Text = "Liste bekannter Orte"
        Me.panLocationList.Width = 216
        '
        'grdLocation
        '
        Me.grdLocation.AllowEditing = False
        Me.grdLocation.BackColor = System.Drawing.Color.White
        Me.grdLocation.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdLocation.ForeColor = System.Drawing.Color.Black
        Me.grdLocation.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdLocation.Location = New System.Drawing.Point(0, 0)
        Me.grdLocation.Name = "grdLocation"
        Me.grdLocation.Rows.DefaultSize = 25
        Me.grdLocation.ShowCellLabels = True
        Me.grdLocation.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdLocation.Size = New System.Drawing.Size(216, 1080)
        Me.grdLocation.StyleInfo = resources.GetString("grdLocation.StyleInfo")
        Me.grdLocation.TabIndex = 2
        Me.ThemeController.SetTheme(Me.grdLocation, "(default)")
        Me.ToolTip.SetToolTip(Me.grdLocation, "Doppelklicken, um den Ortsnamen in den Namen des Ortes des Bildes zu kopieren")
        Me.grdLocation.Tree.LineColor = System.Drawing.Color.Black
        '
        'panLocationProperties
        '
        Me.panLocationProperties.Controls.Add(Me.inppanLocation)
        Me.panLocationProperties.Height = 280
        Me.panLocationProperties.KeepRelativeSize = False
        Me.panLocationProperties.Location = New System.Drawing.Point(220, 21)
        Me.panLocationProperties.MinHeight = 280
        Me.panLocationProperties.MinWidth = 0
        Me.panLocationProperties.Name = "panLocationProperties"
        Me.panLocationProperties.Resizable = False
        Me.panLocationProperties.Size = New System.Drawing.Size(280, 259)
        Me.panLocationProperties.SizeRatio = 25.455R
        Me.panLocationProperties.TabIndex = 1
        Me.panLocationProperties.Text = "Eigenschaften"
        Me.panLocationProperties.Width = 280
        '
        'inppanLocation
        '
        Me.inppanLocation.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanLocation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanLocation.Items.Add(Me.InputGroupHeader12)
        Me.inppanLocation.Items.Add(Me.inplblLocationName)
        Me.inppanLocation.Items.Add(Me.inptxtLocationName)
        Me.inppanLocation.Items.Add(Me.InputGroupHeader13)
        Me.inppanLocation.Items.Add(Me.inplblLocationLongitude)
        Me.inppanLocation.Items.Add(Me.inpnumLocationLongitude)
        Me.inppanLocation.Items.Add(Me.inplblLocationLatitude)
        Me.inppanLocation.Items.Add(Me.inpnumLocationLatitude)
        Me.inppanLocation.Items.Add(Me.InputGroupHeader14)
        Me.inppanLocation.Items.Add(Me.inplblLocationListname)
        Me.inppanLocation.Items.Add(Me.inptxtLocationListname)
        Me.inppanLocation.Items.Add(Me.InputGroupHeader19)
        Me.inppanLocation.Items.Add(Me.inplblGPSLongitude)
        Me.inppanLocation.Items.Add(Me.inptxtGPSLongitude)
        Me.inppanLocation.Items.Add(Me.inplblGPSLatitude)
        Me.inppanLocation.Items.Add(Me.inptxtGPSLatitude)
        Me.inppanLocation.Location = New System.Drawing.Point(0, 0)
        Me.inppanLocation.Name = "inppanLocation"
        Me.inppanLocation.Size = New System.Drawing.Size(280, 259)
        Me.inppanLocation.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanLocation, "(default)")
        Me.inppanLocation.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader12
        '
        Me.InputGroupHeader12.Name = "InputGroupHeader12"
        Me.InputGroupHeader12.Text = "Name des Ortes"
        '
        'inplblLocationName
        '
        Me.inplblLocationName.ElementWidth = 130
        Me.inplblLocationName.Name = "inplblLocationName"
        Me.inplblLocationName.Text = "Name"
        '
        'inptxtLocationName
        '
        Me.inptxtLocationName.Name = "inptxtLocationName"
        Me.inptxtLocationName.Width = 230
        '
        'InputGroupHeader13
        '
        Me.InputGroupHeader13.Name = "InputGroupHeader13"
        Me.InputGroupHeader13.Text = "georeferenzierte Lage"
        '
        'inplblLocationLongitude
        '
        Me.inplblLocationLongitude.ElementWidth = 130
        Me.inplblLocationLongitude.Name = "inplblLocationLongitude"
        Me.inplblLocationLongitude.Text = "östliche Länge"
        Me.inplblLocationLongitude.WordWrap = False
        '
        'inpnumLocationLongitude
        '
        Me.inpnumLocationLongitude.CurrencySymbol = "°"
        Me.inpnumLocationLongitude.DecimalPlaces = 6
        Me.inpnumLocationLongitude.Format = "c"
        Me.inpnumLocationLongitude.Increment = New Decimal(New Integer() {5, 0, 0, 393216})
        Me.inpnumLocationLongitude.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.inpnumLocationLongitude.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.inpnumLocationLongitude.Name = "inpnumLocationLongitude"
        Me.inpnumLocationLongitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumLocationLongitude.Value = New Decimal(New Integer() {625, 0, 0, 131072})
        Me.inpnumLocationLongitude.Width = 150
        '
        'inplblLocationLatitude
        '
        Me.inplblLocationLatitude.ElementWidth = 130
        Me.inplblLocationLatitude.Name = "inplblLocationLatitude"
        Me.inplblLocationLatitude.Text = "nördliche Breite"
        Me.inplblLocationLatitude.WordWrap = False
        '
        'inpnumLocationLatitude
        '
        Me.inpnumLocationLatitude.CurrencySymbol = "°"
        Me.inpnumLocationLatitude.DecimalPlaces = 6
        Me.inpnumLocationLatitude.Format = "c"
        Me.inpnumLocationLatitude.Increment = New Decimal(New Integer() {5, 0, 0, 327680})
        Me.inpnumLocationLatitude.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.inpnumLocationLatitude.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.inpnumLocationLatitude.Name = "inpnumLocationLatitude"
        Me.inpnumLocationLatitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumLocationLatitude.Value = New Decimal(New Integer() {42, 0, 0, 0})
        Me.inpnumLocationLatitude.Width = 150
        '
        'InputGroupHeader14
        '
        Me.InputGroupHeader14.Name = "InputGroupHeader14"
        Me.InputGroupHeader14.Text = "Name in der Liste"
        '
        'inplblLocationListname
        '
        Me.inplblLocationListname.ElementWidth = 130
        Me.inplblLocationListname.Name = "inplblLocationListname"
        Me.inplblLocationListname.Text = "Anzeigename"
        '
        'inptxtLocationListname
        '
        Me.inptxtLocationListname.Name = "inptxtLocationListname"
        Me.inptxtLocationListname.ReadOnly = True
        Me.inptxtLocationListname.Width = 230
        '
        'InputGroupHeader19
        '
        Me.InputGroupHeader19.Name = "InputGroupHeader19"
        Me.InputGroupHeader19.Text = "GPS Koordinaten in EXIF"
        '
        'inplblGPSLongitude
        '
        Me.inplblGPSLongitude.ElementWidth = 130
        Me.inplblGPSLongitude.Name = "inplblGPSLongitude"
        Me.inplblGPSLongitude.Text = "östliche Länge"
        '
        'inptxtGPSLongitude
        '
        Me.inptxtGPSLongitude.Name = "inptxtGPSLongitude"
        Me.inptxtGPSLongitude.ReadOnly = True
        Me.inptxtGPSLongitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtGPSLongitude.Width = 150
        '
        'inplblGPSLatitude
        '
        Me.inplblGPSLatitude.ElementWidth = 130
        Me.inplblGPSLatitude.Name = "inplblGPSLatitude"
        Me.inplblGPSLatitude.Text = "nördliche Breite"
        '
        'inptxtGPSLatitude
        '
        Me.inptxtGPSLatitude.Name = "inptxtGPSLatitude"
        Me.inptxtGPSLatitude.ReadOnly = True
        Me.inptxtGPSLatitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtGPSLatitude.Width = 150
        '
        'panLocationMap
        '
        Me.panLocationMap.Controls.Add(Me.gmapPicture)
        Me.panLocationMap.Height = 820
        Me.panLocationMap.Location = New System.Drawing.Point(220, 302)
        Me.panLocationMap.Name = "panLocationMap"
        Me.panLocationMap.Size = New System.Drawing.Size(280, 799)
        Me.panLocationMap.TabIndex = 2
        Me.panLocationMap.Text = "Karte"
        '
        'gmapPicture
        '
        Me.gmapPicture.Bearing = 0!
        Me.gmapPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.gmapPicture.CanDragMap = True
        Me.gmapPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gmapPicture.EmptyTileColor = System.Drawing.Color.Navy
        Me.gmapPicture.ForeColor = System.Drawing.Color.Black
        Me.gmapPicture.GrayScaleMode = False
        Me.gmapPicture.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.gmapPicture.LevelsKeepInMemmory = 5
        Me.gmapPicture.Location = New System.Drawing.Point(0, 0)
        Me.gmapPicture.MarkersEnabled = True
        Me.gmapPicture.MaxZoom = 2
        Me.gmapPicture.MinZoom = 2
        Me.gmapPicture.MouseWheelZoomEnabled = True
        Me.gmapPicture.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.gmapPicture.Name = "gmapPicture"
        Me.gmapPicture.NegativeMode = False
        Me.gmapPicture.PolygonsEnabled = True
        Me.gmapPicture.RetryLoadTile = 0
        Me.gmapPicture.RoutesEnabled = True
        Me.gmapPicture.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.gmapPicture.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gmapPicture.ShowTileGridLines = False
        Me.gmapPicture.Size = New System.Drawing.Size(280, 799)
        Me.gmapPicture.TabIndex = 1
        Me.ThemeController.SetTheme(Me.gmapPicture, "(default)")
        Me.gmapPicture.Zoom = 0.0R
        '
        'panMarker
        '
        Me.panMarker.Controls.Add(Me.conMarker)
        Me.panMarker.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panMarker.KeepRelativeSize = False
        Me.panMarker.Location = New System.Drawing.Point(802, 21)
        Me.panMarker.MinWidth = 300
        Me.panMarker.Name = "panMarker"
        Me.panMarker.Resizable = False
        Me.panMarker.Size = New System.Drawing.Size(600, 1101)
        Me.panMarker.SizeRatio = 39.19R
        Me.panMarker.TabIndex = 3
        Me.panMarker.Text = "Marker"
        Me.panMarker.Width = 600
        '
        'conMarker
        '
        Me.conMarker.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conMarker.CollapsingAreaColor = System.Drawing.Color.White
        Me.conMarker.CollapsingCueColor = System.Drawing.Color.Black
        Me.conMarker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMarker.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMarker.ForeColor = System.Drawing.Color.Black
        Me.conMarker.HeaderForeColor = System.Drawing.Color.Black
        Me.conMarker.HeaderLineWidth = 1
        Me.conMarker.Location = New System.Drawing.Point(0, 0)
        Me.conMarker.Name = "conMarker"
        Me.conMarker.Panels.Add(Me.panListOfAllPictures)
        Me.conMarker.Panels.Add(Me.panListOfCurrentPicture)
        Me.conMarker.Panels.Add(Me.panCurrentMarker)
        Me.conMarker.Size = New System.Drawing.Size(600, 1101)
        Me.conMarker.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMarker.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMarker.TabIndex = 0
        Me.conMarker.UseParentVisualStyle = False
        '
        'panListOfAllPictures
        '
        Me.panListOfAllPictures.Controls.Add(Me.grdMarkerList)
        Me.panListOfAllPictures.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panListOfAllPictures.Height = 1101
        Me.panListOfAllPictures.Location = New System.Drawing.Point(0, 21)
        Me.panListOfAllPictures.Name = "panListOfAllPictures"
        Me.panListOfAllPictures.Size = New System.Drawing.Size(40, 1080)
        Me.panListOfAllPictures.SizeRatio = 6.711R
        Me.panListOfAllPictures.TabIndex = 1
        Me.panListOfAllPictures.Text = "Liste bekannter Marker"
        Me.panListOfAllPictures.Width = 40
        '
        'grdMarkerList
        '
        Me.grdMarkerList.AllowEditing = False
        Me.grdMarkerList.BackColor = System.Drawing.Color.White
        Me.grdMarkerList.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdMarkerList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMarkerList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdMarkerList.ForeColor = System.Drawing.Color.Black
        Me.grdMarkerList.Location = New System.Drawing.Point(0, 0)
        Me.grdMarkerList.Name = "grdMarkerList"
        Me.grdMarkerList.Rows.DefaultSize = 25
        Me.grdMarkerList.ShowCellLabels = True
        Me.grdMarkerList.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdMarkerList.Size = New System.Drawing.Size(40, 1080)
        Me.grdMarkerList.StyleInfo = resources.GetString("grdMarkerList.StyleInfo")
        Me.grdMarkerList.TabIndex = 1
        Me.ThemeController.SetTheme(Me.grdMarkerList, "(default)")
        Me.ToolTip.SetToolTip(Me.grdMarkerList, "Doppelklicken, um den Markernamen in den Namen des aktuellen Markers zu kopieren")
        Me.grdMarkerList.Tree.LineColor = System.Drawing.Color.Black
        '
        'panListOfCurrentPicture
        '
        Me.panListOfCurrentPicture.Controls.Add(Me.grdMarkerCurrentPicture)
        Me.panListOfCurrentPicture.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panListOfCurrentPicture.Location = New System.Drawing.Point(44, 21)
        Me.panListOfCurrentPicture.Name = "panListOfCurrentPicture"
        Me.panListOfCurrentPicture.Size = New System.Drawing.Size(50, 1080)
        Me.panListOfCurrentPicture.SizeRatio = 9.058R
        Me.panListOfCurrentPicture.TabIndex = 2
        Me.panListOfCurrentPicture.Text = "aktuelles Bild"
        Me.panListOfCurrentPicture.Width = 50
        '
        'grdMarkerCurrentPicture
        '
        Me.grdMarkerCurrentPicture.AllowEditing = False
        Me.grdMarkerCurrentPicture.BackColor = System.Drawing.Color.White
        Me.grdMarkerCurrentPicture.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdMarkerCurrentPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMarkerCurrentPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdMarkerCurrentPicture.ForeColor = System.Drawing.Color.Black
        Me.grdMarkerCurrentPicture.Location = New System.Drawing.Point(0, 0)
        Me.grdMarkerCurrentPicture.Name = "grdMarkerCurrentPicture"
        Me.grdMarkerCurrentPicture.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMarkerCurrentPicture.ShowCellLabels = True
        Me.grdMarkerCurrentPicture.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdMarkerCurrentPicture.Size = New System.Drawing.Size(50, 1080)
        Me.grdMarkerCurrentPicture.StyleInfo = resources.GetString("grdMarkerCurrentPicture.StyleInfo")
        Me.grdMarkerCurrentPicture.TabIndex = 0
        Me.ThemeController.SetTheme(Me.grdMarkerCurrentPicture, "(default)")
        Me.grdMarkerCurrentPicture.Tree.LineColor = System.Drawing.Color.Black
        '
        'panCurrentMarker
        '
        Me.panCurrentMarker.Controls.Add(Me.inppanMarker)
        Me.panCurrentMarker.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panCurrentMarker.Height = 1101
        Me.panCurrentMarker.Location = New System.Drawing.Point(98, 21)
        Me.panCurrentMarker.Name = "panCurrentMarker"
        Me.panCurrentMarker.Size = New System.Drawing.Size(502, 1080)
        Me.panCurrentMarker.SizeRatio = 68.261R
        Me.panCurrentMarker.TabIndex = 0
        Me.panCurrentMarker.Text = "ausgewählter Marker"
        Me.panCurrentMarker.Width = 502
        '
        'inppanMarker
        '
        Me.inppanMarker.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanMarker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanMarker.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader2)
        Me.inppanMarker.Items.Add(Me.InputLabel2)
        Me.inppanMarker.Items.Add(Me.inptxtMarkerName)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader3)
        Me.inppanMarker.Items.Add(Me.inpoptTextUL)
        Me.inppanMarker.Items.Add(Me.inpoptTextTop)
        Me.inppanMarker.Items.Add(Me.inpoptTextUR)
        Me.inppanMarker.Items.Add(Me.inpoptTextLeft)
        Me.inppanMarker.Items.Add(Me.inpoptTextCenter)
        Me.inppanMarker.Items.Add(Me.inpoptTextRight)
        Me.inppanMarker.Items.Add(Me.inpoptTextLL)
        Me.inppanMarker.Items.Add(Me.inpoptTextBottom)
        Me.inppanMarker.Items.Add(Me.inpoptTextLR)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader6)
        Me.inppanMarker.Items.Add(Me.InputLabel25)
        Me.inppanMarker.Items.Add(Me.inpcmbFontFamily)
        Me.inppanMarker.Items.Add(Me.InputLabel1)
        Me.inppanMarker.Items.Add(Me.inpnumFontsize)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader17)
        Me.inppanMarker.Items.Add(Me.inpoptNone)
        Me.inppanMarker.Items.Add(Me.inpoptCircle)
        Me.inppanMarker.Items.Add(Me.inpoptRectangle)
        Me.inppanMarker.Items.Add(Me.inpoptDiamond)
        Me.inppanMarker.Items.Add(Me.inpbutTriangleD)
        Me.inppanMarker.Items.Add(Me.inpbutTriangleU)
        Me.inppanMarker.Items.Add(Me.inpoptArrowlr)
        Me.inppanMarker.Items.Add(Me.inpoptArrowtd)
        Me.inppanMarker.Items.Add(Me.inpoptArrowut)
        Me.inppanMarker.Items.Add(Me.inpoptArrowrl)
        Me.inppanMarker.Items.Add(Me.inpoptPlus)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader1)
        Me.inppanMarker.Items.Add(Me.InputLabel3)
        Me.inppanMarker.Items.Add(Me.inpnumLeft)
        Me.inppanMarker.Items.Add(Me.InputLabel4)
        Me.inppanMarker.Items.Add(Me.inpnumTop)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader15)
        Me.inppanMarker.Items.Add(Me.InputLabel22)
        Me.inppanMarker.Items.Add(Me.inpnumMarkerHeight)
        Me.inppanMarker.Items.Add(Me.InputLabel5)
        Me.inppanMarker.Items.Add(Me.inpnumMarkerWidth)
        Me.inppanMarker.Items.Add(Me.inpbutIsometrisch)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader16)
        Me.inppanMarker.Items.Add(Me.InputLabel21)
        Me.inppanMarker.Items.Add(Me.inpnumDrawWidth)
        Me.inppanMarker.Items.Add(Me.InputLabel7)
        Me.inppanMarker.Items.Add(Me.inpcmbColor)
        Me.inppanMarker.Items.Add(Me.InputGroupHeader18)
        Me.inppanMarker.Items.Add(Me.inpchkFillShape)
        Me.inppanMarker.Location = New System.Drawing.Point(0, 0)
        Me.inppanMarker.MinimumSize = New System.Drawing.Size(300, 0)
        Me.inppanMarker.Name = "inppanMarker"
        Me.inppanMarker.Size = New System.Drawing.Size(502, 1080)
        Me.inppanMarker.TabIndex = 0
        Me.inppanMarker.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Beschriftung des Markers"
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 72
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Text"
        '
        'inptxtMarkerName
        '
        Me.inptxtMarkerName.AcceptsReturn = True
        Me.inptxtMarkerName.Name = "inptxtMarkerName"
        Me.inptxtMarkerName.Width = 205
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Position des Textes relativ zum Symbol"
        '
        'inpoptTextUL
        '
        Me.inpoptTextUL.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextUL.ElementWidth = 89
        Me.inpoptTextUL.GroupName = "Orientation"
        Me.inpoptTextUL.Name = "inpoptTextUL"
        Me.inpoptTextUL.Text = "links oben"
        '
        'inpoptTextTop
        '
        Me.inpoptTextTop.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextTop.ElementWidth = 89
        Me.inpoptTextTop.GroupName = "Orientation"
        Me.inpoptTextTop.Name = "inpoptTextTop"
        Me.inpoptTextTop.Text = "zentral oben"
        '
        'inpoptTextUR
        '
        Me.inpoptTextUR.ElementWidth = 89
        Me.inpoptTextUR.GroupName = "Orientation"
        Me.inpoptTextUR.Name = "inpoptTextUR"
        Me.inpoptTextUR.Text = "rechts oben"
        '
        'inpoptTextLeft
        '
        Me.inpoptTextLeft.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextLeft.ElementWidth = 89
        Me.inpoptTextLeft.GroupName = "Orientation"
        Me.inpoptTextLeft.Name = "inpoptTextLeft"
        Me.inpoptTextLeft.Text = "links mittig"
        '
        'inpoptTextCenter
        '
        Me.inpoptTextCenter.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextCenter.ElementWidth = 89
        Me.inpoptTextCenter.GroupName = "Orientation"
        Me.inpoptTextCenter.Name = "inpoptTextCenter"
        Me.inpoptTextCenter.Text = "zentral mittig"
        '
        'inpoptTextRight
        '
        Me.inpoptTextRight.ElementWidth = 89
        Me.inpoptTextRight.GroupName = "Orientation"
        Me.inpoptTextRight.Name = "inpoptTextRight"
        Me.inpoptTextRight.Text = "rechts mittig"
        '
        'inpoptTextLL
        '
        Me.inpoptTextLL.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextLL.ElementWidth = 89
        Me.inpoptTextLL.GroupName = "Orientation"
        Me.inpoptTextLL.Name = "inpoptTextLL"
        Me.inpoptTextLL.Text = "links unten"
        '
        'inpoptTextBottom
        '
        Me.inpoptTextBottom.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextBottom.ElementWidth = 89
        Me.inpoptTextBottom.GroupName = "Orientation"
        Me.inpoptTextBottom.Name = "inpoptTextBottom"
        Me.inpoptTextBottom.Text = "zentral unten"
        '
        'inpoptTextLR
        '
        Me.inpoptTextLR.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptTextLR.ElementWidth = 89
        Me.inpoptTextLR.GroupName = "Orientation"
        Me.inpoptTextLR.Name = "inpoptTextLR"
        Me.inpoptTextLR.Text = "rechts unten"
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Schrift für den Text"
        '
        'InputLabel25
        '
        Me.InputLabel25.ElementWidth = 72
        Me.InputLabel25.Name = "InputLabel25"
        Me.InputLabel25.Text = "Schriftart"
        '
        'inpcmbFontFamily
        '
        Me.inpcmbFontFamily.Name = "inpcmbFontFamily"
        Me.inpcmbFontFamily.Width = 205
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 72
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Größe"
        '
        'inpnumFontsize
        '
        Me.inpnumFontsize.CurrencySymbol = "pt"
        Me.inpnumFontsize.Format = "c"
        Me.inpnumFontsize.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.inpnumFontsize.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumFontsize.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.inpnumFontsize.Name = "inpnumFontsize"
        Me.inpnumFontsize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumFontsize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumFontsize.Width = 90
        '
        'InputGroupHeader17
        '
        Me.InputGroupHeader17.Name = "InputGroupHeader17"
        Me.InputGroupHeader17.Text = "Symbol"
        '
        'inpoptNone
        '
        Me.inpoptNone.GroupName = "Shape"
        Me.inpoptNone.Name = "inpoptNone"
        Me.inpoptNone.Text = "unsichtbar"
        '
        'inpoptCircle
        '
        Me.inpoptCircle.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptCircle.Checked = True
        Me.inpoptCircle.Font = New System.Drawing.Font("Wingdings 2", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptCircle.GroupName = "Shape"
        Me.inpoptCircle.Name = "inpoptCircle"
        Me.inpoptCircle.Text = "" & Global.Microsoft.VisualBasic.ChrW(61569)
        Me.inpoptCircle.Width = 50
        '
        'inpoptRectangle
        '
        Me.inpoptRectangle.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptRectangle.Font = New System.Drawing.Font("Wingdings 2", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptRectangle.GroupName = "Shape"
        Me.inpoptRectangle.Name = "inpoptRectangle"
        Me.inpoptRectangle.Text = "" & Global.Microsoft.VisualBasic.ChrW(61603)
        Me.inpoptRectangle.Width = 50
        '
        'inpoptDiamond
        '
        Me.inpoptDiamond.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptDiamond.Font = New System.Drawing.Font("Wingdings 2", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptDiamond.GroupName = "Shape"
        Me.inpoptDiamond.Name = "inpoptDiamond"
        Me.inpoptDiamond.Text = "" & Global.Microsoft.VisualBasic.ChrW(61615)
        Me.inpoptDiamond.Width = 50
        '
        'inpbutTriangleD
        '
        Me.inpbutTriangleD.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutTriangleD.Font = New System.Drawing.Font("Wingdings 3", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpbutTriangleD.GroupName = "Shape"
        Me.inpbutTriangleD.Name = "inpbutTriangleD"
        Me.inpbutTriangleD.Text = "" & Global.Microsoft.VisualBasic.ChrW(61555)
        Me.inpbutTriangleD.Width = 50
        '
        'inpbutTriangleU
        '
        Me.inpbutTriangleU.Font = New System.Drawing.Font("Wingdings 3", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpbutTriangleU.GroupName = "Shape"
        Me.inpbutTriangleU.Name = "inpbutTriangleU"
        Me.inpbutTriangleU.Text = "" & Global.Microsoft.VisualBasic.ChrW(61554)
        Me.inpbutTriangleU.Width = 50
        '
        'inpoptArrowlr
        '
        Me.inpoptArrowlr.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptArrowlr.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptArrowlr.GroupName = "Shape"
        Me.inpoptArrowlr.Name = "inpoptArrowlr"
        Me.inpoptArrowlr.Text = "" & Global.Microsoft.VisualBasic.ChrW(61662)
        Me.inpoptArrowlr.Width = 50
        '
        'inpoptArrowtd
        '
        Me.inpoptArrowtd.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptArrowtd.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptArrowtd.GroupName = "Shape"
        Me.inpoptArrowtd.Name = "inpoptArrowtd"
        Me.inpoptArrowtd.Text = "" & Global.Microsoft.VisualBasic.ChrW(61663)
        Me.inpoptArrowtd.Width = 50
        '
        'inpoptArrowut
        '
        Me.inpoptArrowut.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptArrowut.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptArrowut.GroupName = "Shape"
        Me.inpoptArrowut.Name = "inpoptArrowut"
        Me.inpoptArrowut.Text = "" & Global.Microsoft.VisualBasic.ChrW(61661)
        Me.inpoptArrowut.Width = 50
        '
        'inpoptArrowrl
        '
        Me.inpoptArrowrl.Font = New System.Drawing.Font("Symbol", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptArrowrl.GroupName = "Shape"
        Me.inpoptArrowrl.Name = "inpoptArrowrl"
        Me.inpoptArrowrl.Text = "" & Global.Microsoft.VisualBasic.ChrW(61660)
        Me.inpoptArrowrl.Width = 50
        '
        'inpoptPlus
        '
        Me.inpoptPlus.Font = New System.Drawing.Font("Wingdings 2", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.inpoptPlus.GroupName = "Shape"
        Me.inpoptPlus.Name = "inpoptPlus"
        Me.inpoptPlus.Text = "" & Global.Microsoft.VisualBasic.ChrW(61641)
        Me.inpoptPlus.Width = 50
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "relative Lage der Mittte des Symbols"
        '
        'InputLabel3
        '
        Me.InputLabel3.ElementWidth = 170
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "vom linken Bildrand"
        '
        'inpnumLeft
        '
        Me.inpnumLeft.CurrencySymbol = "%"
        Me.inpnumLeft.DecimalPlaces = 2
        Me.inpnumLeft.Format = "p"
        Me.inpnumLeft.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.inpnumLeft.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumLeft.Name = "inpnumLeft"
        Me.inpnumLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumLeft.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.inpnumLeft.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        Me.inpnumLeft.Width = 90
        '
        'InputLabel4
        '
        Me.InputLabel4.ElementWidth = 170
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "vom oberen Bildrand"
        '
        'inpnumTop
        '
        Me.inpnumTop.Format = "p"
        Me.inpnumTop.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.inpnumTop.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumTop.Name = "inpnumTop"
        Me.inpnumTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumTop.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.inpnumTop.Width = 90
        '
        'InputGroupHeader15
        '
        Me.InputGroupHeader15.Name = "InputGroupHeader15"
        Me.InputGroupHeader15.Text = "relative Größe des Symbols"
        '
        'InputLabel22
        '
        Me.InputLabel22.ElementWidth = 170
        Me.InputLabel22.Name = "InputLabel22"
        Me.InputLabel22.Text = "relative Höhe"
        '
        'inpnumMarkerHeight
        '
        Me.inpnumMarkerHeight.Format = "p"
        Me.inpnumMarkerHeight.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.inpnumMarkerHeight.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumMarkerHeight.Name = "inpnumMarkerHeight"
        Me.inpnumMarkerHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumMarkerHeight.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.inpnumMarkerHeight.Width = 90
        '
        'InputLabel5
        '
        Me.InputLabel5.ElementWidth = 170
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "relative Breite"
        '
        'inpnumMarkerWidth
        '
        Me.inpnumMarkerWidth.Format = "p"
        Me.inpnumMarkerWidth.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.inpnumMarkerWidth.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumMarkerWidth.Name = "inpnumMarkerWidth"
        Me.inpnumMarkerWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumMarkerWidth.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.inpnumMarkerWidth.Width = 90
        '
        'inpbutIsometrisch
        '
        Me.inpbutIsometrisch.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutIsometrisch.Name = "inpbutIsometrisch"
        Me.inpbutIsometrisch.Text = "Höhe isometrisch berechnen"
        Me.inpbutIsometrisch.Width = 250
        '
        'InputGroupHeader16
        '
        Me.InputGroupHeader16.Name = "InputGroupHeader16"
        Me.InputGroupHeader16.Text = "Umrandung des Symbol"
        '
        'InputLabel21
        '
        Me.InputLabel21.ElementWidth = 170
        Me.InputLabel21.Name = "InputLabel21"
        Me.InputLabel21.Text = "Liniendicke"
        '
        'inpnumDrawWidth
        '
        Me.inpnumDrawWidth.CurrencySymbol = "px"
        Me.inpnumDrawWidth.Format = "c"
        Me.inpnumDrawWidth.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.inpnumDrawWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumDrawWidth.Name = "inpnumDrawWidth"
        Me.inpnumDrawWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumDrawWidth.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.inpnumDrawWidth.Width = 90
        '
        'InputLabel7
        '
        Me.InputLabel7.ElementWidth = 170
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Linienfarbe"
        '
        'inpcmbColor
        '
        Me.inpcmbColor.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbColor.Name = "inpcmbColor"
        Me.inpcmbColor.Width = 90
        '
        'InputGroupHeader18
        '
        Me.InputGroupHeader18.Name = "InputGroupHeader18"
        Me.InputGroupHeader18.Text = "Fläche des Symbols"
        '
        'inpchkFillShape
        '
        Me.inpchkFillShape.Name = "inpchkFillShape"
        Me.inpchkFillShape.Text = "mit Farbe der Umrandung einfärben"
        '
        'panEXIFInformationen
        '
        Me.panEXIFInformationen.Controls.Add(Me.conInfomation)
        Me.panEXIFInformationen.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panEXIFInformationen.Height = 1122
        Me.panEXIFInformationen.Location = New System.Drawing.Point(1403, 21)
        Me.panEXIFInformationen.Name = "panEXIFInformationen"
        Me.panEXIFInformationen.Size = New System.Drawing.Size(59, 1101)
        Me.panEXIFInformationen.SizeRatio = 6.358R
        Me.panEXIFInformationen.TabIndex = 5
        Me.panEXIFInformationen.Text = "EXIF Informationen"
        Me.panEXIFInformationen.Visible = False
        Me.panEXIFInformationen.Width = 59
        '
        'conInfomation
        '
        Me.conInfomation.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conInfomation.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conInfomation.CollapsingAreaColor = System.Drawing.Color.White
        Me.conInfomation.CollapsingCueColor = System.Drawing.Color.Black
        Me.conInfomation.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conInfomation.ForeColor = System.Drawing.Color.Black
        Me.conInfomation.HeaderForeColor = System.Drawing.Color.Black
        Me.conInfomation.HeaderLineWidth = 1
        Me.conInfomation.Location = New System.Drawing.Point(153, 219)
        Me.conInfomation.Name = "conInfomation"
        Me.conInfomation.Panels.Add(Me.panEXIF)
        Me.conInfomation.Panels.Add(Me.panHiTag)
        Me.conInfomation.Size = New System.Drawing.Size(1169, 349)
        Me.conInfomation.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conInfomation.SplitterMovingColor = System.Drawing.Color.Black
        Me.conInfomation.TabIndex = 3
        Me.ThemeController.SetTheme(Me.conInfomation, "(default)")
        Me.conInfomation.UseParentVisualStyle = False
        '
        'panEXIF
        '
        Me.panEXIF.Controls.Add(Me.grdEXIF)
        Me.panEXIF.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panEXIF.Location = New System.Drawing.Point(0, 21)
        Me.panEXIF.Name = "panEXIF"
        Me.panEXIF.Size = New System.Drawing.Size(582, 328)
        Me.panEXIF.SizeRatio = 49.957R
        Me.panEXIF.TabIndex = 0
        Me.panEXIF.Text = "EXIF"
        Me.panEXIF.Width = 582
        '
        'grdEXIF
        '
        Me.grdEXIF.AllowEditing = False
        Me.grdEXIF.BackColor = System.Drawing.Color.White
        Me.grdEXIF.ColumnInfo = "1,1,0,0,0,-1,Columns:"
        Me.grdEXIF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEXIF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.grdEXIF.ForeColor = System.Drawing.Color.Black
        Me.grdEXIF.Location = New System.Drawing.Point(0, 0)
        Me.grdEXIF.Name = "grdEXIF"
        Me.grdEXIF.Rows.DefaultSize = 27
        Me.grdEXIF.ShowCellLabels = True
        Me.grdEXIF.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdEXIF.Size = New System.Drawing.Size(582, 328)
        Me.grdEXIF.StyleInfo = resources.GetString("grdEXIF.StyleInfo")
        Me.grdEXIF.TabIndex = 0
        Me.ThemeController.SetTheme(Me.grdEXIF, "(default)")
        Me.grdEXIF.Tree.LineColor = System.Drawing.Color.Black
        '
        'panHiTag
        '
        Me.panHiTag.Controls.Add(Me.conXML)
        Me.panHiTag.Height = 349
        Me.panHiTag.Location = New System.Drawing.Point(586, 21)
        Me.panHiTag.Name = "panHiTag"
        Me.panHiTag.Size = New System.Drawing.Size(583, 328)
        Me.panHiTag.TabIndex = 1
        Me.panHiTag.Text = "XML"
        '
        'conXML
        '
        Me.conXML.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conXML.CollapsingAreaColor = System.Drawing.Color.White
        Me.conXML.CollapsingCueColor = System.Drawing.Color.Black
        Me.conXML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conXML.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conXML.ForeColor = System.Drawing.Color.Black
        Me.conXML.HeaderForeColor = System.Drawing.Color.Black
        Me.conXML.HeaderLineWidth = 1
        Me.conXML.Location = New System.Drawing.Point(0, 0)
        Me.conXML.Name = "conXML"
        Me.conXML.Panels.Add(Me.panStoredHiTag)
        Me.conXML.Panels.Add(Me.panCurrentHitag)
        Me.conXML.Size = New System.Drawing.Size(583, 328)
        Me.conXML.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conXML.SplitterMovingColor = System.Drawing.Color.Black
        Me.conXML.TabIndex = 0
        Me.ThemeController.SetTheme(Me.conXML, "(default)")
        Me.conXML.UseParentVisualStyle = False
        '
        'panStoredHiTag
        '
        Me.panStoredHiTag.Controls.Add(Me.txtStoredXML)
        Me.panStoredHiTag.Height = 162
        Me.panStoredHiTag.Location = New System.Drawing.Point(0, 21)
        Me.panStoredHiTag.Name = "panStoredHiTag"
        Me.panStoredHiTag.Size = New System.Drawing.Size(583, 141)
        Me.panStoredHiTag.TabIndex = 0
        Me.panStoredHiTag.Text = "gespeichert"
        '
        'txtStoredXML
        '
        Me.txtStoredXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.txtStoredXML.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStoredXML.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.txtStoredXML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredXML.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredXML.Location = New System.Drawing.Point(0, 0)
        Me.txtStoredXML.Multiline = True
        Me.txtStoredXML.Name = "txtStoredXML"
        Me.txtStoredXML.ReadOnly = True
        Me.txtStoredXML.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStoredXML.Size = New System.Drawing.Size(583, 141)
        Me.txtStoredXML.TabIndex = 0
        Me.txtStoredXML.Tag = Nothing
        Me.ThemeController.SetTheme(Me.txtStoredXML, "(default)")
        Me.txtStoredXML.Value = ""
        Me.txtStoredXML.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'panCurrentHitag
        '
        Me.panCurrentHitag.Controls.Add(Me.txtXMLCurrent)
        Me.panCurrentHitag.Height = 162
        Me.panCurrentHitag.Location = New System.Drawing.Point(0, 187)
        Me.panCurrentHitag.Name = "panCurrentHitag"
        Me.panCurrentHitag.Size = New System.Drawing.Size(583, 141)
        Me.panCurrentHitag.TabIndex = 1
        Me.panCurrentHitag.Text = "mit aktuellen Änderungen"
        '
        'txtXMLCurrent
        '
        Me.txtXMLCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.txtXMLCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXMLCurrent.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.txtXMLCurrent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtXMLCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXMLCurrent.Location = New System.Drawing.Point(0, 0)
        Me.txtXMLCurrent.Multiline = True
        Me.txtXMLCurrent.Name = "txtXMLCurrent"
        Me.txtXMLCurrent.ReadOnly = True
        Me.txtXMLCurrent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtXMLCurrent.Size = New System.Drawing.Size(583, 141)
        Me.txtXMLCurrent.TabIndex = 0
        Me.txtXMLCurrent.Tag = Nothing
        Me.ThemeController.SetTheme(Me.txtXMLCurrent, "(default)")
        Me.txtXMLCurrent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'panSearch
        '
        Me.panSearch.Controls.Add(Me.grdSearch)
        Me.panSearch.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panSearch.Location = New System.Drawing.Point(1466, 21)
        Me.panSearch.Name = "panSearch"
        Me.panSearch.Size = New System.Drawing.Size(50, 1101)
        Me.panSearch.SizeRatio = 5.777R
        Me.panSearch.TabIndex = 6
        Me.panSearch.Text = "Suchen"
        Me.panSearch.Width = 50
        '
        'grdSearch
        '
        Me.grdSearch.BackColor = System.Drawing.Color.White
        Me.grdSearch.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdSearch.ForeColor = System.Drawing.Color.Black
        Me.grdSearch.Location = New System.Drawing.Point(1645, 629)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Rows.DefaultSize = 25
        Me.grdSearch.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdSearch.Size = New System.Drawing.Size(271, 191)
        Me.grdSearch.StyleInfo = resources.GetString("grdSearch.StyleInfo")
        Me.grdSearch.TabIndex = 7
        Me.ThemeController.SetTheme(Me.grdSearch, "(default)")
        Me.grdSearch.Tree.LineColor = System.Drawing.Color.Black
        '
        'panEvent
        '
        Me.panEvent.Controls.Add(Me.conEvent)
        Me.panEvent.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panEvent.Height = 1122
        Me.panEvent.KeepRelativeSize = False
        Me.panEvent.Location = New System.Drawing.Point(1520, 21)
        Me.panEvent.Name = "panEvent"
        Me.panEvent.Resizable = False
        Me.panEvent.Size = New System.Drawing.Size(40, 1101)
        Me.panEvent.SizeRatio = 29.77R
        Me.panEvent.TabIndex = 8
        Me.panEvent.Text = "Ereignis"
        Me.panEvent.Width = 40
        '
        'conEvent
        '
        Me.conEvent.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conEvent.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conEvent.CollapsingAreaColor = System.Drawing.Color.White
        Me.conEvent.CollapsingCueColor = System.Drawing.Color.Black
        Me.conEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conEvent.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conEvent.ForeColor = System.Drawing.Color.Black
        Me.conEvent.HeaderForeColor = System.Drawing.Color.Black
        Me.conEvent.HeaderLineWidth = 1
        Me.conEvent.Location = New System.Drawing.Point(0, 0)
        Me.conEvent.Name = "conEvent"
        Me.conEvent.Panels.Add(Me.panEventList)
        Me.conEvent.Panels.Add(Me.panEventProperties)
        Me.conEvent.Size = New System.Drawing.Size(40, 1101)
        Me.conEvent.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conEvent.SplitterMovingColor = System.Drawing.Color.Black
        Me.conEvent.TabIndex = 5
        Me.ThemeController.SetTheme(Me.conEvent, "(default)")
        Me.conEvent.UseParentVisualStyle = False
        '
        'panEventList
        '
        Me.panEventList.Controls.Add(Me.grdEvents)
        Me.panEventList.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panEventList.Location = New System.Drawing.Point(0, 21)
        Me.panEventList.Name = "panEventList"
        Me.panEventList.Size = New System.Drawing.Size(18, 1080)
        Me.panEventList.TabIndex = 0
        Me.panEventList.Text = "Liste"
        Me.panEventList.Width = 18
        '
        'grdEvents
        '
        Me.grdEvents.AllowEditing = False
        Me.grdEvents.BackColor = System.Drawing.Color.White
        Me.grdEvents.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEvents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdEvents.ForeColor = System.Drawing.Color.Black
        Me.grdEvents.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdEvents.Location = New System.Drawing.Point(0, 0)
        Me.grdEvents.Name = "grdEvents"
        Me.grdEvents.Rows.DefaultSize = 25
        Me.grdEvents.ShowCellLabels = True
        Me.grdEvents.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdEvents.Size = New System.Drawing.Size(18, 1080)
        Me.grdEvents.StyleInfo = resources.GetString("grdEvents.StyleInfo")
        Me.grdEvents.TabIndex = 1
        Me.ThemeController.SetTheme(Me.grdEvents, "(default)")
        Me.ToolTip.SetToolTip(Me.grdEvents, "Doppelklicken, um den Anlass in den Namen des Anlasses des aktuellen Bildes zu ko" &
        "pieren")
        Me.grdEvents.Tree.LineColor = System.Drawing.Color.Black
        '
        'panEventProperties
        '
        Me.panEventProperties.Controls.Add(Me.inppanEvent)
        Me.panEventProperties.Height = 1101
        Me.panEventProperties.Location = New System.Drawing.Point(22, 21)
        Me.panEventProperties.Name = "panEventProperties"
        Me.panEventProperties.Size = New System.Drawing.Size(18, 1080)
        Me.panEventProperties.TabIndex = 1
        Me.panEventProperties.Text = "Eigenschaften"
        '
        'inppanEvent
        '
        Me.inppanEvent.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanEvent.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanEvent.Items.Add(Me.InputGroupHeader8)
        Me.inppanEvent.Items.Add(Me.inplblEventname)
        Me.inppanEvent.Items.Add(Me.inptxtEventname)
        Me.inppanEvent.Items.Add(Me.inplblEventYear)
        Me.inppanEvent.Items.Add(Me.inpnumEventYear)
        Me.inppanEvent.Items.Add(Me.inplblEventMonth)
        Me.inppanEvent.Items.Add(Me.inpnumEventMonth)
        Me.inppanEvent.Items.Add(Me.inplblEventDay)
        Me.inppanEvent.Items.Add(Me.inpnumEventDay)
        Me.inppanEvent.Items.Add(Me.InputGroupHeader10)
        Me.inppanEvent.Items.Add(Me.inplblEventNameInList)
        Me.inppanEvent.Items.Add(Me.inptxtEventNameInList)
        Me.inppanEvent.Items.Add(Me.InputGroupHeader9)
        Me.inppanEvent.Items.Add(Me.inpoptEventRename1)
        Me.inppanEvent.Items.Add(Me.InputLabel18)
        Me.inppanEvent.Items.Add(Me.inplblEventRename1)
        Me.inppanEvent.Items.Add(Me.InputSeparator3)
        Me.inppanEvent.Items.Add(Me.inpoptEventRename2)
        Me.inppanEvent.Items.Add(Me.InputLabel27)
        Me.inppanEvent.Items.Add(Me.inplblEventRename2)
        Me.inppanEvent.Items.Add(Me.InputSeparator4)
        Me.inppanEvent.Items.Add(Me.inpoptEventRename3)
        Me.inppanEvent.Items.Add(Me.InputLabel28)
        Me.inppanEvent.Items.Add(Me.inplblEventRename3)
        Me.inppanEvent.Items.Add(Me.InputSeparator5)
        Me.inppanEvent.Items.Add(Me.inpoptEventRename4)
        Me.inppanEvent.Items.Add(Me.InputLabel29)
        Me.inppanEvent.Items.Add(Me.inplblEventRename4)
        Me.inppanEvent.Items.Add(Me.InputGroupHeader11)
        Me.inppanEvent.Items.Add(Me.InputLabel30)
        Me.inppanEvent.Items.Add(Me.inpdatEventFile)
        Me.inppanEvent.Location = New System.Drawing.Point(0, 0)
        Me.inppanEvent.Name = "inppanEvent"
        Me.inppanEvent.Size = New System.Drawing.Size(18, 1080)
        Me.inppanEvent.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanEvent, "(default)")
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Ereignis, zu dem das aktuelle Bild gehört"
        '
        'inplblEventname
        '
        Me.inplblEventname.ElementWidth = 70
        Me.inplblEventname.Name = "inplblEventname"
        Me.inplblEventname.Text = "Name"
        '
        'inptxtEventname
        '
        Me.inptxtEventname.Name = "inptxtEventname"
        Me.inptxtEventname.Width = 250
        '
        'inplblEventYear
        '
        Me.inplblEventYear.ElementWidth = 70
        Me.inplblEventYear.Name = "inplblEventYear"
        Me.inplblEventYear.Text = "Jahr"
        '
        'inpnumEventYear
        '
        Me.inpnumEventYear.DecimalPlaces = 0
        Me.inpnumEventYear.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.inpnumEventYear.Name = "inpnumEventYear"
        Me.inpnumEventYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumEventYear.Width = 80
        '
        'inplblEventMonth
        '
        Me.inplblEventMonth.ElementWidth = 70
        Me.inplblEventMonth.Name = "inplblEventMonth"
        Me.inplblEventMonth.Text = "Monat"
        '
        'inpnumEventMonth
        '
        Me.inpnumEventMonth.DecimalPlaces = 0
        Me.inpnumEventMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.inpnumEventMonth.Name = "inpnumEventMonth"
        Me.inpnumEventMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumEventMonth.Width = 80
        '
        'inplblEventDay
        '
        Me.inplblEventDay.ElementWidth = 70
        Me.inplblEventDay.Name = "inplblEventDay"
        Me.inplblEventDay.Text = "Tag"
        '
        'inpnumEventDay
        '
        Me.inpnumEventDay.DecimalPlaces = 0
        Me.inpnumEventDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.inpnumEventDay.Name = "inpnumEventDay"
        Me.inpnumEventDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumEventDay.Width = 80
        '
        'InputGroupHeader10
        '
        Me.InputGroupHeader10.Name = "InputGroupHeader10"
        Me.InputGroupHeader10.Text = "Name des Ereignisses in Anzeigen (schreibgeschüztzt)"
        '
        'inplblEventNameInList
        '
        Me.inplblEventNameInList.ElementWidth = 70
        Me.inplblEventNameInList.Name = "inplblEventNameInList"
        Me.inplblEventNameInList.Text = "Anzeige"
        '
        'inptxtEventNameInList
        '
        Me.inptxtEventNameInList.Name = "inptxtEventNameInList"
        Me.inptxtEventNameInList.ReadOnly = True
        Me.inptxtEventNameInList.Width = 250
        '
        'InputGroupHeader9
        '
        Me.InputGroupHeader9.Name = "InputGroupHeader9"
        Me.InputGroupHeader9.Text = "Einstellungen für das Umbenennen der Bilddateien"
        '
        'inpoptEventRename1
        '
        Me.inpoptEventRename1.Checked = True
        Me.inpoptEventRename1.GroupName = "Name"
        Me.inpoptEventRename1.Name = "inpoptEventRename1"
        Me.inpoptEventRename1.Text = "[Jahr] [Name] Bild[Zähler]"
        '
        'InputLabel18
        '
        Me.InputLabel18.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel18.Name = "InputLabel18"
        Me.InputLabel18.Text = "neuer Dateiname für dieses Bild:"
        '
        'inplblEventRename1
        '
        Me.inplblEventRename1.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblEventRename1.Name = "inplblEventRename1"
        Me.inplblEventRename1.Text = "[Jahr] [Name] Bild[Zähler]"
        '
        'InputSeparator3
        '
        Me.InputSeparator3.Name = "InputSeparator3"
        '
        'inpoptEventRename2
        '
        Me.inpoptEventRename2.GroupName = "Name"
        Me.inpoptEventRename2.Name = "inpoptEventRename2"
        Me.inpoptEventRename2.Text = "[Name] Bild[Zähler]"
        '
        'InputLabel27
        '
        Me.InputLabel27.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel27.Name = "InputLabel27"
        Me.InputLabel27.Text = "neuer Dateiname für dieses Bild:"
        '
        'inplblEventRename2
        '
        Me.inplblEventRename2.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblEventRename2.Name = "inplblEventRename2"
        Me.inplblEventRename2.Text = "[Name] Bild[Zähler]"
        '
        'InputSeparator4
        '
        Me.InputSeparator4.Name = "InputSeparator4"
        '
        'inpoptEventRename3
        '
        Me.inpoptEventRename3.GroupName = "Name"
        Me.inpoptEventRename3.Name = "inpoptEventRename3"
        Me.inpoptEventRename3.Text = "[Anzeige] Bild[Zähler]"
        '
        'InputLabel28
        '
        Me.InputLabel28.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel28.Name = "InputLabel28"
        Me.InputLabel28.Text = "neuer Dateiname für dieses Bild:"
        '
        'inplblEventRename3
        '
        Me.inplblEventRename3.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblEventRename3.Name = "inplblEventRename3"
        Me.inplblEventRename3.Text = "[Anzeige] Bild[Zähler]"
        '
        'InputSeparator5
        '
        Me.InputSeparator5.Name = "InputSeparator5"
        '
        'inpoptEventRename4
        '
        Me.inpoptEventRename4.GroupName = "Name"
        Me.inpoptEventRename4.Name = "inpoptEventRename4"
        Me.inpoptEventRename4.Text = "Bild[Nummer]"
        '
        'InputLabel29
        '
        Me.InputLabel29.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel29.Name = "InputLabel29"
        Me.InputLabel29.Text = "neuer Dateiname für dieses Bild:"
        '
        'inplblEventRename4
        '
        Me.inplblEventRename4.Name = "inplblEventRename4"
        Me.inplblEventRename4.Text = "Bild[Zähler]"
        '
        'InputGroupHeader11
        '
        Me.InputGroupHeader11.Name = "InputGroupHeader11"
        Me.InputGroupHeader11.Text = "Einstellung für das Ändern des Dateidatums"
        '
        'InputLabel30
        '
        Me.InputLabel30.Name = "InputLabel30"
        Me.InputLabel30.Text = "Neues Dateidatum"
        '
        'inpdatEventFile
        '
        Me.inpdatEventFile.Name = "inpdatEventFile"
        '
        'panNotes
        '
        Me.panNotes.Controls.Add(Me.conPictureSettings)
        Me.panNotes.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panNotes.Height = 1122
        Me.panNotes.KeepRelativeSize = False
        Me.panNotes.Location = New System.Drawing.Point(1561, 21)
        Me.panNotes.Name = "panNotes"
        Me.panNotes.Resizable = False
        Me.panNotes.Size = New System.Drawing.Size(400, 1101)
        Me.panNotes.SizeRatio = 30.12R
        Me.panNotes.TabIndex = 9
        Me.panNotes.Text = "ausgewähltes Bild"
        Me.panNotes.Visible = False
        Me.panNotes.Width = 400
        '
        'conPictureSettings
        '
        Me.conPictureSettings.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conPictureSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conPictureSettings.CollapsingAreaColor = System.Drawing.Color.White
        Me.conPictureSettings.CollapsingCueColor = System.Drawing.Color.Black
        Me.conPictureSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conPictureSettings.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conPictureSettings.ForeColor = System.Drawing.Color.Black
        Me.conPictureSettings.HeaderForeColor = System.Drawing.Color.Black
        Me.conPictureSettings.HeaderLineWidth = 1
        Me.conPictureSettings.Location = New System.Drawing.Point(0, 0)
        Me.conPictureSettings.Name = "conPictureSettings"
        Me.conPictureSettings.Panels.Add(Me.panPictureProperties)
        Me.conPictureSettings.Panels.Add(Me.panPictureNotes)
        Me.conPictureSettings.Size = New System.Drawing.Size(400, 1101)
        Me.conPictureSettings.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conPictureSettings.SplitterMovingColor = System.Drawing.Color.Black
        Me.conPictureSettings.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conPictureSettings, "(default)")
        Me.conPictureSettings.UseParentVisualStyle = False
        '
        'panPictureProperties
        '
        Me.panPictureProperties.Controls.Add(Me.inppanPicture)
        Me.panPictureProperties.Height = 440
        Me.panPictureProperties.KeepRelativeSize = False
        Me.panPictureProperties.Location = New System.Drawing.Point(0, 21)
        Me.panPictureProperties.MinHeight = 440
        Me.panPictureProperties.Name = "panPictureProperties"
        Me.panPictureProperties.Resizable = False
        Me.panPictureProperties.Size = New System.Drawing.Size(400, 419)
        Me.panPictureProperties.SizeRatio = 40.0R
        Me.panPictureProperties.TabIndex = 0
        Me.panPictureProperties.Text = "Eigenschaften"
        '
        'inppanPicture
        '
        Me.inppanPicture.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanPicture.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader4)
        Me.inppanPicture.Items.Add(Me.inplblTitel)
        Me.inppanPicture.Items.Add(Me.inptxtPicturename)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader5)
        Me.inppanPicture.Items.Add(Me.inplblHeightO)
        Me.inppanPicture.Items.Add(Me.inptxtHeightO)
        Me.inppanPicture.Items.Add(Me.inplblWidthO)
        Me.inppanPicture.Items.Add(Me.inptxtWidthO)
        Me.inppanPicture.Items.Add(Me.inplblHeightC)
        Me.inppanPicture.Items.Add(Me.inptxtHeightC)
        Me.inppanPicture.Items.Add(Me.inplblWidthC)
        Me.inppanPicture.Items.Add(Me.inptxtWidthC)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader21)
        Me.inppanPicture.Items.Add(Me.inplblFileDate)
        Me.inppanPicture.Items.Add(Me.inptxtFileDate)
        Me.inppanPicture.Items.Add(Me.inplblFileLength)
        Me.inppanPicture.Items.Add(Me.inptxtFileLength)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader20)
        Me.inppanPicture.Items.Add(Me.inplblEXIFDate)
        Me.inppanPicture.Items.Add(Me.inptxtEXIFDate)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader7)
        Me.inppanPicture.Items.Add(Me.inplblChangeAuthor)
        Me.inppanPicture.Items.Add(Me.inptxtChangeAuthor)
        Me.inppanPicture.Items.Add(Me.inplblChangeDate)
        Me.inppanPicture.Items.Add(Me.inptxtChangeDate)
        Me.inppanPicture.Location = New System.Drawing.Point(0, 0)
        Me.inppanPicture.Name = "inppanPicture"
        Me.inppanPicture.Size = New System.Drawing.Size(400, 419)
        Me.inppanPicture.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanPicture, "(default)")
        Me.inppanPicture.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Titel des Bildes oder Bildunterschrift"
        '
        'inplblTitel
        '
        Me.inplblTitel.ElementWidth = 40
        Me.inplblTitel.Name = "inplblTitel"
        Me.inplblTitel.Text = "Titel"
        '
        'inptxtPicturename
        '
        Me.inptxtPicturename.ElementWidth = 230
        Me.inptxtPicturename.Name = "inptxtPicturename"
        Me.inptxtPicturename.Text = "Text"
        Me.inptxtPicturename.Width = -1
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Größe des Bildes"
        '
        'inplblHeightO
        '
        Me.inplblHeightO.ElementWidth = 150
        Me.inplblHeightO.Name = "inplblHeightO"
        Me.inplblHeightO.Text = "Höhe Originalbild"
        Me.inplblHeightO.WordWrap = False
        '
        'inptxtHeightO
        '
        Me.inptxtHeightO.Name = "inptxtHeightO"
        Me.inptxtHeightO.ReadOnly = True
        Me.inptxtHeightO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtHeightO.Width = 110
        '
        'inplblWidthO
        '
        Me.inplblWidthO.ElementWidth = 150
        Me.inplblWidthO.Name = "inplblWidthO"
        Me.inplblWidthO.Text = "Breite Originalbild"
        '
        'inptxtWidthO
        '
        Me.inptxtWidthO.Name = "inptxtWidthO"
        Me.inptxtWidthO.ReadOnly = True
        Me.inptxtWidthO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtWidthO.Width = 110
        '
        'inplblHeightC
        '
        Me.inplblHeightC.ElementWidth = 150
        Me.inplblHeightC.Name = "inplblHeightC"
        Me.inplblHeightC.Text = "Höhe in Anzeige"
        '
        'inptxtHeightC
        '
        Me.inptxtHeightC.Name = "inptxtHeightC"
        Me.inptxtHeightC.ReadOnly = True
        Me.inptxtHeightC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtHeightC.Width = 110
        '
        'inplblWidthC
        '
        Me.inplblWidthC.ElementWidth = 150
        Me.inplblWidthC.Name = "inplblWidthC"
        Me.inplblWidthC.Text = "Breite in Anzeige"
        '
        'inptxtWidthC
        '
        Me.inptxtWidthC.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inptxtWidthC.Name = "inptxtWidthC"
        Me.inptxtWidthC.ReadOnly = True
        Me.inptxtWidthC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtWidthC.Width = 110
        '
        'InputGroupHeader21
        '
        Me.InputGroupHeader21.Name = "InputGroupHeader21"
        Me.InputGroupHeader21.Text = "Informationen zur Datei"
        '
        'inplblFileDate
        '
        Me.inplblFileDate.ElementWidth = 150
        Me.inplblFileDate.Name = "inplblFileDate"
        Me.inplblFileDate.Text = "Datum"
        '
        'inptxtFileDate
        '
        Me.inptxtFileDate.Name = "inptxtFileDate"
        Me.inptxtFileDate.ReadOnly = True
        Me.inptxtFileDate.Width = 110
        '
        'inplblFileLength
        '
        Me.inplblFileLength.ElementWidth = 150
        Me.inplblFileLength.Name = "inplblFileLength"
        Me.inplblFileLength.Text = "Größe"
        '
        'inptxtFileLength
        '
        Me.inptxtFileLength.Name = "inptxtFileLength"
        Me.inptxtFileLength.ReadOnly = True
        Me.inptxtFileLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inptxtFileLength.Width = 110
        '
        'InputGroupHeader20
        '
        Me.InputGroupHeader20.Name = "InputGroupHeader20"
        Me.InputGroupHeader20.Text = "EXIF-Information"
        '
        'inplblEXIFDate
        '
        Me.inplblEXIFDate.ElementWidth = 150
        Me.inplblEXIFDate.Name = "inplblEXIFDate"
        Me.inplblEXIFDate.Text = "Datum"
        '
        'inptxtEXIFDate
        '
        Me.inptxtEXIFDate.Name = "inptxtEXIFDate"
        Me.inptxtEXIFDate.ReadOnly = True
        Me.inptxtEXIFDate.Width = 110
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Letzte Bearbeitung der Bildinformationen"
        '
        'inplblChangeAuthor
        '
        Me.inplblChangeAuthor.ElementWidth = 70
        Me.inplblChangeAuthor.Name = "inplblChangeAuthor"
        Me.inplblChangeAuthor.Text = "Autor"
        '
        'inptxtChangeAuthor
        '
        Me.inptxtChangeAuthor.Name = "inptxtChangeAuthor"
        Me.inptxtChangeAuthor.Width = 190
        '
        'inplblChangeDate
        '
        Me.inplblChangeDate.ElementWidth = 70
        Me.inplblChangeDate.Name = "inplblChangeDate"
        Me.inplblChangeDate.Text = "Datum"
        '
        'inptxtChangeDate
        '
        Me.inptxtChangeDate.Name = "inptxtChangeDate"
        Me.inptxtChangeDate.Width = 190
        '
        'panPictureNotes
        '
        Me.panPictureNotes.Controls.Add(Me.txtNotes)
        Me.panPictureNotes.Height = 660
        Me.panPictureNotes.Location = New System.Drawing.Point(0, 462)
        Me.panPictureNotes.Name = "panPictureNotes"
        Me.panPictureNotes.Size = New System.Drawing.Size(400, 639)
        Me.panPictureNotes.TabIndex = 1
        Me.panPictureNotes.Text = "Notizen"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotes.CaseSensitive = True
        Me.txtNotes.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.txtNotes.DisplayFormat.Inherit = CType(350, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.NullText = "[leer]"
        Me.txtNotes.NumericInput = False
        Me.txtNotes.Size = New System.Drawing.Size(400, 639)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Tag = Nothing
        Me.ThemeController.SetTheme(Me.txtNotes, "(default)")
        Me.txtNotes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'panHelpOfConMain
        '
        Me.panHelpOfConMain.Controls.Add(Me.ediHelp)
        Me.panHelpOfConMain.Controls.Add(Me.suplblDeepHelp)
        Me.panHelpOfConMain.Controls.Add(Me.conHelp)
        Me.panHelpOfConMain.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panHelpOfConMain.HeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panHelpOfConMain.HeaderForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panHelpOfConMain.Height = 1122
        Me.panHelpOfConMain.KeepRelativeSize = False
        Me.panHelpOfConMain.Location = New System.Drawing.Point(1962, 21)
        Me.panHelpOfConMain.MinWidth = 50
        Me.panHelpOfConMain.Name = "panHelpOfConMain"
        Me.panHelpOfConMain.Resizable = False
        Me.panHelpOfConMain.Size = New System.Drawing.Size(50, 1101)
        Me.panHelpOfConMain.SizeRatio = 3.885R
        Me.panHelpOfConMain.TabIndex = 7
        Me.panHelpOfConMain.Text = "Hilfe"
        Me.panHelpOfConMain.Width = 50
        '
        'ediHelp
        '
        Me.ediHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.ediHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ediHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ediHelp.ForeColor = System.Drawing.Color.Black
        Me.ediHelp.Location = New System.Drawing.Point(0, 0)
        Me.ediHelp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ediHelp.MinimumSize = New System.Drawing.Size(298, 306)
        Me.ediHelp.Name = "ediHelp"
        Me.ediHelp.Size = New System.Drawing.Size(298, 509)
        Me.ediHelp.TabIndex = 7
        Me.ThemeController.SetTheme(Me.ediHelp, "(default)")
        Me.ediHelp.Xml = resources.GetString("ediHelp.Xml")
        '
        'suplblDeepHelp
        '
        Me.suplblDeepHelp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.suplblDeepHelp.Location = New System.Drawing.Point(0, 509)
        Me.suplblDeepHelp.Name = "suplblDeepHelp"
        Me.suplblDeepHelp.Size = New System.Drawing.Size(50, 592)
        Me.suplblDeepHelp.TabIndex = 6
        Me.suplblDeepHelp.Text = "C1SuperLabel1"
        Me.ThemeController.SetTheme(Me.suplblDeepHelp, "(default)")
        Me.suplblDeepHelp.UseMnemonic = True
        '
        'conHelp
        '
        Me.conHelp.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conHelp.CollapsingAreaColor = System.Drawing.Color.White
        Me.conHelp.CollapsingCueColor = System.Drawing.Color.Black
        Me.conHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conHelp.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conHelp.ForeColor = System.Drawing.Color.Black
        Me.conHelp.HeaderForeColor = System.Drawing.Color.Black
        Me.conHelp.HeaderLineWidth = 1
        Me.conHelp.Location = New System.Drawing.Point(0, 0)
        Me.conHelp.Name = "conHelp"
        Me.conHelp.Panels.Add(Me.panHelp)
        Me.conHelp.Size = New System.Drawing.Size(50, 1101)
        Me.conHelp.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conHelp.SplitterMovingColor = System.Drawing.Color.Black
        Me.conHelp.TabIndex = 5
        Me.conHelp.UseParentVisualStyle = False
        '
        'panHelp
        '
        Me.panHelp.BackColor = System.Drawing.Color.White
        Me.panHelp.Controls.Add(Me.suplblHelp)
        Me.panHelp.Height = 1101
        Me.panHelp.Location = New System.Drawing.Point(0, 0)
        Me.panHelp.Name = "panHelp"
        Me.panHelp.Size = New System.Drawing.Size(50, 1101)
        Me.panHelp.TabIndex = 0
        '
        'suplblHelp
        '
        Me.suplblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.suplblHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.suplblHelp.Location = New System.Drawing.Point(0, 0)
        Me.suplblHelp.Margin = New System.Windows.Forms.Padding(20)
        Me.suplblHelp.Name = "suplblHelp"
        Me.suplblHelp.Size = New System.Drawing.Size(50, 1101)
        Me.suplblHelp.TabIndex = 0
        Me.suplblHelp.Text = "C1SuperLabel1"
        Me.suplblHelp.UseMnemonic = True
        '
        'panPicture
        '
        Me.panPicture.Controls.Add(Me.panQRect)
        Me.panPicture.Controls.Add(Me.picPicture)
        Me.panPicture.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panPicture.KeepRelativeSize = False
        Me.panPicture.Location = New System.Drawing.Point(2013, 21)
        Me.panPicture.Name = "panPicture"
        Me.panPicture.Size = New System.Drawing.Size(325, 1101)
        Me.panPicture.SizeRatio = 5.044R
        Me.panPicture.TabIndex = 1
        Me.panPicture.Text = "Bild"
        Me.panPicture.Width = 325
        '
        'panQRect
        '
        Me.panQRect.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.panQRect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panQRect.ForeColor = System.Drawing.Color.Black
        Me.panQRect.Location = New System.Drawing.Point(158, 456)
        Me.panQRect.Name = "panQRect"
        Me.panQRect.Size = New System.Drawing.Size(69, 75)
        Me.panQRect.TabIndex = 2
        Me.ThemeController.SetTheme(Me.panQRect, "(default)")
        '
        'picPicture
        '
        Me.picPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPicture.Location = New System.Drawing.Point(0, 0)
        Me.picPicture.Name = "picPicture"
        Me.picPicture.Size = New System.Drawing.Size(325, 1101)
        Me.picPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPicture.TabIndex = 0
        Me.picPicture.TabStop = False
        '
        'timResize
        '
        Me.timResize.Interval = 500
        '
        'barStatus
        '
        Me.barStatus.LeftPaneItems.Add(Me.ribbutStatusLeft)
        Me.barStatus.LeftPaneItems.Add(Me.ribproStatus)
        Me.barStatus.LeftPaneItems.Add(Me.ribtxtStatus)
        Me.barStatus.LeftPaneItems.Add(Me.riblblStatusLeft)
        Me.barStatus.Location = New System.Drawing.Point(0, 1340)
        Me.barStatus.Name = "barStatus"
        Me.barStatus.RightPaneItems.Add(Me.riblblFileStatus)
        Me.barStatus.RightPaneItems.Add(Me.riblblCurrentFilename)
        Me.barStatus.Size = New System.Drawing.Size(2338, 33)
        '
        'ribbutStatusLeft
        '
        Me.ribbutStatusLeft.Name = "ribbutStatusLeft"
        Me.ribbutStatusLeft.SmallImage = CType(resources.GetObject("ribbutStatusLeft.SmallImage"), System.Drawing.Image)
        Me.ribbutStatusLeft.Text = "Bereit"
        '
        'ribproStatus
        '
        Me.ribproStatus.Name = "ribproStatus"
        '
        'ribtxtStatus
        '
        Me.ribtxtStatus.Label = "Text Box"
        Me.ribtxtStatus.Name = "ribtxtStatus"
        '
        'riblblStatusLeft
        '
        Me.riblblStatusLeft.Name = "riblblStatusLeft"
        Me.riblblStatusLeft.Text = "Label"
        '
        'riblblFileStatus
        '
        Me.riblblFileStatus.Name = "riblblFileStatus"
        Me.riblblFileStatus.SmallImage = CType(resources.GetObject("riblblFileStatus.SmallImage"), System.Drawing.Image)
        Me.riblblFileStatus.Text = "Status"
        '
        'riblblCurrentFilename
        '
        Me.riblblCurrentFilename.Name = "riblblCurrentFilename"
        Me.riblblCurrentFilename.Text = "Dateiname des ausgewählten Bildes"
        '
        'timToForeground
        '
        Me.timToForeground.Interval = 1000
        '
        'C1WordDocument1.Info
        '
        Me.C1WordDocument1.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.C1WordDocument1.Info.CreationTime = New Date(2019, 11, 23, 18, 52, 25, 874)
        Me.C1WordDocument1.Info.Keywords = New String(-1) {}
        '
        'PictureMarker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2338, 1373)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.barStatus)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "PictureMarker"
        Me.Text = "PictureMarker"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panPictureList.ResumeLayout(False)
        CType(Me.grdPictureList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLocation.ResumeLayout(False)
        CType(Me.conLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conLocation.ResumeLayout(False)
        Me.panLocationList.ResumeLayout(False)
        CType(Me.grdLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLocationProperties.ResumeLayout(False)
        CType(Me.inppanLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLocationMap.ResumeLayout(False)
        Me.panMarker.ResumeLayout(False)
        CType(Me.conMarker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMarker.ResumeLayout(False)
        Me.panListOfAllPictures.ResumeLayout(False)
        CType(Me.grdMarkerList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panListOfCurrentPicture.ResumeLayout(False)
        CType(Me.grdMarkerCurrentPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCurrentMarker.ResumeLayout(False)
        CType(Me.inppanMarker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panEXIFInformationen.ResumeLayout(False)
        CType(Me.conInfomation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conInfomation.ResumeLayout(False)
        Me.panEXIF.ResumeLayout(False)
        CType(Me.grdEXIF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHiTag.ResumeLayout(False)
        CType(Me.conXML, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conXML.ResumeLayout(False)
        Me.panStoredHiTag.ResumeLayout(False)
        CType(Me.txtStoredXML, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCurrentHitag.ResumeLayout(False)
        CType(Me.txtXMLCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSearch.ResumeLayout(False)
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panEvent.ResumeLayout(False)
        CType(Me.conEvent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conEvent.ResumeLayout(False)
        Me.panEventList.ResumeLayout(False)
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panEventProperties.ResumeLayout(False)
        CType(Me.inppanEvent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panNotes.ResumeLayout(False)
        CType(Me.conPictureSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conPictureSettings.ResumeLayout(False)
        Me.panPictureProperties.ResumeLayout(False)
        CType(Me.inppanPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPictureNotes.ResumeLayout(False)
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHelpOfConMain.ResumeLayout(False)
        CType(Me.ediHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conHelp.ResumeLayout(False)
        Me.panHelp.ResumeLayout(False)
        Me.panPicture.ResumeLayout(False)
        CType(Me.picPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
