Namespace ccGMAP
Partial Class MapLabelEditor
    Inherits ccBaseRibbonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapLabelEditor))
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panBox = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conTextbox = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panLabelbox = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanLabelbox = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpHatchStyle = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkDoFillBox = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inplblFillmode = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutHatch = New C1.Win.C1InputPanel.InputButton()
        Me.inplblFillColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutHatchForeColor = New C1.Win.C1InputPanel.InputButton()
        Me.inplblBackground = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutHatchBackgroundColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel25 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgBrush = New C1.Win.C1InputPanel.InputImage()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkDoOutlineBox = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPenColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPenThickness = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutDashStyle = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel26 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgPen = New C1.Win.C1InputPanel.InputImage()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbBoxShape = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumRadius = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkDoJoin = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel18 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumShift = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpoptNW = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptN = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptNO = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptW = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptC = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptO = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSW = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptS = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSO = New C1.Win.C1InputPanel.InputRadioButton()
        Me.panTextDesign = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanText = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtTextInBox = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbTextFont = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumFontTextSize = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutTextFontColor = New C1.Win.C1InputPanel.InputButton()
        Me.inpimgBoxTextColor = New C1.Win.C1InputPanel.InputImage()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkTextFontItalic = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel28 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkTextFontBold = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel29 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkTextFontUnderline = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel30 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkTextFontStrikeout = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader9 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpoptVertAlingTop = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptVertAlingCenter = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptVertAlingBottom = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpoptHorzLeft = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptHorzCenter = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptHorzRight = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inppanBoxtext = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpLabeltext = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpgrpFont = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbFontText = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputCheckBox1 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputCheckBox2 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputCheckBox3 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputCheckBox4 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.panSymbol = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conSymbol = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panSymbolDesign = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanSymbol = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader10 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblSymbolCharacter = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutSelector = New C1.Win.C1InputPanel.InputButton()
        Me.inplblCharacter = New C1.Win.C1InputPanel.InputLabel()
        Me.InputGroupHeader12 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumSymbolSize = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel16 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumSymbolRotation = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel19 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumSymbolShiftX = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel24 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumSymbolShiftY = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader11 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkDoFillsymbol = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel20 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutSymbolFillColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel17 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgSymbolFillColor = New C1.Win.C1InputPanel.InputImage()
        Me.InputGroupHeader13 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchhDoOutlineSymbol = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel21 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutSymbolOutlineColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel22 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutSymbolOutlineWidth = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel23 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutSymbolLineDash = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel27 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgSymbolOutline = New C1.Win.C1InputPanel.InputImage()
        Me.panPictureDesign = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanPicture = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkShowPicture = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel38 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPictureSelect = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel40 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtPictureFilename = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel31 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel33 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPictureSizeX = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel32 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPictureSizeY = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutPictureKeepRatio = New C1.Win.C1InputPanel.InputButton()
        Me.inpchkPictureKeepRatio = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpbutPictureResetSize = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader15 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel34 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel35 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPictureShiftX = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel36 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPictureShiftY = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutPictureResetShift = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader16 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel39 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPictureRotation = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutPictureResetRotation = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader14 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkApplyTransparency = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel37 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutTransparentColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel41 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgTransparentColor = New C1.Win.C1InputPanel.InputImage()
        Me.InputGroupHeader17 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkPictureDoOutline = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel42 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPictureOutlineColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel43 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPictureOutlineWidth = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel44 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutPictureOutlineDrawStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpimgPictureOutline = New C1.Win.C1InputPanel.InputImage()
        Me.grdFont1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdFont2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.InputRadioButton1 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputRadioButton2 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputRadioButton3 = New C1.Win.C1InputPanel.InputRadioButton()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panBox.SuspendLayout()
        CType(Me.conTextbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conTextbox.SuspendLayout()
        Me.panLabelbox.SuspendLayout()
        CType(Me.inppanLabelbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTextDesign.SuspendLayout()
        CType(Me.inppanText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inppanBoxtext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSymbol.SuspendLayout()
        CType(Me.conSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conSymbol.SuspendLayout()
        Me.panSymbolDesign.SuspendLayout()
        CType(Me.inppanSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPictureDesign.SuspendLayout()
        CType(Me.inppanPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFont1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFont2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panBox)
        Me.conMain.Panels.Add(Me.panSymbol)
        Me.conMain.Size = New System.Drawing.Size(1292, 1355)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 2
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panBox
        '
        Me.panBox.Controls.Add(Me.conTextbox)
        Me.panBox.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panBox.Height = 1355
        Me.panBox.KeepRelativeSize = False
        Me.panBox.Location = New System.Drawing.Point(0, 0)
        Me.panBox.MinHeight = 1300
        Me.panBox.MinWidth = 499
        Me.panBox.Name = "panBox"
        Me.panBox.Size = New System.Drawing.Size(728, 1355)
        Me.panBox.SizeRatio = 67.658R
        Me.panBox.TabIndex = 1
        Me.panBox.Width = 728
        '
        'conTextbox
        '
        Me.conTextbox.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conTextbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conTextbox.CollapsingAreaColor = System.Drawing.Color.White
        Me.conTextbox.CollapsingCueColor = System.Drawing.Color.Black
        Me.conTextbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conTextbox.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conTextbox.ForeColor = System.Drawing.Color.Black
        Me.conTextbox.HeaderForeColor = System.Drawing.Color.Black
        Me.conTextbox.HeaderLineWidth = 1
        Me.conTextbox.Location = New System.Drawing.Point(0, 0)
        Me.conTextbox.Name = "conTextbox"
        Me.conTextbox.Panels.Add(Me.panLabelbox)
        Me.conTextbox.Panels.Add(Me.panTextDesign)
        Me.conTextbox.Size = New System.Drawing.Size(728, 1355)
        Me.conTextbox.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conTextbox.SplitterMovingColor = System.Drawing.Color.Black
        Me.conTextbox.TabIndex = 2
        Me.ThemeController.SetTheme(Me.conTextbox, "(default)")
        Me.conTextbox.UseParentVisualStyle = False
        '
        'panLabelbox
        '
        Me.panLabelbox.Controls.Add(Me.inppanLabelbox)
        Me.panLabelbox.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Bottom
        Me.panLabelbox.Height = 650
        Me.panLabelbox.KeepRelativeSize = False
        Me.panLabelbox.Location = New System.Drawing.Point(0, 726)
        Me.panLabelbox.MinHeight = 499
        Me.panLabelbox.MinWidth = 330
        Me.panLabelbox.Name = "panLabelbox"
        Me.panLabelbox.Size = New System.Drawing.Size(728, 629)
        Me.panLabelbox.SizeRatio = 56.672R
        Me.panLabelbox.TabIndex = 0
        Me.panLabelbox.Text = "Design der Textbox"
        Me.panLabelbox.Width = 728
        '
        'inppanLabelbox
        '
        Me.inppanLabelbox.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanLabelbox.DesignScaleFactor = 1.5!
        Me.inppanLabelbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanLabelbox.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanLabelbox.Items.Add(Me.inpgrpHatchStyle)
        Me.inppanLabelbox.Items.Add(Me.inpchkDoFillBox)
        Me.inppanLabelbox.Items.Add(Me.inplblFillmode)
        Me.inppanLabelbox.Items.Add(Me.inpbutHatch)
        Me.inppanLabelbox.Items.Add(Me.inplblFillColor)
        Me.inppanLabelbox.Items.Add(Me.inpbutHatchForeColor)
        Me.inppanLabelbox.Items.Add(Me.inplblBackground)
        Me.inppanLabelbox.Items.Add(Me.inpbutHatchBackgroundColor)
        Me.inppanLabelbox.Items.Add(Me.InputLabel25)
        Me.inppanLabelbox.Items.Add(Me.inpimgBrush)
        Me.inppanLabelbox.Items.Add(Me.InputGroupHeader3)
        Me.inppanLabelbox.Items.Add(Me.inpchkDoOutlineBox)
        Me.inppanLabelbox.Items.Add(Me.InputLabel4)
        Me.inppanLabelbox.Items.Add(Me.inpbutPenColor)
        Me.inppanLabelbox.Items.Add(Me.InputLabel5)
        Me.inppanLabelbox.Items.Add(Me.inpbutPenThickness)
        Me.inppanLabelbox.Items.Add(Me.InputLabel6)
        Me.inppanLabelbox.Items.Add(Me.inpbutDashStyle)
        Me.inppanLabelbox.Items.Add(Me.InputLabel26)
        Me.inppanLabelbox.Items.Add(Me.inpimgPen)
        Me.inppanLabelbox.Items.Add(Me.InputGroupHeader4)
        Me.inppanLabelbox.Items.Add(Me.InputLabel12)
        Me.inppanLabelbox.Items.Add(Me.inpcmbBoxShape)
        Me.inppanLabelbox.Items.Add(Me.InputLabel1)
        Me.inppanLabelbox.Items.Add(Me.inpnumRadius)
        Me.inppanLabelbox.Items.Add(Me.InputGroupHeader1)
        Me.inppanLabelbox.Items.Add(Me.inpchkDoJoin)
        Me.inppanLabelbox.Items.Add(Me.InputLabel18)
        Me.inppanLabelbox.Items.Add(Me.inpnumShift)
        Me.inppanLabelbox.Items.Add(Me.inpoptNW)
        Me.inppanLabelbox.Items.Add(Me.inpoptN)
        Me.inppanLabelbox.Items.Add(Me.inpoptNO)
        Me.inppanLabelbox.Items.Add(Me.inpoptW)
        Me.inppanLabelbox.Items.Add(Me.inpoptC)
        Me.inppanLabelbox.Items.Add(Me.inpoptO)
        Me.inppanLabelbox.Items.Add(Me.inpoptSW)
        Me.inppanLabelbox.Items.Add(Me.inpoptS)
        Me.inppanLabelbox.Items.Add(Me.inpoptSO)
        Me.inppanLabelbox.Location = New System.Drawing.Point(0, 0)
        Me.inppanLabelbox.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanLabelbox.Name = "inppanLabelbox"
        Me.inppanLabelbox.Size = New System.Drawing.Size(728, 629)
        Me.inppanLabelbox.TabIndex = 2
        Me.ThemeController.SetTheme(Me.inppanLabelbox, "(default)")
        Me.inppanLabelbox.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpHatchStyle
        '
        Me.inpgrpHatchStyle.Name = "inpgrpHatchStyle"
        Me.inpgrpHatchStyle.Text = "Fläche"
        '
        'inpchkDoFillBox
        '
        Me.inpchkDoFillBox.Name = "inpchkDoFillBox"
        Me.inpchkDoFillBox.Text = "anwenden"
        '
        'inplblFillmode
        '
        Me.inplblFillmode.Name = "inplblFillmode"
        Me.inplblFillmode.Text = "Schraffur"
        Me.inplblFillmode.Width = 85
        '
        'inpbutHatch
        '
        Me.inpbutHatch.Name = "inpbutHatch"
        Me.inpbutHatch.Text = "..."
        '
        'inplblFillColor
        '
        Me.inplblFillColor.Name = "inplblFillColor"
        Me.inplblFillColor.Text = "Füllfarbe"
        Me.inplblFillColor.Width = 85
        '
        'inpbutHatchForeColor
        '
        Me.inpbutHatchForeColor.Name = "inpbutHatchForeColor"
        Me.inpbutHatchForeColor.Text = "..."
        '
        'inplblBackground
        '
        Me.inplblBackground.Name = "inplblBackground"
        Me.inplblBackground.Text = "Hintergrundfarbe"
        Me.inplblBackground.Width = 85
        '
        'inpbutHatchBackgroundColor
        '
        Me.inpbutHatchBackgroundColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutHatchBackgroundColor.Name = "inpbutHatchBackgroundColor"
        Me.inpbutHatchBackgroundColor.Text = "..."
        '
        'InputLabel25
        '
        Me.InputLabel25.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel25.Height = 17
        Me.InputLabel25.Name = "InputLabel25"
        '
        'inpimgBrush
        '
        Me.inpimgBrush.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgBrush.Height = 70
        Me.inpimgBrush.Name = "inpimgBrush"
        Me.inpimgBrush.Width = 100
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Umrandung"
        '
        'inpchkDoOutlineBox
        '
        Me.inpchkDoOutlineBox.Name = "inpchkDoOutlineBox"
        Me.inpchkDoOutlineBox.Text = "anwenden"
        '
        'InputLabel4
        '
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Farbe"
        Me.InputLabel4.Width = 85
        '
        'inpbutPenColor
        '
        Me.inpbutPenColor.Name = "inpbutPenColor"
        Me.inpbutPenColor.Text = "..."
        '
        'InputLabel5
        '
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Stiftdicke"
        Me.InputLabel5.Width = 85
        '
        'inpbutPenThickness
        '
        Me.inpbutPenThickness.Name = "inpbutPenThickness"
        Me.inpbutPenThickness.Text = "..."
        '
        'InputLabel6
        '
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Linienart"
        Me.InputLabel6.Width = 85
        '
        'inpbutDashStyle
        '
        Me.inpbutDashStyle.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutDashStyle.Name = "inpbutDashStyle"
        Me.inpbutDashStyle.Text = "..."
        '
        'InputLabel26
        '
        Me.InputLabel26.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel26.Height = 18
        Me.InputLabel26.Name = "InputLabel26"
        '
        'inpimgPen
        '
        Me.inpimgPen.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgPen.Height = 30
        Me.inpimgPen.Name = "inpimgPen"
        Me.inpimgPen.Width = 100
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Form"
        '
        'InputLabel12
        '
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = "Auswahl"
        Me.InputLabel12.Width = 85
        '
        'inpcmbBoxShape
        '
        Me.inpcmbBoxShape.Name = "inpcmbBoxShape"
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Rahmenradius"
        Me.InputLabel1.Width = 85
        '
        'inpnumRadius
        '
        Me.inpnumRadius.CurrencySymbol = "px"
        Me.inpnumRadius.DecimalPlaces = 0
        Me.inpnumRadius.Format = "c"
        Me.inpnumRadius.Name = "inpnumRadius"
        Me.inpnumRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumRadius.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumRadius.Width = 75
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Verbinder"
        '
        'inpchkDoJoin
        '
        Me.inpchkDoJoin.Name = "inpchkDoJoin"
        Me.inpchkDoJoin.Text = "anwenden"
        '
        'InputLabel18
        '
        Me.InputLabel18.Name = "InputLabel18"
        Me.InputLabel18.Text = "Länge"
        Me.InputLabel18.Width = 85
        '
        'inpnumShift
        '
        Me.inpnumShift.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumShift.CurrencySymbol = "px"
        Me.inpnumShift.DecimalPlaces = 0
        Me.inpnumShift.Format = "c"
        Me.inpnumShift.Name = "inpnumShift"
        Me.inpnumShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.inpnumShift.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumShift.Width = 75
        '
        'inpoptNW
        '
        Me.inpoptNW.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptNW.GroupName = "Orientation"
        Me.inpoptNW.Name = "inpoptNW"
        Me.inpoptNW.Tag = "8"
        '
        'inpoptN
        '
        Me.inpoptN.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptN.GroupName = "Orientation"
        Me.inpoptN.Name = "inpoptN"
        Me.inpoptN.Tag = "1"
        '
        'inpoptNO
        '
        Me.inpoptNO.GroupName = "Orientation"
        Me.inpoptNO.Name = "inpoptNO"
        Me.inpoptNO.Tag = "2"
        '
        'inpoptW
        '
        Me.inpoptW.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptW.GroupName = "Orientation"
        Me.inpoptW.Name = "inpoptW"
        Me.inpoptW.Tag = "7"
        '
        'inpoptC
        '
        Me.inpoptC.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptC.GroupName = "Orientation"
        Me.inpoptC.Name = "inpoptC"
        Me.inpoptC.Tag = "0"
        '
        'inpoptO
        '
        Me.inpoptO.GroupName = "Orientation"
        Me.inpoptO.Name = "inpoptO"
        Me.inpoptO.Tag = "3"
        '
        'inpoptSW
        '
        Me.inpoptSW.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptSW.GroupName = "Orientation"
        Me.inpoptSW.Name = "inpoptSW"
        Me.inpoptSW.Tag = "6"
        '
        'inpoptS
        '
        Me.inpoptS.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptS.GroupName = "Orientation"
        Me.inpoptS.Name = "inpoptS"
        Me.inpoptS.Tag = "5"
        '
        'inpoptSO
        '
        Me.inpoptSO.GroupName = "Orientation"
        Me.inpoptSO.Name = "inpoptSO"
        Me.inpoptSO.Tag = "4"
        '
        'panTextDesign
        '
        Me.panTextDesign.Controls.Add(Me.inppanText)
        Me.panTextDesign.Controls.Add(Me.inppanBoxtext)
        Me.panTextDesign.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panTextDesign.Height = 701
        Me.panTextDesign.KeepRelativeSize = False
        Me.panTextDesign.Location = New System.Drawing.Point(0, 21)
        Me.panTextDesign.MinHeight = 499
        Me.panTextDesign.Name = "panTextDesign"
        Me.panTextDesign.Size = New System.Drawing.Size(728, 680)
        Me.panTextDesign.TabIndex = 1
        Me.panTextDesign.Text = "Textgestaltung"
        Me.panTextDesign.Width = 728
        '
        'inppanText
        '
        Me.inppanText.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanText.DesignScaleFactor = 1.5!
        Me.inppanText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanText.Items.Add(Me.InputGroupHeader7)
        Me.inppanText.Items.Add(Me.InputLabel8)
        Me.inppanText.Items.Add(Me.inptxtTextInBox)
        Me.inppanText.Items.Add(Me.InputGroupHeader8)
        Me.inppanText.Items.Add(Me.InputLabel9)
        Me.inppanText.Items.Add(Me.inpcmbTextFont)
        Me.inppanText.Items.Add(Me.InputLabel10)
        Me.inppanText.Items.Add(Me.inpnumFontTextSize)
        Me.inppanText.Items.Add(Me.InputLabel11)
        Me.inppanText.Items.Add(Me.inpbutTextFontColor)
        Me.inppanText.Items.Add(Me.inpimgBoxTextColor)
        Me.inppanText.Items.Add(Me.InputLabel13)
        Me.inppanText.Items.Add(Me.inpchkTextFontItalic)
        Me.inppanText.Items.Add(Me.InputLabel28)
        Me.inppanText.Items.Add(Me.inpchkTextFontBold)
        Me.inppanText.Items.Add(Me.InputLabel29)
        Me.inppanText.Items.Add(Me.inpchkTextFontUnderline)
        Me.inppanText.Items.Add(Me.InputLabel30)
        Me.inppanText.Items.Add(Me.inpchkTextFontStrikeout)
        Me.inppanText.Items.Add(Me.InputGroupHeader9)
        Me.inppanText.Items.Add(Me.InputLabel14)
        Me.inppanText.Items.Add(Me.inpoptVertAlingTop)
        Me.inppanText.Items.Add(Me.inpoptVertAlingCenter)
        Me.inppanText.Items.Add(Me.inpoptVertAlingBottom)
        Me.inppanText.Items.Add(Me.InputLabel15)
        Me.inppanText.Items.Add(Me.inpoptHorzLeft)
        Me.inppanText.Items.Add(Me.inpoptHorzCenter)
        Me.inppanText.Items.Add(Me.inpoptHorzRight)
        Me.inppanText.Location = New System.Drawing.Point(0, 0)
        Me.inppanText.Name = "inppanText"
        Me.inppanText.Size = New System.Drawing.Size(728, 680)
        Me.inppanText.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanText, "(default)")
        Me.inppanText.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Text in der Box"
        '
        'InputLabel8
        '
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "Text"
        Me.InputLabel8.Width = 70
        '
        'inptxtTextInBox
        '
        Me.inptxtTextInBox.ElementHeight = 30
        Me.inptxtTextInBox.Height = 30
        Me.inptxtTextInBox.Multiline = True
        Me.inptxtTextInBox.Name = "inptxtTextInBox"
        Me.inptxtTextInBox.Width = 200
        Me.inptxtTextInBox.WordWrap = False
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Schrift"
        '
        'InputLabel9
        '
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "Schriftart"
        Me.InputLabel9.Width = 70
        '
        'inpcmbTextFont
        '
        Me.inpcmbTextFont.Name = "inpcmbTextFont"
        Me.inpcmbTextFont.Width = 200
        '
        'InputLabel10
        '
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = "Schriftgröße"
        Me.InputLabel10.Width = 70
        '
        'inpnumFontTextSize
        '
        Me.inpnumFontTextSize.CurrencySymbol = "px"
        Me.inpnumFontTextSize.DecimalPlaces = 1
        Me.inpnumFontTextSize.Format = "c"
        Me.inpnumFontTextSize.Name = "inpnumFontTextSize"
        Me.inpnumFontTextSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumFontTextSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumFontTextSize.Width = 70
        '
        'InputLabel11
        '
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "Schriftfarbe"
        Me.InputLabel11.Width = 70
        '
        'inpbutTextFontColor
        '
        Me.inpbutTextFontColor.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutTextFontColor.Name = "inpbutTextFontColor"
        Me.inpbutTextFontColor.Text = "..."
        '
        'inpimgBoxTextColor
        '
        Me.inpimgBoxTextColor.ElementHeight = 25
        Me.inpimgBoxTextColor.Name = "inpimgBoxTextColor"
        Me.inpimgBoxTextColor.Width = 45
        '
        'InputLabel13
        '
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = "Stil"
        Me.InputLabel13.Width = 70
        '
        'inpchkTextFontItalic
        '
        Me.inpchkTextFontItalic.Name = "inpchkTextFontItalic"
        Me.inpchkTextFontItalic.Text = "kursiv"
        Me.inpchkTextFontItalic.Width = 54
        '
        'InputLabel28
        '
        Me.InputLabel28.Name = "InputLabel28"
        Me.InputLabel28.Width = 70
        '
        'inpchkTextFontBold
        '
        Me.inpchkTextFontBold.Name = "inpchkTextFontBold"
        Me.inpchkTextFontBold.Text = "fett"
        Me.inpchkTextFontBold.Width = 43
        '
        'InputLabel29
        '
        Me.InputLabel29.Name = "InputLabel29"
        Me.InputLabel29.Width = 70
        '
        'inpchkTextFontUnderline
        '
        Me.inpchkTextFontUnderline.Name = "inpchkTextFontUnderline"
        Me.inpchkTextFontUnderline.Text = "unterstrichen"
        '
        'InputLabel30
        '
        Me.InputLabel30.Name = "InputLabel30"
        Me.InputLabel30.Width = 70
        '
        'inpchkTextFontStrikeout
        '
        Me.inpchkTextFontStrikeout.Name = "inpchkTextFontStrikeout"
        Me.inpchkTextFontStrikeout.Text = "durchgestrichen"
        '
        'InputGroupHeader9
        '
        Me.InputGroupHeader9.Name = "InputGroupHeader9"
        Me.InputGroupHeader9.Text = "Ausrichtung in der Textbox"
        '
        'InputLabel14
        '
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = "vertikal"
        Me.InputLabel14.Width = 70
        '
        'inpoptVertAlingTop
        '
        Me.inpoptVertAlingTop.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptVertAlingTop.GroupName = "VerticalAlign"
        Me.inpoptVertAlingTop.Name = "inpoptVertAlingTop"
        Me.inpoptVertAlingTop.Text = "oben"
        Me.inpoptVertAlingTop.Width = 70
        '
        'inpoptVertAlingCenter
        '
        Me.inpoptVertAlingCenter.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptVertAlingCenter.GroupName = "VerticalAlign"
        Me.inpoptVertAlingCenter.Name = "inpoptVertAlingCenter"
        Me.inpoptVertAlingCenter.Text = "mittig"
        Me.inpoptVertAlingCenter.Width = 70
        '
        'inpoptVertAlingBottom
        '
        Me.inpoptVertAlingBottom.GroupName = "VerticalAlign"
        Me.inpoptVertAlingBottom.Name = "inpoptVertAlingBottom"
        Me.inpoptVertAlingBottom.Text = "unten"
        '
        'InputLabel15
        '
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = "horizontal"
        Me.InputLabel15.Width = 70
        '
        'inpoptHorzLeft
        '
        Me.inpoptHorzLeft.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptHorzLeft.GroupName = "HorizontalAlign"
        Me.inpoptHorzLeft.Name = "inpoptHorzLeft"
        Me.inpoptHorzLeft.Text = "links"
        Me.inpoptHorzLeft.Width = 70
        '
        'inpoptHorzCenter
        '
        Me.inpoptHorzCenter.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptHorzCenter.GroupName = "HorizontalAlign"
        Me.inpoptHorzCenter.Name = "inpoptHorzCenter"
        Me.inpoptHorzCenter.Text = "zentriert"
        Me.inpoptHorzCenter.Width = 70
        '
        'inpoptHorzRight
        '
        Me.inpoptHorzRight.GroupName = "HorizontalAlign"
        Me.inpoptHorzRight.Name = "inpoptHorzRight"
        Me.inpoptHorzRight.Text = "rechts"
        '
        'inppanBoxtext
        '
        Me.inppanBoxtext.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanBoxtext.DesignScaleFactor = 1.5!
        Me.inppanBoxtext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanBoxtext.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanBoxtext.Items.Add(Me.inpgrpLabeltext)
        Me.inppanBoxtext.Items.Add(Me.InputLabel2)
        Me.inppanBoxtext.Items.Add(Me.inpgrpFont)
        Me.inppanBoxtext.Items.Add(Me.InputLabel7)
        Me.inppanBoxtext.Items.Add(Me.inpcmbFontText)
        Me.inppanBoxtext.Items.Add(Me.InputGroupHeader6)
        Me.inppanBoxtext.Items.Add(Me.InputCheckBox1)
        Me.inppanBoxtext.Items.Add(Me.InputCheckBox2)
        Me.inppanBoxtext.Items.Add(Me.InputCheckBox3)
        Me.inppanBoxtext.Items.Add(Me.InputCheckBox4)
        Me.inppanBoxtext.Location = New System.Drawing.Point(0, 0)
        Me.inppanBoxtext.Name = "inppanBoxtext"
        Me.inppanBoxtext.Size = New System.Drawing.Size(728, 680)
        Me.inppanBoxtext.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanBoxtext, "(default)")
        Me.inppanBoxtext.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpLabeltext
        '
        Me.inpgrpLabeltext.Name = "inpgrpLabeltext"
        Me.inpgrpLabeltext.Text = "Text des Labels in der Box"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Text"
        Me.InputLabel2.Width = 100
        '
        'inpgrpFont
        '
        Me.inpgrpFont.Name = "inpgrpFont"
        Me.inpgrpFont.Text = "Schrift"
        '
        'InputLabel7
        '
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Schriftart"
        Me.InputLabel7.Width = 100
        '
        'inpcmbFontText
        '
        Me.inpcmbFontText.Name = "inpcmbFontText"
        Me.inpcmbFontText.Width = 200
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Stil"
        '
        'InputCheckBox1
        '
        Me.InputCheckBox1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputCheckBox1.Name = "InputCheckBox1"
        Me.InputCheckBox1.Text = "normal"
        '
        'InputCheckBox2
        '
        Me.InputCheckBox2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputCheckBox2.Name = "InputCheckBox2"
        Me.InputCheckBox2.Text = "kursiv"
        '
        'InputCheckBox3
        '
        Me.InputCheckBox3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputCheckBox3.Name = "InputCheckBox3"
        Me.InputCheckBox3.Text = "unterstrichen"
        '
        'InputCheckBox4
        '
        Me.InputCheckBox4.Name = "InputCheckBox4"
        Me.InputCheckBox4.Text = "durchgestrichen"
        '
        'panSymbol
        '
        Me.panSymbol.Controls.Add(Me.conSymbol)
        Me.panSymbol.Height = 1355
        Me.panSymbol.KeepRelativeSize = False
        Me.panSymbol.Location = New System.Drawing.Point(732, 0)
        Me.panSymbol.MinHeight = 205
        Me.panSymbol.MinWidth = 34
        Me.panSymbol.Name = "panSymbol"
        Me.panSymbol.ResizeWhileDragging = True
        Me.panSymbol.Size = New System.Drawing.Size(560, 1355)
        Me.panSymbol.SizeRatio = 23.786R
        Me.panSymbol.TabIndex = 0
        Me.panSymbol.Width = 560
        '
        'conSymbol
        '
        Me.conSymbol.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conSymbol.CollapsingAreaColor = System.Drawing.Color.White
        Me.conSymbol.CollapsingCueColor = System.Drawing.Color.Black
        Me.conSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conSymbol.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSymbol.ForeColor = System.Drawing.Color.Black
        Me.conSymbol.HeaderForeColor = System.Drawing.Color.Black
        Me.conSymbol.HeaderLineWidth = 1
        Me.conSymbol.Location = New System.Drawing.Point(0, 0)
        Me.conSymbol.Name = "conSymbol"
        Me.conSymbol.Panels.Add(Me.panSymbolDesign)
        Me.conSymbol.Panels.Add(Me.panPictureDesign)
        Me.conSymbol.Size = New System.Drawing.Size(560, 1355)
        Me.conSymbol.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSymbol.SplitterMovingColor = System.Drawing.Color.Black
        Me.conSymbol.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conSymbol, "(default)")
        Me.conSymbol.UseParentVisualStyle = False
        '
        'panSymbolDesign
        '
        Me.panSymbolDesign.Controls.Add(Me.inppanSymbol)
        Me.panSymbolDesign.Height = 614
        Me.panSymbolDesign.Location = New System.Drawing.Point(0, 21)
        Me.panSymbolDesign.Name = "panSymbolDesign"
        Me.panSymbolDesign.Size = New System.Drawing.Size(560, 593)
        Me.panSymbolDesign.SizeRatio = 45.448R
        Me.panSymbolDesign.TabIndex = 0
        Me.panSymbolDesign.Text = "Design des Symbols"
        Me.panSymbolDesign.Width = 560
        '
        'inppanSymbol
        '
        Me.inppanSymbol.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanSymbol.DesignScaleFactor = 1.5!
        Me.inppanSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanSymbol.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanSymbol.Items.Add(Me.InputGroupHeader10)
        Me.inppanSymbol.Items.Add(Me.inplblSymbolCharacter)
        Me.inppanSymbol.Items.Add(Me.inpbutSelector)
        Me.inppanSymbol.Items.Add(Me.inplblCharacter)
        Me.inppanSymbol.Items.Add(Me.InputGroupHeader12)
        Me.inppanSymbol.Items.Add(Me.InputLabel3)
        Me.inppanSymbol.Items.Add(Me.inpnumSymbolSize)
        Me.inppanSymbol.Items.Add(Me.InputLabel16)
        Me.inppanSymbol.Items.Add(Me.inpnumSymbolRotation)
        Me.inppanSymbol.Items.Add(Me.InputLabel19)
        Me.inppanSymbol.Items.Add(Me.inpnumSymbolShiftX)
        Me.inppanSymbol.Items.Add(Me.InputLabel24)
        Me.inppanSymbol.Items.Add(Me.inpnumSymbolShiftY)
        Me.inppanSymbol.Items.Add(Me.InputGroupHeader11)
        Me.inppanSymbol.Items.Add(Me.inpchkDoFillsymbol)
        Me.inppanSymbol.Items.Add(Me.InputLabel20)
        Me.inppanSymbol.Items.Add(Me.inpbutSymbolFillColor)
        Me.inppanSymbol.Items.Add(Me.InputLabel17)
        Me.inppanSymbol.Items.Add(Me.inpimgSymbolFillColor)
        Me.inppanSymbol.Items.Add(Me.InputGroupHeader13)
        Me.inppanSymbol.Items.Add(Me.inpchhDoOutlineSymbol)
        Me.inppanSymbol.Items.Add(Me.InputLabel21)
        Me.inppanSymbol.Items.Add(Me.inpbutSymbolOutlineColor)
        Me.inppanSymbol.Items.Add(Me.InputLabel22)
        Me.inppanSymbol.Items.Add(Me.inpbutSymbolOutlineWidth)
        Me.inppanSymbol.Items.Add(Me.InputLabel23)
        Me.inppanSymbol.Items.Add(Me.inpbutSymbolLineDash)
        Me.inppanSymbol.Items.Add(Me.InputLabel27)
        Me.inppanSymbol.Items.Add(Me.inpimgSymbolOutline)
        Me.inppanSymbol.Location = New System.Drawing.Point(0, 0)
        Me.inppanSymbol.Name = "inppanSymbol"
        Me.inppanSymbol.Size = New System.Drawing.Size(560, 593)
        Me.inppanSymbol.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanSymbol, "(default)")
        Me.inppanSymbol.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader10
        '
        Me.InputGroupHeader10.Name = "InputGroupHeader10"
        Me.InputGroupHeader10.Text = "Auswahl der Form"
        '
        'inplblSymbolCharacter
        '
        Me.inplblSymbolCharacter.Name = "inplblSymbolCharacter"
        Me.inplblSymbolCharacter.Text = "Auswahl"
        Me.inplblSymbolCharacter.Width = 50
        '
        'inpbutSelector
        '
        Me.inpbutSelector.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutSelector.Name = "inpbutSelector"
        Me.inpbutSelector.Text = "..."
        '
        'inplblCharacter
        '
        Me.inplblCharacter.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inplblCharacter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.inplblCharacter.Height = 50
        Me.inplblCharacter.Name = "inplblCharacter"
        Me.inplblCharacter.Width = 50
        '
        'InputGroupHeader12
        '
        Me.InputGroupHeader12.Name = "InputGroupHeader12"
        Me.InputGroupHeader12.Text = "Größe, Drehung und Verschiebung"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Größe"
        Me.InputLabel3.Width = 50
        '
        'inpnumSymbolSize
        '
        Me.inpnumSymbolSize.CurrencySymbol = "px"
        Me.inpnumSymbolSize.DecimalPlaces = 0
        Me.inpnumSymbolSize.Format = "c"
        Me.inpnumSymbolSize.Name = "inpnumSymbolSize"
        Me.inpnumSymbolSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumSymbolSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumSymbolSize.Width = 60
        '
        'InputLabel16
        '
        Me.InputLabel16.Name = "InputLabel16"
        Me.InputLabel16.Text = "Drehung"
        Me.InputLabel16.Width = 50
        '
        'inpnumSymbolRotation
        '
        Me.inpnumSymbolRotation.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumSymbolRotation.CurrencySymbol = "°"
        Me.inpnumSymbolRotation.DecimalPlaces = 0
        Me.inpnumSymbolRotation.Format = "c"
        Me.inpnumSymbolRotation.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.inpnumSymbolRotation.Name = "inpnumSymbolRotation"
        Me.inpnumSymbolRotation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumSymbolRotation.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumSymbolRotation.Width = 60
        '
        'InputLabel19
        '
        Me.InputLabel19.Name = "InputLabel19"
        Me.InputLabel19.Text = "X"
        '
        'inpnumSymbolShiftX
        '
        Me.inpnumSymbolShiftX.CurrencySymbol = "px"
        Me.inpnumSymbolShiftX.DecimalPlaces = 0
        Me.inpnumSymbolShiftX.Format = "c"
        Me.inpnumSymbolShiftX.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.inpnumSymbolShiftX.Name = "inpnumSymbolShiftX"
        Me.inpnumSymbolShiftX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumSymbolShiftX.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumSymbolShiftX.Width = 60
        '
        'InputLabel24
        '
        Me.InputLabel24.Name = "InputLabel24"
        Me.InputLabel24.Text = "Y"
        '
        'inpnumSymbolShiftY
        '
        Me.inpnumSymbolShiftY.CurrencySymbol = "px"
        Me.inpnumSymbolShiftY.DecimalPlaces = 0
        Me.inpnumSymbolShiftY.Format = "c"
        Me.inpnumSymbolShiftY.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.inpnumSymbolShiftY.Name = "inpnumSymbolShiftY"
        Me.inpnumSymbolShiftY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumSymbolShiftY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.inpnumSymbolShiftY.Width = 60
        '
        'InputGroupHeader11
        '
        Me.InputGroupHeader11.Name = "InputGroupHeader11"
        Me.InputGroupHeader11.Text = "Fläche"
        '
        'inpchkDoFillsymbol
        '
        Me.inpchkDoFillsymbol.Name = "inpchkDoFillsymbol"
        Me.inpchkDoFillsymbol.Text = "anwenden"
        '
        'InputLabel20
        '
        Me.InputLabel20.Name = "InputLabel20"
        Me.InputLabel20.Text = "Füllfarbe"
        Me.InputLabel20.Width = 50
        '
        'inpbutSymbolFillColor
        '
        Me.inpbutSymbolFillColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutSymbolFillColor.Name = "inpbutSymbolFillColor"
        Me.inpbutSymbolFillColor.Text = "..."
        '
        'InputLabel17
        '
        Me.InputLabel17.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel17.Height = 18
        Me.InputLabel17.Name = "InputLabel17"
        '
        'inpimgSymbolFillColor
        '
        Me.inpimgSymbolFillColor.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgSymbolFillColor.Height = 40
        Me.inpimgSymbolFillColor.Name = "inpimgSymbolFillColor"
        Me.inpimgSymbolFillColor.Width = 100
        '
        'InputGroupHeader13
        '
        Me.InputGroupHeader13.Name = "InputGroupHeader13"
        Me.InputGroupHeader13.Text = "Umrandung"
        '
        'inpchhDoOutlineSymbol
        '
        Me.inpchhDoOutlineSymbol.Name = "inpchhDoOutlineSymbol"
        Me.inpchhDoOutlineSymbol.Text = "anwenden"
        '
        'InputLabel21
        '
        Me.InputLabel21.Name = "InputLabel21"
        Me.InputLabel21.Text = "Farbe"
        Me.InputLabel21.Width = 50
        '
        'inpbutSymbolOutlineColor
        '
        Me.inpbutSymbolOutlineColor.Name = "inpbutSymbolOutlineColor"
        Me.inpbutSymbolOutlineColor.Text = "..."
        '
        'InputLabel22
        '
        Me.InputLabel22.Name = "InputLabel22"
        Me.InputLabel22.Text = "Stiftdicke"
        Me.InputLabel22.Width = 50
        '
        'inpbutSymbolOutlineWidth
        '
        Me.inpbutSymbolOutlineWidth.Name = "inpbutSymbolOutlineWidth"
        Me.inpbutSymbolOutlineWidth.Text = "..."
        '
        'InputLabel23
        '
        Me.InputLabel23.Name = "InputLabel23"
        Me.InputLabel23.Text = "Linienart"
        Me.InputLabel23.Width = 50
        '
        'inpbutSymbolLineDash
        '
        Me.inpbutSymbolLineDash.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutSymbolLineDash.Name = "inpbutSymbolLineDash"
        Me.inpbutSymbolLineDash.Text = "..."
        '
        'InputLabel27
        '
        Me.InputLabel27.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel27.Name = "InputLabel27"
        '
        'inpimgSymbolOutline
        '
        Me.inpimgSymbolOutline.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgSymbolOutline.Height = 30
        Me.inpimgSymbolOutline.Name = "inpimgSymbolOutline"
        Me.inpimgSymbolOutline.Width = 100
        '
        'panPictureDesign
        '
        Me.panPictureDesign.Controls.Add(Me.inppanPicture)
        Me.panPictureDesign.Height = 737
        Me.panPictureDesign.KeepRelativeSize = False
        Me.panPictureDesign.Location = New System.Drawing.Point(0, 639)
        Me.panPictureDesign.Name = "panPictureDesign"
        Me.panPictureDesign.Size = New System.Drawing.Size(560, 716)
        Me.panPictureDesign.TabIndex = 1
        Me.panPictureDesign.Text = "Bildgestaltung"
        Me.panPictureDesign.Width = 560
        '
        'inppanPicture
        '
        Me.inppanPicture.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanPicture.DesignScaleFactor = 1.5!
        Me.inppanPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanPicture.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader2)
        Me.inppanPicture.Items.Add(Me.inpchkShowPicture)
        Me.inppanPicture.Items.Add(Me.InputLabel38)
        Me.inppanPicture.Items.Add(Me.inpbutPictureSelect)
        Me.inppanPicture.Items.Add(Me.InputLabel40)
        Me.inppanPicture.Items.Add(Me.inptxtPictureFilename)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader5)
        Me.inppanPicture.Items.Add(Me.InputLabel31)
        Me.inppanPicture.Items.Add(Me.InputLabel33)
        Me.inppanPicture.Items.Add(Me.inpnumPictureSizeX)
        Me.inppanPicture.Items.Add(Me.InputLabel32)
        Me.inppanPicture.Items.Add(Me.inpnumPictureSizeY)
        Me.inppanPicture.Items.Add(Me.inpbutPictureKeepRatio)
        Me.inppanPicture.Items.Add(Me.inpchkPictureKeepRatio)
        Me.inppanPicture.Items.Add(Me.inpbutPictureResetSize)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader15)
        Me.inppanPicture.Items.Add(Me.InputLabel34)
        Me.inppanPicture.Items.Add(Me.InputLabel35)
        Me.inppanPicture.Items.Add(Me.inpnumPictureShiftX)
        Me.inppanPicture.Items.Add(Me.InputLabel36)
        Me.inppanPicture.Items.Add(Me.inpnumPictureShiftY)
        Me.inppanPicture.Items.Add(Me.inpbutPictureResetShift)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader16)
        Me.inppanPicture.Items.Add(Me.InputLabel39)
        Me.inppanPicture.Items.Add(Me.inpnumPictureRotation)
        Me.inppanPicture.Items.Add(Me.inpbutPictureResetRotation)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader14)
        Me.inppanPicture.Items.Add(Me.inpchkApplyTransparency)
        Me.inppanPicture.Items.Add(Me.InputLabel37)
        Me.inppanPicture.Items.Add(Me.inpbutTransparentColor)
        Me.inppanPicture.Items.Add(Me.InputLabel41)
        Me.inppanPicture.Items.Add(Me.inpimgTransparentColor)
        Me.inppanPicture.Items.Add(Me.InputGroupHeader17)
        Me.inppanPicture.Items.Add(Me.inpchkPictureDoOutline)
        Me.inppanPicture.Items.Add(Me.InputLabel42)
        Me.inppanPicture.Items.Add(Me.inpbutPictureOutlineColor)
        Me.inppanPicture.Items.Add(Me.InputLabel43)
        Me.inppanPicture.Items.Add(Me.inpbutPictureOutlineWidth)
        Me.inppanPicture.Items.Add(Me.InputLabel44)
        Me.inppanPicture.Items.Add(Me.inpbutPictureOutlineDrawStyle)
        Me.inppanPicture.Items.Add(Me.inpimgPictureOutline)
        Me.inppanPicture.Location = New System.Drawing.Point(0, 0)
        Me.inppanPicture.Name = "inppanPicture"
        Me.inppanPicture.Size = New System.Drawing.Size(560, 716)
        Me.inppanPicture.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanPicture, "(default)")
        Me.inppanPicture.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Bild"
        '
        'inpchkShowPicture
        '
        Me.inpchkShowPicture.Name = "inpchkShowPicture"
        Me.inpchkShowPicture.Text = "anwenden"
        '
        'InputLabel38
        '
        Me.InputLabel38.Name = "InputLabel38"
        Me.InputLabel38.Text = "Datei"
        Me.InputLabel38.Width = 38
        '
        'inpbutPictureSelect
        '
        Me.inpbutPictureSelect.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutPictureSelect.Name = "inpbutPictureSelect"
        Me.inpbutPictureSelect.Text = "..."
        '
        'InputLabel40
        '
        Me.InputLabel40.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel40.Name = "InputLabel40"
        '
        'inptxtPictureFilename
        '
        Me.inptxtPictureFilename.Name = "inptxtPictureFilename"
        Me.inptxtPictureFilename.ReadOnly = True
        Me.inptxtPictureFilename.Width = 150
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Größe"
        '
        'InputLabel31
        '
        Me.InputLabel31.Name = "InputLabel31"
        Me.InputLabel31.Width = 38
        '
        'InputLabel33
        '
        Me.InputLabel33.Name = "InputLabel33"
        Me.InputLabel33.Text = "X"
        Me.InputLabel33.Width = 10
        '
        'inpnumPictureSizeX
        '
        Me.inpnumPictureSizeX.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPictureSizeX.CurrencySymbol = "px"
        Me.inpnumPictureSizeX.DecimalPlaces = 0
        Me.inpnumPictureSizeX.Format = "c"
        Me.inpnumPictureSizeX.Maximum = New Decimal(New Integer() {1500, 0, 0, 0})
        Me.inpnumPictureSizeX.Name = "inpnumPictureSizeX"
        Me.inpnumPictureSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumPictureSizeX.Width = 60
        '
        'InputLabel32
        '
        Me.InputLabel32.Name = "InputLabel32"
        Me.InputLabel32.Text = "Y"
        '
        'inpnumPictureSizeY
        '
        Me.inpnumPictureSizeY.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPictureSizeY.CurrencySymbol = "px"
        Me.inpnumPictureSizeY.DecimalPlaces = 0
        Me.inpnumPictureSizeY.Format = "c"
        Me.inpnumPictureSizeY.Maximum = New Decimal(New Integer() {1500, 0, 0, 0})
        Me.inpnumPictureSizeY.Name = "inpnumPictureSizeY"
        Me.inpnumPictureSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumPictureSizeY.Width = 60
        '
        'inpbutPictureKeepRatio
        '
        Me.inpbutPictureKeepRatio.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutPictureKeepRatio.Name = "inpbutPictureKeepRatio"
        '
        'inpchkPictureKeepRatio
        '
        Me.inpchkPictureKeepRatio.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkPictureKeepRatio.Name = "inpchkPictureKeepRatio"
        Me.inpchkPictureKeepRatio.Visibility = C1.Win.C1InputPanel.Visibility.Collapsed
        '
        'inpbutPictureResetSize
        '
        Me.inpbutPictureResetSize.Image = CType(resources.GetObject("inpbutPictureResetSize.Image"), System.Drawing.Image)
        Me.inpbutPictureResetSize.Name = "inpbutPictureResetSize"
        '
        'InputGroupHeader15
        '
        Me.InputGroupHeader15.Name = "InputGroupHeader15"
        Me.InputGroupHeader15.Text = "Verschiebung"
        '
        'InputLabel34
        '
        Me.InputLabel34.Name = "InputLabel34"
        Me.InputLabel34.Width = 38
        '
        'InputLabel35
        '
        Me.InputLabel35.Name = "InputLabel35"
        Me.InputLabel35.Text = "X"
        '
        'inpnumPictureShiftX
        '
        Me.inpnumPictureShiftX.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPictureShiftX.CurrencySymbol = "px"
        Me.inpnumPictureShiftX.DecimalPlaces = 0
        Me.inpnumPictureShiftX.Format = "c"
        Me.inpnumPictureShiftX.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.inpnumPictureShiftX.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.inpnumPictureShiftX.Name = "inpnumPictureShiftX"
        Me.inpnumPictureShiftX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumPictureShiftX.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumPictureShiftX.Width = 60
        '
        'InputLabel36
        '
        Me.InputLabel36.Name = "InputLabel36"
        Me.InputLabel36.Text = "Y"
        '
        'inpnumPictureShiftY
        '
        Me.inpnumPictureShiftY.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPictureShiftY.CurrencySymbol = "px"
        Me.inpnumPictureShiftY.DecimalPlaces = 0
        Me.inpnumPictureShiftY.Format = "c"
        Me.inpnumPictureShiftY.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.inpnumPictureShiftY.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.inpnumPictureShiftY.Name = "inpnumPictureShiftY"
        Me.inpnumPictureShiftY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumPictureShiftY.Width = 60
        '
        'inpbutPictureResetShift
        '
        Me.inpbutPictureResetShift.Image = CType(resources.GetObject("inpbutPictureResetShift.Image"), System.Drawing.Image)
        Me.inpbutPictureResetShift.Name = "inpbutPictureResetShift"
        '
        'InputGroupHeader16
        '
        Me.InputGroupHeader16.Name = "InputGroupHeader16"
        Me.InputGroupHeader16.Text = "Drehung"
        '
        'InputLabel39
        '
        Me.InputLabel39.Name = "InputLabel39"
        Me.InputLabel39.Text = "Winkel"
        Me.InputLabel39.Width = 50
        '
        'inpnumPictureRotation
        '
        Me.inpnumPictureRotation.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPictureRotation.CurrencySymbol = "°"
        Me.inpnumPictureRotation.DecimalPlaces = 0
        Me.inpnumPictureRotation.Format = "c"
        Me.inpnumPictureRotation.Maximum = New Decimal(New Integer() {359, 0, 0, 0})
        Me.inpnumPictureRotation.Minimum = New Decimal(New Integer() {359, 0, 0, -2147483648})
        Me.inpnumPictureRotation.Name = "inpnumPictureRotation"
        Me.inpnumPictureRotation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumPictureRotation.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.inpnumPictureRotation.Width = 60
        '
        'inpbutPictureResetRotation
        '
        Me.inpbutPictureResetRotation.Image = CType(resources.GetObject("inpbutPictureResetRotation.Image"), System.Drawing.Image)
        Me.inpbutPictureResetRotation.Name = "inpbutPictureResetRotation"
        '
        'InputGroupHeader14
        '
        Me.InputGroupHeader14.Name = "InputGroupHeader14"
        Me.InputGroupHeader14.Text = "Transparenz"
        '
        'inpchkApplyTransparency
        '
        Me.inpchkApplyTransparency.Name = "inpchkApplyTransparency"
        Me.inpchkApplyTransparency.Text = "anwenden"
        '
        'InputLabel37
        '
        Me.InputLabel37.Name = "InputLabel37"
        Me.InputLabel37.Text = "Farbe"
        Me.InputLabel37.Width = 50
        '
        'inpbutTransparentColor
        '
        Me.inpbutTransparentColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutTransparentColor.Name = "inpbutTransparentColor"
        Me.inpbutTransparentColor.Text = "..."
        '
        'InputLabel41
        '
        Me.InputLabel41.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel41.Name = "InputLabel41"
        '
        'inpimgTransparentColor
        '
        Me.inpimgTransparentColor.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgTransparentColor.Height = 40
        Me.inpimgTransparentColor.Name = "inpimgTransparentColor"
        Me.inpimgTransparentColor.Width = 100
        '
        'InputGroupHeader17
        '
        Me.InputGroupHeader17.Name = "InputGroupHeader17"
        Me.InputGroupHeader17.Text = "Umrandung"
        '
        'inpchkPictureDoOutline
        '
        Me.inpchkPictureDoOutline.Name = "inpchkPictureDoOutline"
        Me.inpchkPictureDoOutline.Text = "anwenden"
        '
        'InputLabel42
        '
        Me.InputLabel42.Name = "InputLabel42"
        Me.InputLabel42.Text = "Farbe"
        Me.InputLabel42.Width = 50
        '
        'inpbutPictureOutlineColor
        '
        Me.inpbutPictureOutlineColor.Name = "inpbutPictureOutlineColor"
        Me.inpbutPictureOutlineColor.Text = "..."
        '
        'InputLabel43
        '
        Me.InputLabel43.Name = "InputLabel43"
        Me.InputLabel43.Text = "Stiftdicke"
        Me.InputLabel43.Width = 50
        '
        'inpbutPictureOutlineWidth
        '
        Me.inpbutPictureOutlineWidth.Name = "inpbutPictureOutlineWidth"
        Me.inpbutPictureOutlineWidth.Text = "..."
        '
        'InputLabel44
        '
        Me.InputLabel44.Name = "InputLabel44"
        Me.InputLabel44.Text = "Linienart"
        Me.InputLabel44.Width = 50
        '
        'inpbutPictureOutlineDrawStyle
        '
        Me.inpbutPictureOutlineDrawStyle.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpbutPictureOutlineDrawStyle.Name = "inpbutPictureOutlineDrawStyle"
        Me.inpbutPictureOutlineDrawStyle.Text = "..."
        '
        'inpimgPictureOutline
        '
        Me.inpimgPictureOutline.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpimgPictureOutline.Height = 30
        Me.inpimgPictureOutline.Name = "inpimgPictureOutline"
        Me.inpimgPictureOutline.Width = 100
        '
        'grdFont1
        '
        Me.grdFont1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdFont1.AllowEditing = False
        Me.grdFont1.BackColor = System.Drawing.Color.White
        Me.grdFont1.ColumnInfo = "10,1,0,0,0,140,Columns:"
        Me.grdFont1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdFont1.ForeColor = System.Drawing.Color.Black
        Me.grdFont1.Location = New System.Drawing.Point(0, 0)
        Me.grdFont1.Name = "grdFont1"
        Me.grdFont1.Rows.DefaultSize = 25
        Me.grdFont1.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdFont1.Size = New System.Drawing.Size(1314, 595)
        Me.grdFont1.StyleInfo = resources.GetString("grdFont1.StyleInfo")
        Me.grdFont1.TabIndex = 3
        Me.ThemeController.SetTheme(Me.grdFont1, "(default)")
        Me.grdFont1.Tree.LineColor = System.Drawing.Color.Black
        '
        'grdFont2
        '
        Me.grdFont2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdFont2.AllowEditing = False
        Me.grdFont2.BackColor = System.Drawing.Color.White
        Me.grdFont2.ColumnInfo = "10,1,0,0,0,140,Columns:"
        Me.grdFont2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFont2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdFont2.ForeColor = System.Drawing.Color.Black
        Me.grdFont2.Location = New System.Drawing.Point(0, 0)
        Me.grdFont2.Name = "grdFont2"
        Me.grdFont2.Rows.DefaultSize = 25
        Me.grdFont2.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdFont2.Size = New System.Drawing.Size(1314, 595)
        Me.grdFont2.StyleInfo = resources.GetString("grdFont2.StyleInfo")
        Me.grdFont2.TabIndex = 3
        Me.ThemeController.SetTheme(Me.grdFont2, "(default)")
        Me.grdFont2.Tree.LineColor = System.Drawing.Color.Black
        '
        'InputRadioButton1
        '
        Me.InputRadioButton1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputRadioButton1.GroupName = "Font"
        Me.InputRadioButton1.Name = "InputRadioButton1"
        Me.InputRadioButton1.Text = "installierte Fonts"
        '
        'InputRadioButton2
        '
        Me.InputRadioButton2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InputRadioButton2.Checked = True
        Me.InputRadioButton2.GroupName = "Font"
        Me.InputRadioButton2.Name = "InputRadioButton2"
        Me.InputRadioButton2.Text = "alle Fonts"
        '
        'InputRadioButton3
        '
        Me.InputRadioButton3.GroupName = "Font"
        Me.InputRadioButton3.Name = "InputRadioButton3"
        Me.InputRadioButton3.Text = "Spezielle Fonts"
        '
        'MapLabelEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1292, 1355)
        Me.Controls.Add(Me.conMain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(120, 56, 120, 56)
        Me.Name = "MapLabelEditor"
        Me.Text = "FontEditor"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panBox.ResumeLayout(False)
        CType(Me.conTextbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conTextbox.ResumeLayout(False)
        Me.panLabelbox.ResumeLayout(False)
        CType(Me.inppanLabelbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTextDesign.ResumeLayout(False)
        CType(Me.inppanText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inppanBoxtext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSymbol.ResumeLayout(False)
        CType(Me.conSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conSymbol.ResumeLayout(False)
        Me.panSymbolDesign.ResumeLayout(False)
        CType(Me.inppanSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPictureDesign.ResumeLayout(False)
        CType(Me.inppanPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFont1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFont2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
