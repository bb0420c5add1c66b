Namespace Editors
Partial Class BitmapEnhancedEditor
	Inherits ccBaseRibbonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BitmapEnhancedEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribtabIcon = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpAddChildDefinition = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutAddForm = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAddCharacter = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAddFromResource = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDuplicateChild = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpOrder = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutOrderTop = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutOrderBack = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutOrderOneUp = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutOrderOneDown = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogViewComposit = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpDelete = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutDeleteCurrentForm = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpSelection = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtabStart = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpXMLFile = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutNew = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutIconLoad = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutIconLoadFromZip = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLoadXMLFromClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLoadFromResource = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpExportClipboard = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutExportXMLToClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutExportImageToClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpSave = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutSaveAsXML = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSaveAsPNG = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSavaAllIconSize = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSaveAsZip = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conSuper = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panSuperContent = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panView = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conPictures = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panIcons = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.pic24 = New C1.Win.C1Input.C1PictureBox()
        Me.lbl24 = New C1.Win.C1Input.C1Label()
        Me.lbl96 = New C1.Win.C1Input.C1Label()
        Me.pic96 = New C1.Win.C1Input.C1PictureBox()
        Me.lbl48 = New C1.Win.C1Input.C1Label()
        Me.pic48 = New C1.Win.C1Input.C1PictureBox()
        Me.lbl128 = New C1.Win.C1Input.C1Label()
        Me.lbl256 = New C1.Win.C1Input.C1Label()
        Me.lbl64 = New C1.Win.C1Input.C1Label()
        Me.lbl32 = New C1.Win.C1Input.C1Label()
        Me.lbl16 = New C1.Win.C1Input.C1Label()
        Me.pic16 = New C1.Win.C1Input.C1PictureBox()
        Me.pic32 = New C1.Win.C1Input.C1PictureBox()
        Me.pic64 = New C1.Win.C1Input.C1PictureBox()
        Me.pic128 = New C1.Win.C1Input.C1PictureBox()
        Me.pic256 = New C1.Win.C1Input.C1PictureBox()
        Me.panDevelop = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.picResizable = New C1.Win.C1Input.C1PictureBox()
        Me.panSettings1 = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanSettings = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpSelection = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblListForms = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbForm = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblFont = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFontFamily = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpbutFontEditor = New C1.Win.C1InputPanel.InputButton()
        Me.lblCode = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumCharacterCode = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblResolutionFrom = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumResolutionFrom = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblResolutionUpTo = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumResolutionUpTo = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkOutlineForm = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblFOutlineColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbFOutlineColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblDeckUmriss = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumOpaqueLineColor = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblLineThickness = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLineThickness = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblLineStyle = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgLineStyle = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutLineStyle = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkFillForm = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblFFillColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbFFillColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblDeckFuellung = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumOpaqueFillColor = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpchkApplyHatch = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblFillStyle = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgFillStyle = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutFillStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpchkApplyGradient = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblGradient = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgGradient = New C1.Win.C1InputPanel.InputImage()
        Me.lblGradientColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbGradientColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblGradientAngle = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumGradientAngle = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblDeckGradient = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumOpaqueGradientColor = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblFRight = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFShiftX = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutFResetShift = New C1.Win.C1InputPanel.InputButton()
        Me.lblFDown = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFShiftY = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader10 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblFSize = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFSize = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutFResetSize = New C1.Win.C1InputPanel.InputButton()
        Me.lblHeightFactor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumHeightFactor = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutResetHeightFactor = New C1.Win.C1InputPanel.InputButton()
        Me.lblFRotation = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFRotation = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutResetFRotation = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader11 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkFlipX = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkFlipY = New C1.Win.C1InputPanel.InputCheckBox()
        Me.panSettings2 = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanIcon = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkBackgroundTransparent = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblBackground = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbBackColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblDeckHintergrund = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumOpaqueBackColor = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpchkBApplyGradient = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblBGradient = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgBGradient = New C1.Win.C1InputPanel.InputImage()
        Me.lblBGradientColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbBGradientColor = New C1.Win.C1InputPanel.InputComboBox()
        Me.lblBGradientAngle = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumBGradientAngle = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblBGradientOpaqueness = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumBGradientOpaqueness = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkNotStretchedY = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkAutomaticSize = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblWidth = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumWidth = New C1.Win.C1InputPanel.InputNumericBox()
        Me.lblHeight = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumHeight = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblColorScheme = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbColorTheme = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpbutLoadColorTheme = New C1.Win.C1InputPanel.InputButton()
        Me.lblDark1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutDark1 = New C1.Win.C1InputPanel.InputButton()
        Me.lblBright1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutBright1 = New C1.Win.C1InputPanel.InputButton()
        Me.lblDark2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutDark2 = New C1.Win.C1InputPanel.InputButton()
        Me.lblBright2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutBright2 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent1 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent2 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent3 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent4 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent5 = New C1.Win.C1InputPanel.InputButton()
        Me.lblAccent6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutAccent6 = New C1.Win.C1InputPanel.InputButton()
        Me.lblHyperlink = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutHyperlink = New C1.Win.C1InputPanel.InputButton()
        Me.lblVisitedHyperlink = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutVisitedHyperlink = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader9 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkAlternatePair = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkInvertColors = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkColorThemeImportant = New C1.Win.C1InputPanel.InputCheckBox()
        Me.panStatus = New C1.Win.C1SplitContainer.C1SplitterPanel()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conSuper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conSuper.SuspendLayout()
        Me.panSuperContent.SuspendLayout()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panView.SuspendLayout()
        CType(Me.conPictures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conPictures.SuspendLayout()
        Me.panIcons.SuspendLayout()
        CType(Me.pic24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl256, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic256, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDevelop.SuspendLayout()
        CType(Me.picResizable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSettings1.SuspendLayout()
        CType(Me.inppanSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSettings2.SuspendLayout()
        CType(Me.inppanIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(229, 1085)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "256 x 256"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(551, 1085)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "128 x 128"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(880, 1085)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "64 x 64"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(1196, 1085)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "32 x 32"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(1527, 1085)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "16 x 16"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(124, 1075)
        Me.ComboBox1.MaxDropDownItems = 20
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(1586, 28)
        Me.ComboBox1.TabIndex = 12
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(1455, 986)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(148, 47)
        Me.Button6.TabIndex = 13
        Me.Button6.Text = "Refresh"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(1568, 1029)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(120, 24)
        Me.CheckBox1.TabIndex = 16
        Me.CheckBox1.Text = "Entwicklung"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2.Location = New System.Drawing.Point(132, 958)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(87, 24)
        Me.CheckBox2.TabIndex = 18
        Me.CheckBox2.Text = "Stretch"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(132, 993)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(148, 54)
        Me.Button7.TabIndex = 19
        Me.Button7.Text = "Drehen links"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(295, 993)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(148, 54)
        Me.Button8.TabIndex = 20
        Me.Button8.Text = "Drehen rechts"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 20)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Label10"
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1924, 218)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabIcon)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabStart)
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
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'ribtabIcon
        '
        Me.ribtabIcon.Groups.Add(Me.ribgrpAddChildDefinition)
        Me.ribtabIcon.Groups.Add(Me.ribgrpOrder)
        Me.ribtabIcon.Groups.Add(Me.ribgrpView)
        Me.ribtabIcon.Groups.Add(Me.ribgrpDelete)
        Me.ribtabIcon.Groups.Add(Me.ribgrpSelection)
        Me.ribtabIcon.Name = "ribtabIcon"
        Me.ribtabIcon.Text = "Komposition"
        '
        'ribgrpAddChildDefinition
        '
        Me.ribgrpAddChildDefinition.Image = CType(resources.GetObject("ribgrpAddChildDefinition.Image"), System.Drawing.Image)
        Me.ribgrpAddChildDefinition.Items.Add(Me.ribbutAddForm)
        Me.ribgrpAddChildDefinition.Items.Add(Me.ribbutAddCharacter)
        Me.ribgrpAddChildDefinition.Items.Add(Me.ribbutAddFromResource)
        Me.ribgrpAddChildDefinition.Items.Add(Me.ribbutDuplicateChild)
        Me.ribgrpAddChildDefinition.Name = "ribgrpAddChildDefinition"
        Me.ribgrpAddChildDefinition.Text = "Hinzufügen"
        '
        'ribbutAddForm
        '
        Me.ribbutAddForm.LargeImage = CType(resources.GetObject("ribbutAddForm.LargeImage"), System.Drawing.Image)
        Me.ribbutAddForm.Name = "ribbutAddForm"
        Me.ribbutAddForm.SmallImage = CType(resources.GetObject("ribbutAddForm.SmallImage"), System.Drawing.Image)
        Me.ribbutAddForm.Text = "Form"
        '
        'ribbutAddCharacter
        '
        Me.ribbutAddCharacter.LargeImage = CType(resources.GetObject("ribbutAddCharacter.LargeImage"), System.Drawing.Image)
        Me.ribbutAddCharacter.Name = "ribbutAddCharacter"
        Me.ribbutAddCharacter.SmallImage = CType(resources.GetObject("ribbutAddCharacter.SmallImage"), System.Drawing.Image)
        Me.ribbutAddCharacter.Text = "Zeichen"
        '
        'ribbutAddFromResource
        '
        Me.ribbutAddFromResource.LargeImage = CType(resources.GetObject("ribbutAddFromResource.LargeImage"), System.Drawing.Image)
        Me.ribbutAddFromResource.Name = "ribbutAddFromResource"
        Me.ribbutAddFromResource.SmallImage = CType(resources.GetObject("ribbutAddFromResource.SmallImage"), System.Drawing.Image)
        Me.ribbutAddFromResource.Text = "Resourcen"
        '
        'ribbutDuplicateChild
        '
        Me.ribbutDuplicateChild.LargeImage = CType(resources.GetObject("ribbutDuplicateChild.LargeImage"), System.Drawing.Image)
        Me.ribbutDuplicateChild.Name = "ribbutDuplicateChild"
        Me.ribbutDuplicateChild.Text = "Duplikat aus aktuelle Graphik"
        '
        'ribgrpOrder
        '
        Me.ribgrpOrder.Items.Add(Me.ribbutOrderTop)
        Me.ribgrpOrder.Items.Add(Me.ribbutOrderBack)
        Me.ribgrpOrder.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpOrder.Items.Add(Me.ribbutOrderOneUp)
        Me.ribgrpOrder.Items.Add(Me.ribbutOrderOneDown)
        Me.ribgrpOrder.Name = "ribgrpOrder"
        Me.ribgrpOrder.Text = "Reihenfolge"
        '
        'ribbutOrderTop
        '
        Me.ribbutOrderTop.Name = "ribbutOrderTop"
        Me.ribbutOrderTop.SmallImage = CType(resources.GetObject("ribbutOrderTop.SmallImage"), System.Drawing.Image)
        Me.ribbutOrderTop.Text = "nach vorn"
        '
        'ribbutOrderBack
        '
        Me.ribbutOrderBack.Name = "ribbutOrderBack"
        Me.ribbutOrderBack.SmallImage = CType(resources.GetObject("ribbutOrderBack.SmallImage"), System.Drawing.Image)
        Me.ribbutOrderBack.Text = "nach hinten"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribbutOrderOneUp
        '
        Me.ribbutOrderOneUp.Name = "ribbutOrderOneUp"
        Me.ribbutOrderOneUp.SmallImage = CType(resources.GetObject("ribbutOrderOneUp.SmallImage"), System.Drawing.Image)
        Me.ribbutOrderOneUp.Text = "Ebene nach vorn"
        '
        'ribbutOrderOneDown
        '
        Me.ribbutOrderOneDown.Name = "ribbutOrderOneDown"
        Me.ribbutOrderOneDown.SmallImage = CType(resources.GetObject("ribbutOrderOneDown.SmallImage"), System.Drawing.Image)
        Me.ribbutOrderOneDown.Text = "Ebene nach hinten"
        '
        'ribgrpView
        '
        Me.ribgrpView.Items.Add(Me.ribtogViewComposit)
        Me.ribgrpView.Name = "ribgrpView"
        Me.ribgrpView.Text = "Ansicht"
        '
        'ribtogViewComposit
        '
        Me.ribtogViewComposit.LargeImage = CType(resources.GetObject("ribtogViewComposit.LargeImage"), System.Drawing.Image)
        Me.ribtogViewComposit.Name = "ribtogViewComposit"
        Me.ribtogViewComposit.SmallImage = CType(resources.GetObject("ribtogViewComposit.SmallImage"), System.Drawing.Image)
        Me.ribtogViewComposit.Text = "aktuelle Graphik"
        '
        'ribgrpDelete
        '
        Me.ribgrpDelete.Items.Add(Me.ribbutDeleteCurrentForm)
        Me.ribgrpDelete.Name = "ribgrpDelete"
        Me.ribgrpDelete.Text = "Löschen"
        '
        'ribbutDeleteCurrentForm
        '
        Me.ribbutDeleteCurrentForm.LargeImage = CType(resources.GetObject("ribbutDeleteCurrentForm.LargeImage"), System.Drawing.Image)
        Me.ribbutDeleteCurrentForm.Name = "ribbutDeleteCurrentForm"
        Me.ribbutDeleteCurrentForm.SmallImage = CType(resources.GetObject("ribbutDeleteCurrentForm.SmallImage"), System.Drawing.Image)
        Me.ribbutDeleteCurrentForm.Text = "aktuelle Graphik"
        '
        'ribgrpSelection
        '
        Me.ribgrpSelection.Name = "ribgrpSelection"
        Me.ribgrpSelection.Text = "Auswahl"
        '
        'ribtabStart
        '
        Me.ribtabStart.Groups.Add(Me.ribgrpXMLFile)
        Me.ribtabStart.Groups.Add(Me.ribgrpExportClipboard)
        Me.ribtabStart.Groups.Add(Me.ribgrpSave)
        Me.ribtabStart.Name = "ribtabStart"
        Me.ribtabStart.Text = "Import/Export"
        '
        'ribgrpXMLFile
        '
        Me.ribgrpXMLFile.Items.Add(Me.ribbutNew)
        Me.ribgrpXMLFile.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpXMLFile.Items.Add(Me.ribbutIconLoad)
        Me.ribgrpXMLFile.Items.Add(Me.ribbutIconLoadFromZip)
        Me.ribgrpXMLFile.Items.Add(Me.ribbutLoadXMLFromClipboard)
        Me.ribgrpXMLFile.Items.Add(Me.ribbutLoadFromResource)
        Me.ribgrpXMLFile.Name = "ribgrpXMLFile"
        Me.ribgrpXMLFile.Text = "Neu"
        '
        'ribbutNew
        '
        Me.ribbutNew.LargeImage = CType(resources.GetObject("ribbutNew.LargeImage"), System.Drawing.Image)
        Me.ribbutNew.Name = "ribbutNew"
        Me.ribbutNew.SmallImage = CType(resources.GetObject("ribbutNew.SmallImage"), System.Drawing.Image)
        Me.ribbutNew.Text = "Neu"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribbutIconLoad
        '
        Me.ribbutIconLoad.LargeImage = CType(resources.GetObject("ribbutIconLoad.LargeImage"), System.Drawing.Image)
        Me.ribbutIconLoad.Name = "ribbutIconLoad"
        Me.ribbutIconLoad.SmallImage = CType(resources.GetObject("ribbutIconLoad.SmallImage"), System.Drawing.Image)
        Me.ribbutIconLoad.Text = "aus einer XML Datei"
        '
        'ribbutIconLoadFromZip
        '
        Me.ribbutIconLoadFromZip.LargeImage = CType(resources.GetObject("ribbutIconLoadFromZip.LargeImage"), System.Drawing.Image)
        Me.ribbutIconLoadFromZip.Name = "ribbutIconLoadFromZip"
        Me.ribbutIconLoadFromZip.SmallImage = CType(resources.GetObject("ribbutIconLoadFromZip.SmallImage"), System.Drawing.Image)
        Me.ribbutIconLoadFromZip.Text = "aus einer ZIP Datei"
        '
        'ribbutLoadXMLFromClipboard
        '
        Me.ribbutLoadXMLFromClipboard.LargeImage = CType(resources.GetObject("ribbutLoadXMLFromClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutLoadXMLFromClipboard.Name = "ribbutLoadXMLFromClipboard"
        Me.ribbutLoadXMLFromClipboard.SmallImage = CType(resources.GetObject("ribbutLoadXMLFromClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutLoadXMLFromClipboard.Text = "aus Zwischenablage"
        '
        'ribbutLoadFromResource
        '
        Me.ribbutLoadFromResource.LargeImage = CType(resources.GetObject("ribbutLoadFromResource.LargeImage"), System.Drawing.Image)
        Me.ribbutLoadFromResource.Name = "ribbutLoadFromResource"
        Me.ribbutLoadFromResource.SmallImage = CType(resources.GetObject("ribbutLoadFromResource.SmallImage"), System.Drawing.Image)
        Me.ribbutLoadFromResource.Text = "aus Resourcen"
        '
        'ribgrpExportClipboard
        '
        Me.ribgrpExportClipboard.Items.Add(Me.ribbutExportXMLToClipboard)
        Me.ribgrpExportClipboard.Items.Add(Me.ribbutExportImageToClipboard)
        Me.ribgrpExportClipboard.Name = "ribgrpExportClipboard"
        Me.ribgrpExportClipboard.Text = "in die Zwischenablage"
        '
        'ribbutExportXMLToClipboard
        '
        Me.ribbutExportXMLToClipboard.LargeImage = CType(resources.GetObject("ribbutExportXMLToClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutExportXMLToClipboard.Name = "ribbutExportXMLToClipboard"
        Me.ribbutExportXMLToClipboard.SmallImage = CType(resources.GetObject("ribbutExportXMLToClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutExportXMLToClipboard.Text = "XML Code"
        '
        'ribbutExportImageToClipboard
        '
        Me.ribbutExportImageToClipboard.LargeImage = CType(resources.GetObject("ribbutExportImageToClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutExportImageToClipboard.Name = "ribbutExportImageToClipboard"
        Me.ribbutExportImageToClipboard.SmallImage = CType(resources.GetObject("ribbutExportImageToClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutExportImageToClipboard.Text = "Bild"
        '
        'ribgrpSave
        '
        Me.ribgrpSave.Items.Add(Me.ribbutSaveAsXML)
        Me.ribgrpSave.Items.Add(Me.ribbutSaveAsPNG)
        Me.ribgrpSave.Items.Add(Me.ribbutSavaAllIconSize)
        Me.ribgrpSave.Items.Add(Me.ribbutSaveAsZip)
        Me.ribgrpSave.Name = "ribgrpSave"
        Me.ribgrpSave.Text = "Speichern"
        '
        'ribbutSaveAsXML
        '
        Me.ribbutSaveAsXML.LargeImage = CType(resources.GetObject("ribbutSaveAsXML.LargeImage"), System.Drawing.Image)
        Me.ribbutSaveAsXML.Name = "ribbutSaveAsXML"
        Me.ribbutSaveAsXML.Text = "XML Datei"
        '
        'ribbutSaveAsPNG
        '
        Me.ribbutSaveAsPNG.LargeImage = CType(resources.GetObject("ribbutSaveAsPNG.LargeImage"), System.Drawing.Image)
        Me.ribbutSaveAsPNG.Name = "ribbutSaveAsPNG"
        Me.ribbutSaveAsPNG.SmallImage = CType(resources.GetObject("ribbutSaveAsPNG.SmallImage"), System.Drawing.Image)
        Me.ribbutSaveAsPNG.Text = "PNG Datei"
        '
        'ribbutSavaAllIconSize
        '
        Me.ribbutSavaAllIconSize.LargeImage = CType(resources.GetObject("ribbutSavaAllIconSize.LargeImage"), System.Drawing.Image)
        Me.ribbutSavaAllIconSize.Name = "ribbutSavaAllIconSize"
        Me.ribbutSavaAllIconSize.SmallImage = CType(resources.GetObject("ribbutSavaAllIconSize.SmallImage"), System.Drawing.Image)
        Me.ribbutSavaAllIconSize.Text = "      PNG     alle Größen"
        '
        'ribbutSaveAsZip
        '
        Me.ribbutSaveAsZip.LargeImage = CType(resources.GetObject("ribbutSaveAsZip.LargeImage"), System.Drawing.Image)
        Me.ribbutSaveAsZip.Name = "ribbutSaveAsZip"
        Me.ribbutSaveAsZip.SmallImage = CType(resources.GetObject("ribbutSaveAsZip.SmallImage"), System.Drawing.Image)
        Me.ribbutSaveAsZip.Text = "      ZIP       alle Dateien"
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'conSuper
        '
        Me.conSuper.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conSuper.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conSuper.CollapsingAreaColor = System.Drawing.Color.White
        Me.conSuper.CollapsingCueColor = System.Drawing.Color.Black
        Me.conSuper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conSuper.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSuper.ForeColor = System.Drawing.Color.Black
        Me.conSuper.HeaderForeColor = System.Drawing.Color.Black
        Me.conSuper.HeaderHeight = 27
        Me.conSuper.HeaderLineWidth = 1
        Me.conSuper.Location = New System.Drawing.Point(0, 218)
        Me.conSuper.Name = "conSuper"
        Me.conSuper.Panels.Add(Me.panSuperContent)
        Me.conSuper.Panels.Add(Me.panStatus)
        Me.conSuper.Size = New System.Drawing.Size(1924, 838)
        Me.conSuper.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSuper.SplitterMovingColor = System.Drawing.Color.Black
        Me.conSuper.TabIndex = 24
        Me.ThemeController.SetTheme(Me.conSuper, "(default)")
        Me.conSuper.UseParentVisualStyle = False
        '
        'panSuperContent
        '
        Me.panSuperContent.Controls.Add(Me.conMain)
        Me.panSuperContent.Height = 794
        Me.panSuperContent.Location = New System.Drawing.Point(0, 0)
        Me.panSuperContent.Name = "panSuperContent"
        Me.panSuperContent.Size = New System.Drawing.Size(1924, 794)
        Me.panSuperContent.SizeRatio = 99D
        Me.panSuperContent.TabIndex = 0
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
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panView)
        Me.conMain.Panels.Add(Me.panSettings1)
        Me.conMain.Panels.Add(Me.panSettings2)
        Me.conMain.Size = New System.Drawing.Size(1924, 794)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 23
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panView
        '
        Me.panView.Controls.Add(Me.conPictures)
        Me.panView.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panView.KeepRelativeSize = False
        Me.panView.Location = New System.Drawing.Point(0, 0)
        Me.panView.MinWidth = 520
        Me.panView.Name = "panView"
        Me.panView.Size = New System.Drawing.Size(560, 794)
        Me.panView.SizeRatio = 16.05D
        Me.panView.TabIndex = 0
        Me.panView.Width = 560
        '
        'conPictures
        '
        Me.conPictures.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conPictures.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conPictures.CollapsingAreaColor = System.Drawing.Color.White
        Me.conPictures.CollapsingCueColor = System.Drawing.Color.Black
        Me.conPictures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conPictures.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conPictures.ForeColor = System.Drawing.Color.Black
        Me.conPictures.HeaderForeColor = System.Drawing.Color.Black
        Me.conPictures.HeaderHeight = 27
        Me.conPictures.HeaderLineWidth = 1
        Me.conPictures.Location = New System.Drawing.Point(0, 0)
        Me.conPictures.Name = "conPictures"
        Me.conPictures.Panels.Add(Me.panIcons)
        Me.conPictures.Panels.Add(Me.panDevelop)
        Me.conPictures.Size = New System.Drawing.Size(560, 794)
        Me.conPictures.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conPictures.SplitterMovingColor = System.Drawing.Color.Black
        Me.conPictures.TabIndex = 6
        Me.ThemeController.SetTheme(Me.conPictures, "(default)")
        Me.conPictures.UseParentVisualStyle = False
        '
        'panIcons
        '
        Me.panIcons.Controls.Add(Me.pic24)
        Me.panIcons.Controls.Add(Me.lbl24)
        Me.panIcons.Controls.Add(Me.lbl96)
        Me.panIcons.Controls.Add(Me.pic96)
        Me.panIcons.Controls.Add(Me.lbl48)
        Me.panIcons.Controls.Add(Me.pic48)
        Me.panIcons.Controls.Add(Me.lbl128)
        Me.panIcons.Controls.Add(Me.lbl256)
        Me.panIcons.Controls.Add(Me.lbl64)
        Me.panIcons.Controls.Add(Me.lbl32)
        Me.panIcons.Controls.Add(Me.lbl16)
        Me.panIcons.Controls.Add(Me.pic16)
        Me.panIcons.Controls.Add(Me.pic32)
        Me.panIcons.Controls.Add(Me.pic64)
        Me.panIcons.Controls.Add(Me.pic128)
        Me.panIcons.Controls.Add(Me.pic256)
        Me.panIcons.Height = 480
        Me.panIcons.Location = New System.Drawing.Point(0, 27)
        Me.panIcons.MinHeight = 340
        Me.panIcons.MinWidth = 480
        Me.panIcons.Name = "panIcons"
        Me.panIcons.Size = New System.Drawing.Size(560, 453)
        Me.panIcons.SizeRatio = 60.714D
        Me.panIcons.TabIndex = 0
        Me.panIcons.Text = "Icons"
        Me.panIcons.Width = 560
        '
        'pic24
        '
        Me.pic24.Location = New System.Drawing.Point(464, 266)
        Me.pic24.MaximumSize = New System.Drawing.Size(41, 41)
        Me.pic24.Name = "pic24"
        Me.pic24.Size = New System.Drawing.Size(24, 24)
        Me.pic24.TabIndex = 20
        Me.pic24.TabStop = False
        '
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.BackColor = System.Drawing.Color.Transparent
        Me.lbl24.BorderColor = System.Drawing.Color.Transparent
        Me.lbl24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl24.ForeColor = System.Drawing.Color.Black
        Me.lbl24.Location = New System.Drawing.Point(464, 235)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(42, 20)
        Me.lbl24.TabIndex = 19
        Me.lbl24.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl24, "(default)")
        Me.lbl24.UseFieldStyle = False
        Me.lbl24.Value = ""
        Me.lbl24.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'lbl96
        '
        Me.lbl96.AutoSize = True
        Me.lbl96.BackColor = System.Drawing.Color.Transparent
        Me.lbl96.BorderColor = System.Drawing.Color.Transparent
        Me.lbl96.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl96.ForeColor = System.Drawing.Color.Black
        Me.lbl96.Location = New System.Drawing.Point(411, 0)
        Me.lbl96.Name = "lbl96"
        Me.lbl96.Size = New System.Drawing.Size(42, 20)
        Me.lbl96.TabIndex = 18
        Me.lbl96.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl96, "(default)")
        Me.lbl96.UseFieldStyle = False
        Me.lbl96.Value = ""
        Me.lbl96.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'pic96
        '
        Me.pic96.Location = New System.Drawing.Point(411, 34)
        Me.pic96.Name = "pic96"
        Me.pic96.Size = New System.Drawing.Size(96, 96)
        Me.pic96.TabIndex = 17
        Me.pic96.TabStop = False
        '
        'lbl48
        '
        Me.lbl48.AutoSize = True
        Me.lbl48.BackColor = System.Drawing.Color.Transparent
        Me.lbl48.BorderColor = System.Drawing.Color.Transparent
        Me.lbl48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl48.ForeColor = System.Drawing.Color.Black
        Me.lbl48.Location = New System.Drawing.Point(345, 207)
        Me.lbl48.Name = "lbl48"
        Me.lbl48.Size = New System.Drawing.Size(42, 20)
        Me.lbl48.TabIndex = 16
        Me.lbl48.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl48, "(default)")
        Me.lbl48.UseFieldStyle = False
        Me.lbl48.Value = ""
        Me.lbl48.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'pic48
        '
        Me.pic48.Location = New System.Drawing.Point(347, 242)
        Me.pic48.Name = "pic48"
        Me.pic48.Size = New System.Drawing.Size(48, 48)
        Me.pic48.TabIndex = 15
        Me.pic48.TabStop = False
        '
        'lbl128
        '
        Me.lbl128.AutoSize = True
        Me.lbl128.BackColor = System.Drawing.Color.Transparent
        Me.lbl128.BorderColor = System.Drawing.Color.Transparent
        Me.lbl128.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl128.ForeColor = System.Drawing.Color.Black
        Me.lbl128.Location = New System.Drawing.Point(271, 0)
        Me.lbl128.Name = "lbl128"
        Me.lbl128.Size = New System.Drawing.Size(51, 20)
        Me.lbl128.TabIndex = 13
        Me.lbl128.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl128, "(default)")
        Me.lbl128.UseFieldStyle = False
        Me.lbl128.Value = ""
        Me.lbl128.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'lbl256
        '
        Me.lbl256.AutoSize = True
        Me.lbl256.BackColor = System.Drawing.Color.Transparent
        Me.lbl256.BorderColor = System.Drawing.Color.Transparent
        Me.lbl256.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl256.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl256.ForeColor = System.Drawing.Color.Black
        Me.lbl256.Location = New System.Drawing.Point(3, 0)
        Me.lbl256.Name = "lbl256"
        Me.lbl256.Size = New System.Drawing.Size(51, 20)
        Me.lbl256.TabIndex = 14
        Me.lbl256.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl256, "(default)")
        Me.lbl256.UseFieldStyle = False
        Me.lbl256.Value = ""
        Me.lbl256.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'lbl64
        '
        Me.lbl64.AutoSize = True
        Me.lbl64.BackColor = System.Drawing.Color.Transparent
        Me.lbl64.BorderColor = System.Drawing.Color.Transparent
        Me.lbl64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl64.ForeColor = System.Drawing.Color.Black
        Me.lbl64.Location = New System.Drawing.Point(268, 189)
        Me.lbl64.Name = "lbl64"
        Me.lbl64.Size = New System.Drawing.Size(42, 20)
        Me.lbl64.TabIndex = 12
        Me.lbl64.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl64, "(default)")
        Me.lbl64.UseFieldStyle = False
        Me.lbl64.Value = ""
        Me.lbl64.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'lbl32
        '
        Me.lbl32.AutoSize = True
        Me.lbl32.BackColor = System.Drawing.Color.Transparent
        Me.lbl32.BorderColor = System.Drawing.Color.Transparent
        Me.lbl32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl32.ForeColor = System.Drawing.Color.Black
        Me.lbl32.Location = New System.Drawing.Point(410, 221)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(42, 20)
        Me.lbl32.TabIndex = 11
        Me.lbl32.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl32, "(default)")
        Me.lbl32.UseFieldStyle = False
        Me.lbl32.Value = ""
        Me.lbl32.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.BackColor = System.Drawing.Color.Transparent
        Me.lbl16.BorderColor = System.Drawing.Color.Transparent
        Me.lbl16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl16.ForeColor = System.Drawing.Color.Black
        Me.lbl16.Location = New System.Drawing.Point(508, 237)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(42, 20)
        Me.lbl16.TabIndex = 10
        Me.lbl16.Tag = Nothing
        Me.ThemeController.SetTheme(Me.lbl16, "(default)")
        Me.lbl16.UseFieldStyle = False
        Me.lbl16.Value = ""
        Me.lbl16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'pic16
        '
        Me.pic16.Location = New System.Drawing.Point(513, 274)
        Me.pic16.MaximumSize = New System.Drawing.Size(22, 22)
        Me.pic16.Name = "pic16"
        Me.pic16.Size = New System.Drawing.Size(16, 16)
        Me.pic16.TabIndex = 9
        Me.pic16.TabStop = False
        '
        'pic32
        '
        Me.pic32.Location = New System.Drawing.Point(411, 258)
        Me.pic32.MaximumSize = New System.Drawing.Size(41, 41)
        Me.pic32.Name = "pic32"
        Me.pic32.Size = New System.Drawing.Size(32, 32)
        Me.pic32.TabIndex = 8
        Me.pic32.TabStop = False
        '
        'pic64
        '
        Me.pic64.Location = New System.Drawing.Point(271, 226)
        Me.pic64.Name = "pic64"
        Me.pic64.Size = New System.Drawing.Size(64, 64)
        Me.pic64.TabIndex = 7
        Me.pic64.TabStop = False
        '
        'pic128
        '
        Me.pic128.Location = New System.Drawing.Point(271, 34)
        Me.pic128.Name = "pic128"
        Me.pic128.Size = New System.Drawing.Size(128, 128)
        Me.pic128.TabIndex = 6
        Me.pic128.TabStop = False
        '
        'pic256
        '
        Me.pic256.Location = New System.Drawing.Point(3, 34)
        Me.pic256.MaximumSize = New System.Drawing.Size(256, 256)
        Me.pic256.Name = "pic256"
        Me.pic256.Size = New System.Drawing.Size(256, 256)
        Me.pic256.TabIndex = 5
        Me.pic256.TabStop = False
        '
        'panDevelop
        '
        Me.panDevelop.Controls.Add(Me.picResizable)
        Me.panDevelop.Height = 310
        Me.panDevelop.Location = New System.Drawing.Point(0, 511)
        Me.panDevelop.Name = "panDevelop"
        Me.panDevelop.Size = New System.Drawing.Size(560, 283)
        Me.panDevelop.TabIndex = 1
        Me.panDevelop.Text = "anpassbare Größe"
        '
        'picResizable
        '
        Me.picResizable.AccessibleName = ""
        Me.picResizable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picResizable.Location = New System.Drawing.Point(0, 0)
        Me.picResizable.Name = "picResizable"
        Me.picResizable.Size = New System.Drawing.Size(560, 283)
        Me.picResizable.TabIndex = 6
        Me.picResizable.TabStop = False
        '
        'panSettings1
        '
        Me.panSettings1.Controls.Add(Me.inppanSettings)
        Me.panSettings1.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panSettings1.Location = New System.Drawing.Point(564, 0)
        Me.panSettings1.Name = "panSettings1"
        Me.panSettings1.Size = New System.Drawing.Size(661, 794)
        Me.panSettings1.SizeRatio = 48.739D
        Me.panSettings1.TabIndex = 1
        Me.panSettings1.Width = 661
        '
        'inppanSettings
        '
        Me.inppanSettings.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inppanSettings.Items.Add(Me.inpgrpSelection)
        Me.inppanSettings.Items.Add(Me.lblListForms)
        Me.inppanSettings.Items.Add(Me.inpcmbForm)
        Me.inppanSettings.Items.Add(Me.lblFont)
        Me.inppanSettings.Items.Add(Me.inptxtFontFamily)
        Me.inppanSettings.Items.Add(Me.inpbutFontEditor)
        Me.inppanSettings.Items.Add(Me.lblCode)
        Me.inppanSettings.Items.Add(Me.inpnumCharacterCode)
        Me.inppanSettings.Items.Add(Me.lblResolutionFrom)
        Me.inppanSettings.Items.Add(Me.inpnumResolutionFrom)
        Me.inppanSettings.Items.Add(Me.lblResolutionUpTo)
        Me.inppanSettings.Items.Add(Me.inpnumResolutionUpTo)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader6)
        Me.inppanSettings.Items.Add(Me.inpchkOutlineForm)
        Me.inppanSettings.Items.Add(Me.lblFOutlineColor)
        Me.inppanSettings.Items.Add(Me.inpcmbFOutlineColor)
        Me.inppanSettings.Items.Add(Me.lblDeckUmriss)
        Me.inppanSettings.Items.Add(Me.inpnumOpaqueLineColor)
        Me.inppanSettings.Items.Add(Me.lblLineThickness)
        Me.inppanSettings.Items.Add(Me.inpnumLineThickness)
        Me.inppanSettings.Items.Add(Me.lblLineStyle)
        Me.inppanSettings.Items.Add(Me.inpimgLineStyle)
        Me.inppanSettings.Items.Add(Me.inpbutLineStyle)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader1)
        Me.inppanSettings.Items.Add(Me.inpchkFillForm)
        Me.inppanSettings.Items.Add(Me.lblFFillColor)
        Me.inppanSettings.Items.Add(Me.inpcmbFFillColor)
        Me.inppanSettings.Items.Add(Me.lblDeckFuellung)
        Me.inppanSettings.Items.Add(Me.inpnumOpaqueFillColor)
        Me.inppanSettings.Items.Add(Me.inpchkApplyHatch)
        Me.inppanSettings.Items.Add(Me.lblFillStyle)
        Me.inppanSettings.Items.Add(Me.inpimgFillStyle)
        Me.inppanSettings.Items.Add(Me.inpbutFillStyle)
        Me.inppanSettings.Items.Add(Me.inpchkApplyGradient)
        Me.inppanSettings.Items.Add(Me.lblGradient)
        Me.inppanSettings.Items.Add(Me.inpimgGradient)
        Me.inppanSettings.Items.Add(Me.lblGradientColor)
        Me.inppanSettings.Items.Add(Me.inpcmbGradientColor)
        Me.inppanSettings.Items.Add(Me.lblGradientAngle)
        Me.inppanSettings.Items.Add(Me.inpnumGradientAngle)
        Me.inppanSettings.Items.Add(Me.lblDeckGradient)
        Me.inppanSettings.Items.Add(Me.inpnumOpaqueGradientColor)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader3)
        Me.inppanSettings.Items.Add(Me.lblFRight)
        Me.inppanSettings.Items.Add(Me.inpnumFShiftX)
        Me.inppanSettings.Items.Add(Me.inpbutFResetShift)
        Me.inppanSettings.Items.Add(Me.lblFDown)
        Me.inppanSettings.Items.Add(Me.inpnumFShiftY)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader10)
        Me.inppanSettings.Items.Add(Me.lblFSize)
        Me.inppanSettings.Items.Add(Me.inpnumFSize)
        Me.inppanSettings.Items.Add(Me.inpbutFResetSize)
        Me.inppanSettings.Items.Add(Me.lblHeightFactor)
        Me.inppanSettings.Items.Add(Me.inpnumHeightFactor)
        Me.inppanSettings.Items.Add(Me.inpbutResetHeightFactor)
        Me.inppanSettings.Items.Add(Me.lblFRotation)
        Me.inppanSettings.Items.Add(Me.inpnumFRotation)
        Me.inppanSettings.Items.Add(Me.inpbutResetFRotation)
        Me.inppanSettings.Items.Add(Me.InputGroupHeader11)
        Me.inppanSettings.Items.Add(Me.inpchkFlipX)
        Me.inppanSettings.Items.Add(Me.inpchkFlipY)
        Me.inppanSettings.Location = New System.Drawing.Point(0, 0)
        Me.inppanSettings.Name = "inppanSettings"
        Me.inppanSettings.Size = New System.Drawing.Size(661, 794)
        Me.inppanSettings.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanSettings, "(default)")
        Me.inppanSettings.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpSelection
        '
        Me.inpgrpSelection.Collapsible = True
        Me.inpgrpSelection.Name = "inpgrpSelection"
        Me.inpgrpSelection.Text = "Graphik aus einer Form"
        '
        'lblListForms
        '
        Me.lblListForms.Name = "lblListForms"
        Me.lblListForms.Text = "Auswahl"
        '
        'inpcmbForm
        '
        Me.inpcmbForm.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbForm.Name = "inpcmbForm"
        Me.inpcmbForm.Width = 259
        '
        'lblFont
        '
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Text = "Zeichensatz"
        '
        'inptxtFontFamily
        '
        Me.inptxtFontFamily.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtFontFamily.MaxLength = 240
        Me.inptxtFontFamily.Name = "inptxtFontFamily"
        Me.inptxtFontFamily.ReadOnly = True
        Me.inptxtFontFamily.Width = 230
        '
        'inpbutFontEditor
        '
        Me.inpbutFontEditor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.857143!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inpbutFontEditor.Name = "inpbutFontEditor"
        Me.inpbutFontEditor.Text = "..."
        '
        'lblCode
        '
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Text = "Zeichen-Code "
        '
        'inpnumCharacterCode
        '
        Me.inpnumCharacterCode.Name = "inpnumCharacterCode"
        '
        'lblResolutionFrom
        '
        Me.lblResolutionFrom.Name = "lblResolutionFrom"
        Me.lblResolutionFrom.Text = "sichtbar von"
        '
        'inpnumResolutionFrom
        '
        Me.inpnumResolutionFrom.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumResolutionFrom.Name = "inpnumResolutionFrom"
        '
        'lblResolutionUpTo
        '
        Me.lblResolutionUpTo.Name = "lblResolutionUpTo"
        Me.lblResolutionUpTo.Text = "bis"
        '
        'inpnumResolutionUpTo
        '
        Me.inpnumResolutionUpTo.Name = "inpnumResolutionUpTo"
        Me.inpnumResolutionUpTo.Width = 200
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Collapsed = True
        Me.InputGroupHeader6.Collapsible = True
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Umriss"
        '
        'inpchkOutlineForm
        '
        Me.inpchkOutlineForm.AutoEllipsis = False
        Me.inpchkOutlineForm.Name = "inpchkOutlineForm"
        Me.inpchkOutlineForm.Text = "Umriss anwenden"
        '
        'lblFOutlineColor
        '
        Me.lblFOutlineColor.Name = "lblFOutlineColor"
        Me.lblFOutlineColor.Text = "Umrissfarbe"
        '
        'inpcmbFOutlineColor
        '
        Me.inpcmbFOutlineColor.Name = "inpcmbFOutlineColor"
        Me.inpcmbFOutlineColor.Width = 259
        '
        'lblDeckUmriss
        '
        Me.lblDeckUmriss.Name = "lblDeckUmriss"
        Me.lblDeckUmriss.Text = "Deckkraft"
        '
        'inpnumOpaqueLineColor
        '
        Me.inpnumOpaqueLineColor.Name = "inpnumOpaqueLineColor"
        '
        'lblLineThickness
        '
        Me.lblLineThickness.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.lblLineThickness.Name = "lblLineThickness"
        Me.lblLineThickness.Text = "Stärke des Umrisses"
        '
        'inpnumLineThickness
        '
        Me.inpnumLineThickness.Name = "inpnumLineThickness"
        Me.inpnumLineThickness.Width = -1
        '
        'lblLineStyle
        '
        Me.lblLineStyle.Name = "lblLineStyle"
        Me.lblLineStyle.Text = "Linientyp"
        '
        'inpimgLineStyle
        '
        Me.inpimgLineStyle.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpimgLineStyle.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources._3498DB_32
        Me.inpimgLineStyle.Name = "inpimgLineStyle"
        Me.inpimgLineStyle.Padding = New System.Windows.Forms.Padding(0, 2, 2, 2)
        '
        'inpbutLineStyle
        '
        Me.inpbutLineStyle.Name = "inpbutLineStyle"
        Me.inpbutLineStyle.Text = "..."
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Collapsible = True
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Füllung"
        '
        'inpchkFillForm
        '
        Me.inpchkFillForm.AutoEllipsis = False
        Me.inpchkFillForm.Name = "inpchkFillForm"
        Me.inpchkFillForm.Text = "Füllung anwenden"
        '
        'lblFFillColor
        '
        Me.lblFFillColor.Name = "lblFFillColor"
        Me.lblFFillColor.Text = "Füllfarbe"
        '
        'inpcmbFFillColor
        '
        Me.inpcmbFFillColor.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbFFillColor.Name = "inpcmbFFillColor"
        Me.inpcmbFFillColor.Width = 259
        '
        'lblDeckFuellung
        '
        Me.lblDeckFuellung.Name = "lblDeckFuellung"
        Me.lblDeckFuellung.Text = "Deckkraft"
        '
        'inpnumOpaqueFillColor
        '
        Me.inpnumOpaqueFillColor.Name = "inpnumOpaqueFillColor"
        '
        'inpchkApplyHatch
        '
        Me.inpchkApplyHatch.Name = "inpchkApplyHatch"
        Me.inpchkApplyHatch.Text = "Schraffur anwenden"
        '
        'lblFillStyle
        '
        Me.lblFillStyle.Name = "lblFillStyle"
        Me.lblFillStyle.Text = "Schraffur"
        '
        'inpimgFillStyle
        '
        Me.inpimgFillStyle.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpimgFillStyle.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources._16A085_32
        Me.inpimgFillStyle.Name = "inpimgFillStyle"
        Me.inpimgFillStyle.Padding = New System.Windows.Forms.Padding(0, 2, 2, 2)
        '
        'inpbutFillStyle
        '
        Me.inpbutFillStyle.Name = "inpbutFillStyle"
        Me.inpbutFillStyle.Text = "..."
        '
        'inpchkApplyGradient
        '
        Me.inpchkApplyGradient.Name = "inpchkApplyGradient"
        Me.inpchkApplyGradient.Text = "Farbübergang anwenden"
        '
        'lblGradient
        '
        Me.lblGradient.Name = "lblGradient"
        Me.lblGradient.Text = "Farbgradient"
        '
        'inpimgGradient
        '
        Me.inpimgGradient.Image = CType(resources.GetObject("inpimgGradient.Image"), System.Drawing.Image)
        Me.inpimgGradient.Name = "inpimgGradient"
        '
        'lblGradientColor
        '
        Me.lblGradientColor.Name = "lblGradientColor"
        Me.lblGradientColor.Text = "Gradientfarbe"
        '
        'inpcmbGradientColor
        '
        Me.inpcmbGradientColor.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbGradientColor.Name = "inpcmbGradientColor"
        Me.inpcmbGradientColor.Width = 259
        '
        'lblGradientAngle
        '
        Me.lblGradientAngle.Name = "lblGradientAngle"
        Me.lblGradientAngle.Text = "Winkel des Farbübergangs"
        '
        'inpnumGradientAngle
        '
        Me.inpnumGradientAngle.Name = "inpnumGradientAngle"
        '
        'lblDeckGradient
        '
        Me.lblDeckGradient.Name = "lblDeckGradient"
        Me.lblDeckGradient.Text = "Deckkraft"
        '
        'inpnumOpaqueGradientColor
        '
        Me.inpnumOpaqueGradientColor.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumOpaqueGradientColor.Name = "inpnumOpaqueGradientColor"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Collapsible = True
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Verschiebung"
        '
        'lblFRight
        '
        Me.lblFRight.Name = "lblFRight"
        Me.lblFRight.Text = "relative nach rechts"
        '
        'inpnumFShiftX
        '
        Me.inpnumFShiftX.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumFShiftX.Name = "inpnumFShiftX"
        '
        'inpbutFResetShift
        '
        Me.inpbutFResetShift.ImageSize = New System.Drawing.Size(24, 24)
        Me.inpbutFResetShift.Name = "inpbutFResetShift"
        Me.inpbutFResetShift.Text = "zurücksetzen"
        '
        'lblFDown
        '
        Me.lblFDown.Name = "lblFDown"
        Me.lblFDown.Text = "relativ nach unten"
        '
        'inpnumFShiftY
        '
        Me.inpnumFShiftY.Name = "inpnumFShiftY"
        '
        'InputGroupHeader10
        '
        Me.InputGroupHeader10.Collapsible = True
        Me.InputGroupHeader10.Name = "InputGroupHeader10"
        Me.InputGroupHeader10.Text = "Größe und Drehung"
        '
        'lblFSize
        '
        Me.lblFSize.Name = "lblFSize"
        Me.lblFSize.Text = "relative Größe"
        '
        'inpnumFSize
        '
        Me.inpnumFSize.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumFSize.Name = "inpnumFSize"
        '
        'inpbutFResetSize
        '
        Me.inpbutFResetSize.Name = "inpbutFResetSize"
        Me.inpbutFResetSize.Text = "zurücksetzen"
        '
        'lblHeightFactor
        '
        Me.lblHeightFactor.Name = "lblHeightFactor"
        Me.lblHeightFactor.Text = "Höhenstreckung"
        '
        'inpnumHeightFactor
        '
        Me.inpnumHeightFactor.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumHeightFactor.Name = "inpnumHeightFactor"
        '
        'inpbutResetHeightFactor
        '
        Me.inpbutResetHeightFactor.Name = "inpbutResetHeightFactor"
        Me.inpbutResetHeightFactor.Text = "zurücksetzen"
        '
        'lblFRotation
        '
        Me.lblFRotation.Name = "lblFRotation"
        Me.lblFRotation.Text = "Drehung"
        '
        'inpnumFRotation
        '
        Me.inpnumFRotation.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumFRotation.Name = "inpnumFRotation"
        '
        'inpbutResetFRotation
        '
        Me.inpbutResetFRotation.Name = "inpbutResetFRotation"
        Me.inpbutResetFRotation.Text = "zurücksetzen"
        '
        'InputGroupHeader11
        '
        Me.InputGroupHeader11.Collapsed = True
        Me.InputGroupHeader11.Collapsible = True
        Me.InputGroupHeader11.Name = "InputGroupHeader11"
        Me.InputGroupHeader11.Text = "Spiegelung"
        '
        'inpchkFlipX
        '
        Me.inpchkFlipX.Name = "inpchkFlipX"
        Me.inpchkFlipX.Text = "Spiegelung vertikal"
        '
        'inpchkFlipY
        '
        Me.inpchkFlipY.Name = "inpchkFlipY"
        Me.inpchkFlipY.Text = "Spiegelung horizontal"
        '
        'panSettings2
        '
        Me.panSettings2.Controls.Add(Me.inppanIcon)
        Me.panSettings2.Height = 794
        Me.panSettings2.Location = New System.Drawing.Point(1229, 0)
        Me.panSettings2.Name = "panSettings2"
        Me.panSettings2.Size = New System.Drawing.Size(695, 794)
        Me.panSettings2.TabIndex = 2
        '
        'inppanIcon
        '
        Me.inppanIcon.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanIcon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanIcon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inppanIcon.Items.Add(Me.InputGroupHeader4)
        Me.inppanIcon.Items.Add(Me.inpchkBackgroundTransparent)
        Me.inppanIcon.Items.Add(Me.lblBackground)
        Me.inppanIcon.Items.Add(Me.inpcmbBackColor)
        Me.inppanIcon.Items.Add(Me.lblDeckHintergrund)
        Me.inppanIcon.Items.Add(Me.inpnumOpaqueBackColor)
        Me.inppanIcon.Items.Add(Me.inpchkBApplyGradient)
        Me.inppanIcon.Items.Add(Me.lblBGradient)
        Me.inppanIcon.Items.Add(Me.inpimgBGradient)
        Me.inppanIcon.Items.Add(Me.lblBGradientColor)
        Me.inppanIcon.Items.Add(Me.inpcmbBGradientColor)
        Me.inppanIcon.Items.Add(Me.lblBGradientAngle)
        Me.inppanIcon.Items.Add(Me.inpnumBGradientAngle)
        Me.inppanIcon.Items.Add(Me.lblBGradientOpaqueness)
        Me.inppanIcon.Items.Add(Me.inpnumBGradientOpaqueness)
        Me.inppanIcon.Items.Add(Me.InputGroupHeader7)
        Me.inppanIcon.Items.Add(Me.inpchkNotStretchedY)
        Me.inppanIcon.Items.Add(Me.inpchkAutomaticSize)
        Me.inppanIcon.Items.Add(Me.lblWidth)
        Me.inppanIcon.Items.Add(Me.inpnumWidth)
        Me.inppanIcon.Items.Add(Me.lblHeight)
        Me.inppanIcon.Items.Add(Me.inpnumHeight)
        Me.inppanIcon.Items.Add(Me.InputGroupHeader8)
        Me.inppanIcon.Items.Add(Me.lblColorScheme)
        Me.inppanIcon.Items.Add(Me.inpcmbColorTheme)
        Me.inppanIcon.Items.Add(Me.inpbutLoadColorTheme)
        Me.inppanIcon.Items.Add(Me.lblDark1)
        Me.inppanIcon.Items.Add(Me.inpbutDark1)
        Me.inppanIcon.Items.Add(Me.lblBright1)
        Me.inppanIcon.Items.Add(Me.inpbutBright1)
        Me.inppanIcon.Items.Add(Me.lblDark2)
        Me.inppanIcon.Items.Add(Me.inpbutDark2)
        Me.inppanIcon.Items.Add(Me.lblBright2)
        Me.inppanIcon.Items.Add(Me.inpbutBright2)
        Me.inppanIcon.Items.Add(Me.lblAccent1)
        Me.inppanIcon.Items.Add(Me.inpbutAccent1)
        Me.inppanIcon.Items.Add(Me.lblAccent2)
        Me.inppanIcon.Items.Add(Me.inpbutAccent2)
        Me.inppanIcon.Items.Add(Me.lblAccent3)
        Me.inppanIcon.Items.Add(Me.inpbutAccent3)
        Me.inppanIcon.Items.Add(Me.lblAccent4)
        Me.inppanIcon.Items.Add(Me.inpbutAccent4)
        Me.inppanIcon.Items.Add(Me.lblAccent5)
        Me.inppanIcon.Items.Add(Me.inpbutAccent5)
        Me.inppanIcon.Items.Add(Me.lblAccent6)
        Me.inppanIcon.Items.Add(Me.inpbutAccent6)
        Me.inppanIcon.Items.Add(Me.lblHyperlink)
        Me.inppanIcon.Items.Add(Me.inpbutHyperlink)
        Me.inppanIcon.Items.Add(Me.lblVisitedHyperlink)
        Me.inppanIcon.Items.Add(Me.inpbutVisitedHyperlink)
        Me.inppanIcon.Items.Add(Me.InputGroupHeader9)
        Me.inppanIcon.Items.Add(Me.inpchkAlternatePair)
        Me.inppanIcon.Items.Add(Me.inpchkInvertColors)
        Me.inppanIcon.Items.Add(Me.inpchkColorThemeImportant)
        Me.inppanIcon.Location = New System.Drawing.Point(0, 0)
        Me.inppanIcon.Name = "inppanIcon"
        Me.inppanIcon.Size = New System.Drawing.Size(695, 794)
        Me.inppanIcon.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanIcon, "(default)")
        Me.inppanIcon.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Collapsible = True
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Hintergrund"
        '
        'inpchkBackgroundTransparent
        '
        Me.inpchkBackgroundTransparent.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpchkBackgroundTransparent.Name = "inpchkBackgroundTransparent"
        Me.inpchkBackgroundTransparent.Text = "transparenter "
        '
        'lblBackground
        '
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.Text = "Farbe"
        '
        'inpcmbBackColor
        '
        Me.inpcmbBackColor.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbBackColor.Name = "inpcmbBackColor"
        Me.inpcmbBackColor.Width = 259
        '
        'lblDeckHintergrund
        '
        Me.lblDeckHintergrund.Name = "lblDeckHintergrund"
        Me.lblDeckHintergrund.Text = "Deckkraft"
        '
        'inpnumOpaqueBackColor
        '
        Me.inpnumOpaqueBackColor.Name = "inpnumOpaqueBackColor"
        '
        'inpchkBApplyGradient
        '
        Me.inpchkBApplyGradient.Name = "inpchkBApplyGradient"
        Me.inpchkBApplyGradient.Text = "Farbübergang anwenden"
        '
        'lblBGradient
        '
        Me.lblBGradient.Name = "lblBGradient"
        Me.lblBGradient.Text = "Gradient"
        '
        'inpimgBGradient
        '
        Me.inpimgBGradient.Image = CType(resources.GetObject("inpimgBGradient.Image"), System.Drawing.Image)
        Me.inpimgBGradient.Name = "inpimgBGradient"
        '
        'lblBGradientColor
        '
        Me.lblBGradientColor.Name = "lblBGradientColor"
        Me.lblBGradientColor.Text = "Gradientfarbe"
        '
        'inpcmbBGradientColor
        '
        Me.inpcmbBGradientColor.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbBGradientColor.Name = "inpcmbBGradientColor"
        '
        'lblBGradientAngle
        '
        Me.lblBGradientAngle.Name = "lblBGradientAngle"
        Me.lblBGradientAngle.Text = "Winkel des Farbübergangs"
        '
        'inpnumBGradientAngle
        '
        Me.inpnumBGradientAngle.Name = "inpnumBGradientAngle"
        '
        'lblBGradientOpaqueness
        '
        Me.lblBGradientOpaqueness.Name = "lblBGradientOpaqueness"
        Me.lblBGradientOpaqueness.Text = "Deckkraft"
        '
        'inpnumBGradientOpaqueness
        '
        Me.inpnumBGradientOpaqueness.Name = "inpnumBGradientOpaqueness"
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Collapsible = True
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Icon mit anpassbare Größe"
        '
        'inpchkNotStretchedY
        '
        Me.inpchkNotStretchedY.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpchkNotStretchedY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.inpchkNotStretchedY.Name = "inpchkNotStretchedY"
        Me.inpchkNotStretchedY.Text = "Seitenverhältnis der Form beibehalten"
        '
        'inpchkAutomaticSize
        '
        Me.inpchkAutomaticSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.inpchkAutomaticSize.Name = "inpchkAutomaticSize"
        Me.inpchkAutomaticSize.Text = "Größenänderung automatisch"
        '
        'lblWidth
        '
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Text = "Breite"
        Me.lblWidth.Width = 60
        '
        'inpnumWidth
        '
        Me.inpnumWidth.Name = "inpnumWidth"
        '
        'lblHeight
        '
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Text = "Höhe"
        Me.lblHeight.Width = 60
        '
        'inpnumHeight
        '
        Me.inpnumHeight.Name = "inpnumHeight"
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Collapsible = True
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Entwurfsfarben (Struktur wie in MS Office)"
        '
        'lblColorScheme
        '
        Me.lblColorScheme.Name = "lblColorScheme"
        Me.lblColorScheme.Text = "Farbschema"
        '
        'inpcmbColorTheme
        '
        Me.inpcmbColorTheme.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpcmbColorTheme.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbColorTheme.Name = "inpcmbColorTheme"
        Me.inpcmbColorTheme.Width = 260
        '
        'inpbutLoadColorTheme
        '
        Me.inpbutLoadColorTheme.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutLoadColorTheme.Name = "inpbutLoadColorTheme"
        Me.inpbutLoadColorTheme.Text = "Laden"
        '
        'lblDark1
        '
        Me.lblDark1.Name = "lblDark1"
        Me.lblDark1.Text = "Label"
        '
        'inpbutDark1
        '
        Me.inpbutDark1.AutoEllipsis = False
        Me.inpbutDark1.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Center
        Me.inpbutDark1.Image = CType(resources.GetObject("inpbutDark1.Image"), System.Drawing.Image)
        Me.inpbutDark1.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutDark1.Name = "inpbutDark1"
        Me.inpbutDark1.Text = "ARGB(255,255,255,255)"
        Me.inpbutDark1.Width = 150
        '
        'lblBright1
        '
        Me.lblBright1.Name = "lblBright1"
        Me.lblBright1.Text = "Label"
        '
        'inpbutBright1
        '
        Me.inpbutBright1.AutoEllipsis = False
        Me.inpbutBright1.ElementWidth = 150
        Me.inpbutBright1.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutBright1.Image = CType(resources.GetObject("inpbutBright1.Image"), System.Drawing.Image)
        Me.inpbutBright1.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutBright1.Name = "inpbutBright1"
        Me.inpbutBright1.Text = "ARGB(255,255,255,255)"
        Me.inpbutBright1.Width = 150
        '
        'lblDark2
        '
        Me.lblDark2.Name = "lblDark2"
        Me.lblDark2.Text = "Label"
        '
        'inpbutDark2
        '
        Me.inpbutDark2.AutoEllipsis = False
        Me.inpbutDark2.ElementWidth = 150
        Me.inpbutDark2.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutDark2.Image = CType(resources.GetObject("inpbutDark2.Image"), System.Drawing.Image)
        Me.inpbutDark2.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutDark2.Name = "inpbutDark2"
        Me.inpbutDark2.Text = "ARGB(255,255,255,255)"
        Me.inpbutDark2.Width = 150
        '
        'lblBright2
        '
        Me.lblBright2.Name = "lblBright2"
        Me.lblBright2.Text = "Label"
        '
        'inpbutBright2
        '
        Me.inpbutBright2.AutoEllipsis = False
        Me.inpbutBright2.ElementWidth = 150
        Me.inpbutBright2.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutBright2.Image = CType(resources.GetObject("inpbutBright2.Image"), System.Drawing.Image)
        Me.inpbutBright2.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutBright2.Name = "inpbutBright2"
        Me.inpbutBright2.Text = "ARGB(255,255,255,255)"
        Me.inpbutBright2.Width = 150
        '
        'lblAccent1
        '
        Me.lblAccent1.Name = "lblAccent1"
        Me.lblAccent1.Text = "Label"
        '
        'inpbutAccent1
        '
        Me.inpbutAccent1.AutoEllipsis = False
        Me.inpbutAccent1.ElementWidth = 150
        Me.inpbutAccent1.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent1.Image = CType(resources.GetObject("inpbutAccent1.Image"), System.Drawing.Image)
        Me.inpbutAccent1.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent1.Name = "inpbutAccent1"
        Me.inpbutAccent1.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent1.Width = 150
        '
        'lblAccent2
        '
        Me.lblAccent2.Name = "lblAccent2"
        Me.lblAccent2.Text = "Label"
        '
        'inpbutAccent2
        '
        Me.inpbutAccent2.AutoEllipsis = False
        Me.inpbutAccent2.ElementWidth = 150
        Me.inpbutAccent2.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent2.Image = CType(resources.GetObject("inpbutAccent2.Image"), System.Drawing.Image)
        Me.inpbutAccent2.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent2.Name = "inpbutAccent2"
        Me.inpbutAccent2.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent2.Width = 150
        '
        'lblAccent3
        '
        Me.lblAccent3.Name = "lblAccent3"
        Me.lblAccent3.Text = "Label"
        '
        'inpbutAccent3
        '
        Me.inpbutAccent3.AutoEllipsis = False
        Me.inpbutAccent3.ElementWidth = 150
        Me.inpbutAccent3.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent3.Image = CType(resources.GetObject("inpbutAccent3.Image"), System.Drawing.Image)
        Me.inpbutAccent3.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent3.Name = "inpbutAccent3"
        Me.inpbutAccent3.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent3.Width = 150
        '
        'lblAccent4
        '
        Me.lblAccent4.Name = "lblAccent4"
        Me.lblAccent4.Text = "Label"
        '
        'inpbutAccent4
        '
        Me.inpbutAccent4.AutoEllipsis = False
        Me.inpbutAccent4.ElementWidth = 150
        Me.inpbutAccent4.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent4.Image = CType(resources.GetObject("inpbutAccent4.Image"), System.Drawing.Image)
        Me.inpbutAccent4.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent4.Name = "inpbutAccent4"
        Me.inpbutAccent4.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent4.Width = 150
        '
        'lblAccent5
        '
        Me.lblAccent5.Name = "lblAccent5"
        Me.lblAccent5.Text = "Label"
        '
        'inpbutAccent5
        '
        Me.inpbutAccent5.AutoEllipsis = False
        Me.inpbutAccent5.ElementWidth = 150
        Me.inpbutAccent5.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent5.Image = CType(resources.GetObject("inpbutAccent5.Image"), System.Drawing.Image)
        Me.inpbutAccent5.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent5.Name = "inpbutAccent5"
        Me.inpbutAccent5.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent5.Width = 150
        '
        'lblAccent6
        '
        Me.lblAccent6.Name = "lblAccent6"
        Me.lblAccent6.Text = "Label"
        '
        'inpbutAccent6
        '
        Me.inpbutAccent6.AutoEllipsis = False
        Me.inpbutAccent6.ElementWidth = 150
        Me.inpbutAccent6.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutAccent6.Image = CType(resources.GetObject("inpbutAccent6.Image"), System.Drawing.Image)
        Me.inpbutAccent6.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutAccent6.Name = "inpbutAccent6"
        Me.inpbutAccent6.Text = "ARGB(255,255,255,255)"
        Me.inpbutAccent6.Width = 150
        '
        'lblHyperlink
        '
        Me.lblHyperlink.Name = "lblHyperlink"
        Me.lblHyperlink.Text = "Label"
        '
        'inpbutHyperlink
        '
        Me.inpbutHyperlink.AutoEllipsis = False
        Me.inpbutHyperlink.ElementWidth = 150
        Me.inpbutHyperlink.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutHyperlink.Image = CType(resources.GetObject("inpbutHyperlink.Image"), System.Drawing.Image)
        Me.inpbutHyperlink.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutHyperlink.Name = "inpbutHyperlink"
        Me.inpbutHyperlink.Text = "ARGB(255,255,255,255)"
        Me.inpbutHyperlink.Width = 150
        '
        'lblVisitedHyperlink
        '
        Me.lblVisitedHyperlink.Name = "lblVisitedHyperlink"
        Me.lblVisitedHyperlink.Text = "Label"
        '
        'inpbutVisitedHyperlink
        '
        Me.inpbutVisitedHyperlink.AutoEllipsis = False
        Me.inpbutVisitedHyperlink.ElementWidth = 150
        Me.inpbutVisitedHyperlink.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inpbutVisitedHyperlink.Image = CType(resources.GetObject("inpbutVisitedHyperlink.Image"), System.Drawing.Image)
        Me.inpbutVisitedHyperlink.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Close
        Me.inpbutVisitedHyperlink.Name = "inpbutVisitedHyperlink"
        Me.inpbutVisitedHyperlink.Text = "ARGB(255,255,255,255)"
        Me.inpbutVisitedHyperlink.Width = 150
        '
        'InputGroupHeader9
        '
        Me.InputGroupHeader9.Collapsible = True
        Me.InputGroupHeader9.Name = "InputGroupHeader9"
        Me.InputGroupHeader9.Text = "Farben für die Bitmap-Erstellung"
        '
        'inpchkAlternatePair
        '
        Me.inpchkAlternatePair.Name = "inpchkAlternatePair"
        Me.inpchkAlternatePair.Text = "{dunkel 2/hell 2} statt {dunkel 1/hell 1} benutzen"
        '
        'inpchkInvertColors
        '
        Me.inpchkInvertColors.Name = "inpchkInvertColors"
        Me.inpchkInvertColors.Text = "Vordergrund/Hintergrund invertieren"
        '
        'inpchkColorThemeImportant
        '
        Me.inpchkColorThemeImportant.Name = "inpchkColorThemeImportant"
        Me.inpchkColorThemeImportant.Text = "Farbschema ist nicht überschreibbar"
        '
        'panStatus
        '
        Me.panStatus.Height = 40
        Me.panStatus.Location = New System.Drawing.Point(0, 798)
        Me.panStatus.Name = "panStatus"
        Me.panStatus.Size = New System.Drawing.Size(1924, 40)
        Me.panStatus.SizeRatio = 1D
        Me.panStatus.TabIndex = 1
        '
        'BitmapEnhancedEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1056)
        Me.Controls.Add(Me.conSuper)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "BitmapEnhancedEditor"
        Me.Text = "SampleForm"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conSuper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conSuper.ResumeLayout(False)
        Me.panSuperContent.ResumeLayout(False)
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panView.ResumeLayout(False)
        CType(Me.conPictures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conPictures.ResumeLayout(False)
        Me.panIcons.ResumeLayout(False)
        Me.panIcons.PerformLayout()
        CType(Me.pic24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl256, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic256, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDevelop.ResumeLayout(False)
        CType(Me.picResizable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSettings1.ResumeLayout(False)
        CType(Me.inppanSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSettings2.ResumeLayout(False)
        CType(Me.inppanIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class 'BitmapEnhancedEditor
End Namespace
