Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OSMMapSettingsEditor
    Inherits ccBaseRibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OSMMapSettingsEditor))
        Dim MapLabeling1 As Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panCombos = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panGmap = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanThemes = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputHtmlLabel1 = New C1.Win.C1InputPanel.InputHtmlLabel()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFileOrFolder = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpbutFile = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutFolder = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutReadMap = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutHelpOnOSM = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkFrameOSMDataVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpbutFrameOSM = New C1.Win.C1InputPanel.InputButton()
        Me.inpchkFrameMapZoomVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpbutFrameZoom = New C1.Win.C1InputPanel.InputButton()
        Me.inpchkOSMThemeVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpbutTheme = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLatitudeUR = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpnumLongitudeLL = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpbutMap = New C1.Win.C1InputPanel.InputButton()
        Me.inpnumLongitudeUR = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLatitudeLL = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptNorthArrowNone = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptNorthArrowUL = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptNorthArrowLL = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptNorthArrowUR = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptNorthArrowLR = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblLongitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLongitude = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblLatitude = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLatitude = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inptxtMapHelp = New C1.Win.C1InputPanel.InputTextBox()
        Me.panThemesettings = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conProperties = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panTable = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdThemes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panCurrentTheme = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inpanThemeSetting = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpThemeHeader = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpImgExample = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutDrawStyleEdit = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutExportTheme = New C1.Win.C1InputPanel.InputButton()
        Me.panOSMMap = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.gmapOSMTileMap = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panCombos.SuspendLayout()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainer1.SuspendLayout()
        Me.panGmap.SuspendLayout()
        CType(Me.inppanThemes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panThemesettings.SuspendLayout()
        CType(Me.conProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conProperties.SuspendLayout()
        Me.panTable.SuspendLayout()
        CType(Me.grdThemes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCurrentTheme.SuspendLayout()
        CType(Me.inpanThemeSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panOSMMap.SuspendLayout()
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
        Me.conMain.HeaderHeight = 27
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 0)
        Me.conMain.Margin = New System.Windows.Forms.Padding(4)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panCombos)
        Me.conMain.Panels.Add(Me.panThemesettings)
        Me.conMain.Panels.Add(Me.panOSMMap)
        Me.conMain.Size = New System.Drawing.Size(1650, 987)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.SplitterWidth = 6
        Me.conMain.TabIndex = 1
        Me.conMain.UseParentVisualStyle = False
        '
        'panCombos
        '
        Me.panCombos.Controls.Add(Me.C1SplitContainer1)
        Me.panCombos.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panCombos.Height = 987
        Me.panCombos.KeepRelativeSize = False
        Me.panCombos.Location = New System.Drawing.Point(0, 27)
        Me.panCombos.MinHeight = 480
        Me.panCombos.MinWidth = 450
        Me.panCombos.Name = "panCombos"
        Me.panCombos.Resizable = False
        Me.panCombos.Size = New System.Drawing.Size(675, 960)
        Me.panCombos.SizeRatio = 40.736R
        Me.panCombos.TabIndex = 0
        Me.panCombos.Text = "Einstellungen"
        Me.panCombos.Width = 675
        '
        'C1SplitContainer1
        '
        Me.C1SplitContainer1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.C1SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.C1SplitContainer1.CollapsingAreaColor = System.Drawing.Color.White
        Me.C1SplitContainer1.CollapsingCueColor = System.Drawing.Color.Black
        Me.C1SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainer1.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.C1SplitContainer1.ForeColor = System.Drawing.Color.Black
        Me.C1SplitContainer1.HeaderForeColor = System.Drawing.Color.Black
        Me.C1SplitContainer1.HeaderHeight = 27
        Me.C1SplitContainer1.HeaderLineWidth = 1
        Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.C1SplitContainer1.Panels.Add(Me.panGmap)
        Me.C1SplitContainer1.Size = New System.Drawing.Size(675, 960)
        Me.C1SplitContainer1.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.C1SplitContainer1.SplitterMovingColor = System.Drawing.Color.Black
        Me.C1SplitContainer1.TabIndex = 2
        Me.ThemeController.SetTheme(Me.C1SplitContainer1, "(default)")
        Me.C1SplitContainer1.UseParentVisualStyle = False
        '
        'panGmap
        '
        Me.panGmap.Controls.Add(Me.inppanThemes)
        Me.panGmap.Height = 960
        Me.panGmap.Location = New System.Drawing.Point(0, 0)
        Me.panGmap.MinHeight = 429
        Me.panGmap.MinWidth = 34
        Me.panGmap.Name = "panGmap"
        Me.panGmap.Resizable = False
        Me.panGmap.Size = New System.Drawing.Size(675, 960)
        Me.panGmap.SizeRatio = 1.0R
        Me.panGmap.TabIndex = 1
        Me.panGmap.Width = 675
        '
        'inppanThemes
        '
        Me.inppanThemes.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanThemes.DesignScaleFactor = CType(1.5!, Single)
        Me.inppanThemes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanThemes.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader1)
        Me.inppanThemes.Items.Add(Me.InputHtmlLabel1)
        Me.inppanThemes.Items.Add(Me.InputSeparator1)
        Me.inppanThemes.Items.Add(Me.InputLabel1)
        Me.inppanThemes.Items.Add(Me.inptxtFileOrFolder)
        Me.inppanThemes.Items.Add(Me.inpbutFile)
        Me.inppanThemes.Items.Add(Me.inpbutFolder)
        Me.inppanThemes.Items.Add(Me.inpbutReadMap)
        Me.inppanThemes.Items.Add(Me.inpbutHelpOnOSM)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader2)
        Me.inppanThemes.Items.Add(Me.inpchkFrameOSMDataVisible)
        Me.inppanThemes.Items.Add(Me.inpbutFrameOSM)
        Me.inppanThemes.Items.Add(Me.inpchkFrameMapZoomVisible)
        Me.inppanThemes.Items.Add(Me.inpbutFrameZoom)
        Me.inppanThemes.Items.Add(Me.inpchkOSMThemeVisible)
        Me.inppanThemes.Items.Add(Me.inpbutTheme)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader3)
        Me.inppanThemes.Items.Add(Me.InputLabel8)
        Me.inppanThemes.Items.Add(Me.inpnumLatitudeUR)
        Me.inppanThemes.Items.Add(Me.inpnumLongitudeLL)
        Me.inppanThemes.Items.Add(Me.inpbutMap)
        Me.inppanThemes.Items.Add(Me.inpnumLongitudeUR)
        Me.inppanThemes.Items.Add(Me.InputLabel5)
        Me.inppanThemes.Items.Add(Me.inpnumLatitudeLL)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader5)
        Me.inppanThemes.Items.Add(Me.inpoptNorthArrowNone)
        Me.inppanThemes.Items.Add(Me.inpoptNorthArrowUL)
        Me.inppanThemes.Items.Add(Me.inpoptNorthArrowLL)
        Me.inppanThemes.Items.Add(Me.inpoptNorthArrowUR)
        Me.inppanThemes.Items.Add(Me.inpoptNorthArrowLR)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader7)
        Me.inppanThemes.Items.Add(Me.inplblLongitude)
        Me.inppanThemes.Items.Add(Me.inptxtLongitude)
        Me.inppanThemes.Items.Add(Me.inplblLatitude)
        Me.inppanThemes.Items.Add(Me.inptxtLatitude)
        Me.inppanThemes.Items.Add(Me.InputGroupHeader8)
        Me.inppanThemes.Items.Add(Me.inptxtMapHelp)
        Me.inppanThemes.Location = New System.Drawing.Point(0, 0)
        Me.inppanThemes.Margin = New System.Windows.Forms.Padding(4)
        Me.inppanThemes.Name = "inppanThemes"
        Me.inppanThemes.Size = New System.Drawing.Size(675, 960)
        Me.inppanThemes.TabIndex = 3
        Me.ThemeController.SetTheme(Me.inppanThemes, "(default)")
        Me.inppanThemes.ToolTipSettings.BackgroundGradient = C1.Win.C1InputPanel.ToolTipGradient.Horizontal
        Me.inppanThemes.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Quelle der OpenstreetMap Karte"
        '
        'InputHtmlLabel1
        '
        Me.InputHtmlLabel1.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.InputHtmlLabel1.Name = "InputHtmlLabel1"
        Me.InputHtmlLabel1.Text = "<a href=""https://www.openstreetmap.org/copyright"">© CopyRight OpenStreetMap Contr" & _
    "ibutors</a>"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Name = "InputSeparator1"
        Me.InputSeparator1.Width = 270
        '
        'InputLabel1
        '
        Me.InputLabel1.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Datei oder Verzeichnis"
        Me.InputLabel1.Width = 159
        '
        'inptxtFileOrFolder
        '
        Me.inptxtFileOrFolder.Height = 46
        Me.inptxtFileOrFolder.Multiline = True
        Me.inptxtFileOrFolder.Name = "inptxtFileOrFolder"
        Me.inptxtFileOrFolder.ReadOnly = True
        Me.inptxtFileOrFolder.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inptxtFileOrFolder.Width = 250
        '
        'inpbutFile
        '
        Me.inpbutFile.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutFile.Image = Global.Elribex.Foundation.Controls.COne.Cartographics.My.Resources.Resources.File_S
        Me.inpbutFile.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Far
        Me.inpbutFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.inpbutFile.Name = "inpbutFile"
        Me.inpbutFile.Text = "Datei ..."
        Me.inpbutFile.Width = 123
        '
        'inpbutFolder
        '
        Me.inpbutFolder.Image = Global.Elribex.Foundation.Controls.COne.Cartographics.My.Resources.Resources.Folder_S
        Me.inpbutFolder.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Far
        Me.inpbutFolder.Name = "inpbutFolder"
        Me.inpbutFolder.Text = "Verzeichnis ..."
        Me.inpbutFolder.Width = 123
        '
        'inpbutReadMap
        '
        Me.inpbutReadMap.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutReadMap.Name = "inpbutReadMap"
        Me.inpbutReadMap.Text = "OSM-Datei(en) lesen"
        Me.inpbutReadMap.Width = 123
        '
        'inpbutHelpOnOSM
        '
        Me.inpbutHelpOnOSM.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutHelpOnOSM.Image = Global.Elribex.Foundation.Controls.COne.Cartographics.My.Resources.Resources.Help_S
        Me.inpbutHelpOnOSM.ImageAlign = C1.Win.C1InputPanel.InputImageAlignment.Far
        Me.inpbutHelpOnOSM.Name = "inpbutHelpOnOSM"
        Me.inpbutHelpOnOSM.Text = "Hilfe zu OSM"
        Me.inpbutHelpOnOSM.Width = 123
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Anzeige in der Karte"
        '
        'inpchkFrameOSMDataVisible
        '
        Me.inpchkFrameOSMDataVisible.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpchkFrameOSMDataVisible.Name = "inpchkFrameOSMDataVisible"
        Me.inpchkFrameOSMDataVisible.Text = "Rahmen der OSM-Datei(en) anzeigen"
        Me.inpchkFrameOSMDataVisible.Width = 220
        '
        'inpbutFrameOSM
        '
        Me.inpbutFrameOSM.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutFrameOSM.Name = "inpbutFrameOSM"
        Me.inpbutFrameOSM.Text = "..."
        '
        'inpchkFrameMapZoomVisible
        '
        Me.inpchkFrameMapZoomVisible.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpchkFrameMapZoomVisible.Name = "inpchkFrameMapZoomVisible"
        Me.inpchkFrameMapZoomVisible.Text = "Rechteck Kartenausschnitts anzeigen"
        Me.inpchkFrameMapZoomVisible.Width = 220
        '
        'inpbutFrameZoom
        '
        Me.inpbutFrameZoom.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutFrameZoom.Name = "inpbutFrameZoom"
        Me.inpbutFrameZoom.Text = "..."
        '
        'inpchkOSMThemeVisible
        '
        Me.inpchkOSMThemeVisible.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpchkOSMThemeVisible.Name = "inpchkOSMThemeVisible"
        Me.inpchkOSMThemeVisible.Text = "das ausgewählte Thema anzeigen"
        Me.inpchkOSMThemeVisible.Width = 220
        '
        'inpbutTheme
        '
        Me.inpbutTheme.Name = "inpbutTheme"
        Me.inpbutTheme.Text = "..."
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Kartenausschnitt"
        '
        'InputLabel8
        '
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "8"
        Me.InputLabel8.Visibility = C1.Win.C1InputPanel.Visibility.Invisible
        Me.InputLabel8.Width = 70
        '
        'inpnumLatitudeUR
        '
        Me.inpnumLatitudeUR.CurrencySymbol = "°"
        Me.inpnumLatitudeUR.DecimalPlaces = 6
        Me.inpnumLatitudeUR.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.inpnumLatitudeUR.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.inpnumLatitudeUR.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.inpnumLatitudeUR.Name = "inpnumLatitudeUR"
        Me.inpnumLatitudeUR.OutOfRangeErrorText = "'{0}' ist außerhalb des Winkelbereichs: [{1}, {2}]"
        Me.inpnumLatitudeUR.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'inpnumLongitudeLL
        '
        Me.inpnumLongitudeLL.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumLongitudeLL.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.inpnumLongitudeLL.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.inpnumLongitudeLL.Name = "inpnumLongitudeLL"
        Me.inpnumLongitudeLL.OutOfRangeErrorText = "'{0}' ist außerhalb des Winkelbereichs: [{1}, {2}]"
        Me.inpnumLongitudeLL.Value = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.inpnumLongitudeLL.Width = 96
        '
        'inpbutMap
        '
        Me.inpbutMap.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutMap.Height = 50
        Me.inpbutMap.Image = Global.Elribex.Foundation.Controls.COne.Cartographics.My.Resources.Resources.World_L
        Me.inpbutMap.ImageScaling = C1.Win.C1InputPanel.InputImageScaling.Fit
        Me.inpbutMap.Name = "inpbutMap"
        Me.inpbutMap.Width = 50
        '
        'inpnumLongitudeUR
        '
        Me.inpnumLongitudeUR.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.inpnumLongitudeUR.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.inpnumLongitudeUR.Name = "inpnumLongitudeUR"
        Me.inpnumLongitudeUR.OutOfRangeErrorText = "'{0}' ist außerhalb des Winkelbereichs: [{1}, {2}]"
        Me.inpnumLongitudeUR.Value = New Decimal(New Integer() {40, 0, 0, 0})
        Me.inpnumLongitudeUR.Width = 96
        '
        'InputLabel5
        '
        Me.InputLabel5.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Breite"
        Me.InputLabel5.Visibility = C1.Win.C1InputPanel.Visibility.Invisible
        Me.InputLabel5.Width = 70
        Me.InputLabel5.WordWrap = False
        '
        'inpnumLatitudeLL
        '
        Me.inpnumLatitudeLL.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.inpnumLatitudeLL.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.inpnumLatitudeLL.Name = "inpnumLatitudeLL"
        Me.inpnumLatitudeLL.OutOfRangeErrorText = "'{0}' ist außerhalb des Winkelbereichs: [{1}, {2}]"
        Me.inpnumLatitudeLL.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Collapsed = True
        Me.InputGroupHeader5.Collapsible = True
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Nordpfeil"
        '
        'inpoptNorthArrowNone
        '
        Me.inpoptNorthArrowNone.GroupName = "Pos"
        Me.inpoptNorthArrowNone.Name = "inpoptNorthArrowNone"
        Me.inpoptNorthArrowNone.Text = "keinen Nordpfeil anzeigen"
        '
        'inpoptNorthArrowUL
        '
        Me.inpoptNorthArrowUL.GroupName = "Pos"
        Me.inpoptNorthArrowUL.Name = "inpoptNorthArrowUL"
        Me.inpoptNorthArrowUL.Text = "links oben"
        '
        'inpoptNorthArrowLL
        '
        Me.inpoptNorthArrowLL.GroupName = "Pos"
        Me.inpoptNorthArrowLL.Name = "inpoptNorthArrowLL"
        Me.inpoptNorthArrowLL.Text = "links unten"
        '
        'inpoptNorthArrowUR
        '
        Me.inpoptNorthArrowUR.GroupName = "Pos"
        Me.inpoptNorthArrowUR.Name = "inpoptNorthArrowUR"
        Me.inpoptNorthArrowUR.Text = "rechts oben"
        '
        'inpoptNorthArrowLR
        '
        Me.inpoptNorthArrowLR.GroupName = "Pos"
        Me.inpoptNorthArrowLR.Name = "inpoptNorthArrowLR"
        Me.inpoptNorthArrowLR.Text = "rechts unten"
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Koordinate unter dem Mauszeiger der Karte"
        '
        'inplblLongitude
        '
        Me.inplblLongitude.Name = "inplblLongitude"
        Me.inplblLongitude.Text = "geographische Länge"
        '
        'inptxtLongitude
        '
        Me.inptxtLongitude.Name = "inptxtLongitude"
        Me.inptxtLongitude.ReadOnly = True
        '
        'inplblLatitude
        '
        Me.inplblLatitude.Name = "inplblLatitude"
        Me.inplblLatitude.Text = "geographische Breite"
        '
        'inptxtLatitude
        '
        Me.inptxtLatitude.Name = "inptxtLatitude"
        Me.inptxtLatitude.ReadOnly = True
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Collapsed = True
        Me.InputGroupHeader8.Collapsible = True
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Bedienhinweise für die Karte"
        '
        'inptxtMapHelp
        '
        Me.inptxtMapHelp.Height = 61
        Me.inptxtMapHelp.Multiline = True
        Me.inptxtMapHelp.Name = "inptxtMapHelp"
        Me.inptxtMapHelp.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Spread
        Me.inptxtMapHelp.Width = 243
        '
        'panThemesettings
        '
        Me.panThemesettings.Controls.Add(Me.conProperties)
        Me.panThemesettings.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panThemesettings.Height = 987
        Me.panThemesettings.KeepRelativeSize = False
        Me.panThemesettings.Location = New System.Drawing.Point(676, 27)
        Me.panThemesettings.MinHeight = 540
        Me.panThemesettings.MinWidth = 385
        Me.panThemesettings.Name = "panThemesettings"
        Me.panThemesettings.Resizable = False
        Me.panThemesettings.Size = New System.Drawing.Size(579, 960)
        Me.panThemesettings.SizeRatio = 59.021R
        Me.panThemesettings.TabIndex = 1
        Me.panThemesettings.Text = "Einstellungen für ein Kartenthema"
        Me.panThemesettings.Width = 579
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
        Me.conProperties.Panels.Add(Me.panTable)
        Me.conProperties.Panels.Add(Me.panCurrentTheme)
        Me.conProperties.Size = New System.Drawing.Size(579, 960)
        Me.conProperties.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conProperties.SplitterMovingColor = System.Drawing.Color.Black
        Me.conProperties.TabIndex = 2
        Me.ThemeController.SetTheme(Me.conProperties, "(default)")
        Me.conProperties.UseParentVisualStyle = False
        '
        'panTable
        '
        Me.panTable.Controls.Add(Me.grdThemes)
        Me.panTable.Height = 514
        Me.panTable.KeepRelativeSize = False
        Me.panTable.Location = New System.Drawing.Point(0, 0)
        Me.panTable.MinHeight = 343
        Me.panTable.MinWidth = 34
        Me.panTable.Name = "panTable"
        Me.panTable.Resizable = False
        Me.panTable.Size = New System.Drawing.Size(579, 514)
        Me.panTable.SizeRatio = 53.597R
        Me.panTable.TabIndex = 0
        Me.panTable.Width = 579
        '
        'grdThemes
        '
        Me.grdThemes.BackColor = System.Drawing.Color.White
        Me.grdThemes.ColumnInfo = "10,1,0,0,0,140,Columns:"
        Me.grdThemes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdThemes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdThemes.ForeColor = System.Drawing.Color.Black
        Me.grdThemes.Location = New System.Drawing.Point(0, 0)
        Me.grdThemes.Name = "grdThemes"
        Me.grdThemes.Rows.DefaultSize = 25
        Me.grdThemes.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdThemes.Size = New System.Drawing.Size(579, 514)
        Me.grdThemes.StyleInfo = resources.GetString("grdThemes.StyleInfo")
        Me.grdThemes.TabIndex = 2
        Me.ThemeController.SetTheme(Me.grdThemes, "(default)")
        Me.grdThemes.Tree.LineColor = System.Drawing.Color.Black
        '
        'panCurrentTheme
        '
        Me.panCurrentTheme.Controls.Add(Me.inpanThemeSetting)
        Me.panCurrentTheme.Height = 445
        Me.panCurrentTheme.Location = New System.Drawing.Point(0, 515)
        Me.panCurrentTheme.MinHeight = 34
        Me.panCurrentTheme.MinWidth = 34
        Me.panCurrentTheme.Name = "panCurrentTheme"
        Me.panCurrentTheme.Size = New System.Drawing.Size(579, 445)
        Me.panCurrentTheme.TabIndex = 1
        Me.panCurrentTheme.Width = 579
        '
        'inpanThemeSetting
        '
        Me.inpanThemeSetting.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpanThemeSetting.DesignScaleFactor = CType(1.5!, Single)
        Me.inpanThemeSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inpanThemeSetting.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inpanThemeSetting.Items.Add(Me.inpgrpThemeHeader)
        Me.inpanThemeSetting.Items.Add(Me.inpchkVisible)
        Me.inpanThemeSetting.Items.Add(Me.InputGroupHeader4)
        Me.inpanThemeSetting.Items.Add(Me.inpImgExample)
        Me.inpanThemeSetting.Items.Add(Me.inpbutDrawStyleEdit)
        Me.inpanThemeSetting.Items.Add(Me.InputGroupHeader6)
        Me.inpanThemeSetting.Items.Add(Me.inpbutExportTheme)
        Me.inpanThemeSetting.Location = New System.Drawing.Point(0, 0)
        Me.inpanThemeSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.inpanThemeSetting.Name = "inpanThemeSetting"
        Me.inpanThemeSetting.Size = New System.Drawing.Size(579, 445)
        Me.inpanThemeSetting.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inpanThemeSetting, "(default)")
        Me.inpanThemeSetting.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpThemeHeader
        '
        Me.inpgrpThemeHeader.Name = "inpgrpThemeHeader"
        Me.inpgrpThemeHeader.Text = "Thema"
        '
        'inpchkVisible
        '
        Me.inpchkVisible.Name = "inpchkVisible"
        Me.inpchkVisible.Text = "Thema in Hintergrundkarte anzeigen"
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Darstellung"
        '
        'inpImgExample
        '
        Me.inpImgExample.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpImgExample.Height = 122
        Me.inpImgExample.Name = "inpImgExample"
        Me.inpImgExample.Width = 191
        '
        'inpbutDrawStyleEdit
        '
        Me.inpbutDrawStyleEdit.Name = "inpbutDrawStyleEdit"
        Me.inpbutDrawStyleEdit.Text = "..."
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Export (Beta)"
        '
        'inpbutExportTheme
        '
        Me.inpbutExportTheme.Image = Global.Elribex.Foundation.Controls.COne.Cartographics.My.Resources.Resources.CopyToClipboad_L
        Me.inpbutExportTheme.Name = "inpbutExportTheme"
        Me.inpbutExportTheme.Text = "Karte in die Zwischenablage kopieren"
        '
        'panOSMMap
        '
        Me.panOSMMap.Controls.Add(Me.gmapOSMTileMap)
        Me.panOSMMap.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.panOSMMap.Height = 987
        Me.panOSMMap.Location = New System.Drawing.Point(1256, 27)
        Me.panOSMMap.MinHeight = 34
        Me.panOSMMap.MinWidth = 34
        Me.panOSMMap.Name = "panOSMMap"
        Me.panOSMMap.Size = New System.Drawing.Size(394, 960)
        Me.panOSMMap.SizeRatio = 98.0R
        Me.panOSMMap.TabIndex = 2
        Me.panOSMMap.Text = "Karte"
        Me.panOSMMap.Width = 394
        '
        'gmapOSMTileMap
        '
        Me.gmapOSMTileMap.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.gmapOSMTileMap.Bearing = 0!
        Me.gmapOSMTileMap.CanDragMap = True
        Me.gmapOSMTileMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gmapOSMTileMap.EmptyTileColor = System.Drawing.Color.Navy
        Me.gmapOSMTileMap.ForeColor = System.Drawing.Color.Black
        Me.gmapOSMTileMap.GrayScaleMode = False
        Me.gmapOSMTileMap.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.gmapOSMTileMap.HitTest = True
        MapLabeling1.NoOverlap = False
        Me.gmapOSMTileMap.Labeling = MapLabeling1
        Me.gmapOSMTileMap.LevelsKeepInMemmory = 5
        Me.gmapOSMTileMap.LevelsKeepInMemory = 5
        Me.gmapOSMTileMap.Location = New System.Drawing.Point(0, 0)
        Me.gmapOSMTileMap.Margin = New System.Windows.Forms.Padding(4)
        Me.gmapOSMTileMap.MarkersEnabled = True
        Me.gmapOSMTileMap.MaxZoom = 2
        Me.gmapOSMTileMap.MinZoom = 2
        Me.gmapOSMTileMap.MouseWheelZoomEnabled = True
        Me.gmapOSMTileMap.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.gmapOSMTileMap.Name = "gmapOSMTileMap"
        Me.gmapOSMTileMap.NegativeMode = False
        Me.gmapOSMTileMap.PolygonsEnabled = True
        Me.gmapOSMTileMap.RetryLoadTile = 0
        Me.gmapOSMTileMap.RoutesEnabled = True
        Me.gmapOSMTileMap.ScaleMode = GMap.NET.WindowsForms.ScaleModes.Integer
        Me.gmapOSMTileMap.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gmapOSMTileMap.SelectedLabel = Nothing
        Me.gmapOSMTileMap.SelectedMarker = Nothing
        Me.gmapOSMTileMap.SelectedPolygon = Nothing
        Me.gmapOSMTileMap.SelectedRoute = Nothing
        Me.gmapOSMTileMap.ShowTileGridLines = False
        Me.gmapOSMTileMap.Size = New System.Drawing.Size(394, 960)
        Me.gmapOSMTileMap.TabIndex = 2
        Me.ThemeController.SetTheme(Me.gmapOSMTileMap, "(default)")
        Me.gmapOSMTileMap.Zoom = 0.0R
        '
        'OSMMapSettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1650, 987)
        Me.Controls.Add(Me.conMain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(8)
        Me.Name = "OSMMapSettingsEditor"
        Me.Text = "OSM Settings"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panCombos.ResumeLayout(False)
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainer1.ResumeLayout(False)
        Me.panGmap.ResumeLayout(False)
        CType(Me.inppanThemes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panThemesettings.ResumeLayout(False)
        CType(Me.conProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conProperties.ResumeLayout(False)
        Me.panTable.ResumeLayout(False)
        CType(Me.grdThemes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCurrentTheme.ResumeLayout(False)
        CType(Me.inpanThemeSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panOSMMap.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panCombos As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panThemesettings As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panGmap As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanThemes As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputHtmlLabel1 As C1.Win.C1InputPanel.InputHtmlLabel
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtFileOrFolder As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpbutFile As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutFolder As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutHelpOnOSM As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpnumLongitudeUR As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpnumLatitudeUR As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpnumLongitudeLL As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumLatitudeLL As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpbutReadMap As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptNorthArrowNone As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptNorthArrowUL As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptNorthArrowLL As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptNorthArrowUR As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptNorthArrowLR As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents conProperties As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panTable As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panCurrentTheme As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents grdThemes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents inpanThemeSetting As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpThemeHeader As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpImgExample As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutDrawStyleEdit As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader6 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutExportTheme As C1.Win.C1InputPanel.InputButton
    Friend WithEvents panOSMMap As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents gmapOSMTileMap As Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl()
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutMap As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkFrameOSMDataVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkFrameMapZoomVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkOSMThemeVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpbutFrameOSM As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutFrameZoom As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutTheme As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader7 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inplblLongitude As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLongitude As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblLatitude As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLatitude As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader8 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inptxtMapHelp As C1.Win.C1InputPanel.InputTextBox
End Class
End Namespace
