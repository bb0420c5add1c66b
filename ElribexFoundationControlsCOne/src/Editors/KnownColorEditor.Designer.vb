Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KnownColorEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KnownColorEditor))
        Me.imglstItem = New System.Windows.Forms.ImageList(Me.components)
        Me.c1Command1 = New C1.Win.C1Command.C1Command()
        Me.c1Command2 = New C1.Win.C1Command.C1Command()
        Me.c1Command3 = New C1.Win.C1Command.C1Command()
        Me.imglstSpecial = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribtabDialog = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpClose = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCancel = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAccept = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpReset = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutReset = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutSimple = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogOriginal = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSimilarColor = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogListOfKnownColors = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSpecialColors = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpListView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogWindowsPalette = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogBaseColors = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSystemColors = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribchkColorNames = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribchkColorRGB = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribnumTilesize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panRight_conMain = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanMain = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpOriginal = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpimgColorO = New C1.Win.C1InputPanel.InputImage()
        Me.inplblNameO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtNameO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblBrightO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtBrightnessO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblSatO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtSaturationO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblToneO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHueO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblHexO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHexO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblTransO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtTransperencyO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblRO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtRO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblGO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtGO = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblBO = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtBO = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpimgColorN = New C1.Win.C1InputPanel.InputImage()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtNameN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtBrightnessN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtSaturationN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHueN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtHexN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTransperencyN = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumRN = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumGN = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumBN = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpgrpSimilarColor = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpimgClosestKnownColor = New C1.Win.C1InputPanel.InputImage()
        Me.inplblNameS = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtNameA = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblRS = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtRA = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblGS = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtGA = New C1.Win.C1InputPanel.InputTextBox()
        Me.inplblBS = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtBA = New C1.Win.C1InputPanel.InputTextBox()
        Me.panLeft_conMain = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conLeft = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panKnownColors = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.lstViewItem = New System.Windows.Forms.ListView()
        Me.panSpecial = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.lstColorSpecial = New System.Windows.Forms.ListView()
        Me.panSimple = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panForPicker = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.colPicker = New C1.Win.C1Input.C1ColorPicker()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panRight_conMain.SuspendLayout()
        CType(Me.inppanMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLeft_conMain.SuspendLayout()
        CType(Me.conLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conLeft.SuspendLayout()
        Me.panKnownColors.SuspendLayout()
        Me.panSpecial.SuspendLayout()
        Me.panSimple.SuspendLayout()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainer1.SuspendLayout()
        Me.panForPicker.SuspendLayout()
        CType(Me.colPicker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imglstItem
        '
        Me.imglstItem.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imglstItem.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstItem.TransparentColor = System.Drawing.Color.Transparent
        '
        'c1Command1
        '
        Me.c1Command1.Image = CType(resources.GetObject("c1Command1.Image"), System.Drawing.Image)
        Me.c1Command1.Name = "c1Command1"
        Me.c1Command1.ShortcutText = ""
        Me.c1Command1.Text = "Refresh"
        '
        'c1Command2
        '
        Me.c1Command2.Image = CType(resources.GetObject("c1Command2.Image"), System.Drawing.Image)
        Me.c1Command2.Name = "c1Command2"
        Me.c1Command2.ShortcutText = ""
        Me.c1Command2.Text = "&Close"
        '
        'c1Command3
        '
        Me.c1Command3.Image = CType(resources.GetObject("c1Command3.Image"), System.Drawing.Image)
        Me.c1Command3.Name = "c1Command3"
        Me.c1Command3.ShortcutText = ""
        Me.c1Command3.Text = "Cancel"
        '
        'imglstSpecial
        '
        Me.imglstSpecial.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imglstSpecial.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstSpecial.TransparentColor = System.Drawing.Color.Transparent
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.c1Command1)
        Me.C1CommandHolder1.Commands.Add(Me.c1Command2)
        Me.C1CommandHolder1.Commands.Add(Me.c1Command3)
        Me.C1CommandHolder1.Owner = Me
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1498, 218)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabDialog)
        Me.ThemeController.SetTheme(Me.C1Ribbon1, "(default)")
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.LargeImage = CType(resources.GetObject("RibbonApplicationMenu1.LargeImage"), System.Drawing.Image)
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.SmallImage = CType(resources.GetObject("RibbonApplicationMenu1.SmallImage"), System.Drawing.Image)
        Me.RibbonApplicationMenu1.Text = "Farbauswahl"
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
        'ribtabDialog
        '
        Me.ribtabDialog.Groups.Add(Me.ribgrpClose)
        Me.ribtabDialog.Groups.Add(Me.ribgrpReset)
        Me.ribtabDialog.Groups.Add(Me.ribgrpView)
        Me.ribtabDialog.Groups.Add(Me.ribgrpListView)
        Me.ribtabDialog.Name = "ribtabDialog"
        Me.ribtabDialog.Text = "Dialog"
        '
        'ribgrpClose
        '
        Me.ribgrpClose.Items.Add(Me.ribbutCancel)
        Me.ribgrpClose.Items.Add(Me.ribbutAccept)
        Me.ribgrpClose.Name = "ribgrpClose"
        Me.ribgrpClose.Text = "Schließen"
        '
        'ribbutCancel
        '
        Me.ribbutCancel.LargeImage = CType(resources.GetObject("ribbutCancel.LargeImage"), System.Drawing.Image)
        Me.ribbutCancel.Name = "ribbutCancel"
        Me.ribbutCancel.SmallImage = CType(resources.GetObject("ribbutCancel.SmallImage"), System.Drawing.Image)
        Me.ribbutCancel.Text = "Abbrechen"
        '
        'ribbutAccept
        '
        Me.ribbutAccept.LargeImage = CType(resources.GetObject("ribbutAccept.LargeImage"), System.Drawing.Image)
        Me.ribbutAccept.Name = "ribbutAccept"
        Me.ribbutAccept.SmallImage = CType(resources.GetObject("ribbutAccept.SmallImage"), System.Drawing.Image)
        Me.ribbutAccept.Text = "neue Farbe übernehmen"
        '
        'ribgrpReset
        '
        Me.ribgrpReset.Items.Add(Me.ribbutReset)
        Me.ribgrpReset.Items.Add(Me.ribbutSimple)
        Me.ribgrpReset.Name = "ribgrpReset"
        Me.ribgrpReset.Text = "Dialog"
        '
        'ribbutReset
        '
        Me.ribbutReset.LargeImage = CType(resources.GetObject("ribbutReset.LargeImage"), System.Drawing.Image)
        Me.ribbutReset.Name = "ribbutReset"
        Me.ribbutReset.SmallImage = CType(resources.GetObject("ribbutReset.SmallImage"), System.Drawing.Image)
        Me.ribbutReset.Text = "Auf Startwert zurücksetzen"
        '
        'ribbutSimple
        '
        Me.ribbutSimple.LargeImage = CType(resources.GetObject("ribbutSimple.LargeImage"), System.Drawing.Image)
        Me.ribbutSimple.Name = "ribbutSimple"
        Me.ribbutSimple.SmallImage = CType(resources.GetObject("ribbutSimple.SmallImage"), System.Drawing.Image)
        Me.ribbutSimple.Text = "einfache Ansicht"
        '
        'ribgrpView
        '
        Me.ribgrpView.Items.Add(Me.ribtogOriginal)
        Me.ribgrpView.Items.Add(Me.ribtogSimilarColor)
        Me.ribgrpView.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpView.Items.Add(Me.ribtogListOfKnownColors)
        Me.ribgrpView.Items.Add(Me.ribtogSpecialColors)
        Me.ribgrpView.Name = "ribgrpView"
        Me.ribgrpView.Text = "Ansicht"
        '
        'ribtogOriginal
        '
        Me.ribtogOriginal.LargeImage = CType(resources.GetObject("ribtogOriginal.LargeImage"), System.Drawing.Image)
        Me.ribtogOriginal.Name = "ribtogOriginal"
        Me.ribtogOriginal.SmallImage = CType(resources.GetObject("ribtogOriginal.SmallImage"), System.Drawing.Image)
        Me.ribtogOriginal.Text = "Original- farbe"
        '
        'ribtogSimilarColor
        '
        Me.ribtogSimilarColor.LargeImage = CType(resources.GetObject("ribtogSimilarColor.LargeImage"), System.Drawing.Image)
        Me.ribtogSimilarColor.Name = "ribtogSimilarColor"
        Me.ribtogSimilarColor.SmallImage = CType(resources.GetObject("ribtogSimilarColor.SmallImage"), System.Drawing.Image)
        Me.ribtogSimilarColor.Text = "ähnlichste bekannte Farbe"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribtogListOfKnownColors
        '
        Me.ribtogListOfKnownColors.LargeImage = CType(resources.GetObject("ribtogListOfKnownColors.LargeImage"), System.Drawing.Image)
        Me.ribtogListOfKnownColors.Name = "ribtogListOfKnownColors"
        Me.ribtogListOfKnownColors.SmallImage = CType(resources.GetObject("ribtogListOfKnownColors.SmallImage"), System.Drawing.Image)
        Me.ribtogListOfKnownColors.Text = "Windows Farben"
        '
        'ribtogSpecialColors
        '
        Me.ribtogSpecialColors.LargeImage = CType(resources.GetObject("ribtogSpecialColors.LargeImage"), System.Drawing.Image)
        Me.ribtogSpecialColors.Name = "ribtogSpecialColors"
        Me.ribtogSpecialColors.SmallImage = CType(resources.GetObject("ribtogSpecialColors.SmallImage"), System.Drawing.Image)
        Me.ribtogSpecialColors.Text = "Elribex Palette"
        '
        'ribgrpListView
        '
        Me.ribgrpListView.Items.Add(Me.ribtogWindowsPalette)
        Me.ribgrpListView.Items.Add(Me.ribtogBaseColors)
        Me.ribgrpListView.Items.Add(Me.ribtogSystemColors)
        Me.ribgrpListView.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpListView.Items.Add(Me.ribchkColorNames)
        Me.ribgrpListView.Items.Add(Me.ribchkColorRGB)
        Me.ribgrpListView.Items.Add(Me.ribnumTilesize)
        Me.ribgrpListView.Name = "ribgrpListView"
        Me.ribgrpListView.Text = "Listenansicht"
        '
        'ribtogWindowsPalette
        '
        Me.ribtogWindowsPalette.Name = "ribtogWindowsPalette"
        Me.ribtogWindowsPalette.Pressed = True
        Me.ribtogWindowsPalette.SmallImage = CType(resources.GetObject("ribtogWindowsPalette.SmallImage"), System.Drawing.Image)
        Me.ribtogWindowsPalette.Text = "Windows Palette"
        Me.ribtogWindowsPalette.ToggleGroupName = "WC"
        '
        'ribtogBaseColors
        '
        Me.ribtogBaseColors.Name = "ribtogBaseColors"
        Me.ribtogBaseColors.SmallImage = CType(resources.GetObject("ribtogBaseColors.SmallImage"), System.Drawing.Image)
        Me.ribtogBaseColors.Text = "Grundfarben"
        Me.ribtogBaseColors.ToggleGroupName = "WC"
        '
        'ribtogSystemColors
        '
        Me.ribtogSystemColors.Name = "ribtogSystemColors"
        Me.ribtogSystemColors.SmallImage = CType(resources.GetObject("ribtogSystemColors.SmallImage"), System.Drawing.Image)
        Me.ribtogSystemColors.Text = "Systemfaben"
        Me.ribtogSystemColors.ToggleGroupName = "WC"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribchkColorNames
        '
        Me.ribchkColorNames.Checked = True
        Me.ribchkColorNames.Name = "ribchkColorNames"
        Me.ribchkColorNames.Text = "Namen der Farben anzeigen"
        '
        'ribchkColorRGB
        '
        Me.ribchkColorRGB.Name = "ribchkColorRGB"
        Me.ribchkColorRGB.Text = "als (A,R,G,B)"
        '
        'ribnumTilesize
        '
        Me.ribnumTilesize.DecimalPlaces = 0
        Me.ribnumTilesize.Increment = New Decimal(New Integer() {16, 0, 0, 0})
        Me.ribnumTilesize.Label = "Größe der Vorschau"
        Me.ribnumTilesize.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.ribnumTilesize.Minimum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.ribnumTilesize.Name = "ribnumTilesize"
        Me.ribnumTilesize.TextAreaWidth = 30
        Me.ribnumTilesize.Value = New Decimal(New Integer() {32, 0, 0, 0})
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
        Me.conMain.HeaderHeight = 20
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 218)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panRight_conMain)
        Me.conMain.Panels.Add(Me.panLeft_conMain)
        Me.conMain.Panels.Add(Me.panSimple)
        Me.conMain.Size = New System.Drawing.Size(1498, 660)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 3
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panRight_conMain
        '
        Me.panRight_conMain.Controls.Add(Me.inppanMain)
        Me.panRight_conMain.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panRight_conMain.Height = 660
        Me.panRight_conMain.KeepRelativeSize = False
        Me.panRight_conMain.Location = New System.Drawing.Point(0, 0)
        Me.panRight_conMain.MinHeight = 34
        Me.panRight_conMain.MinWidth = 700
        Me.panRight_conMain.Name = "panRight_conMain"
        Me.panRight_conMain.Resizable = False
        Me.panRight_conMain.Size = New System.Drawing.Size(700, 660)
        Me.panRight_conMain.SizeRatio = 48.104R
        Me.panRight_conMain.TabIndex = 1
        Me.panRight_conMain.Width = 700
        '
        'inppanMain
        '
        Me.inppanMain.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanMain.DesignScaleFactor = 1.5!
        Me.inppanMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanMain.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanMain.Items.Add(Me.inpgrpOriginal)
        Me.inppanMain.Items.Add(Me.inpimgColorO)
        Me.inppanMain.Items.Add(Me.inplblNameO)
        Me.inppanMain.Items.Add(Me.inptxtNameO)
        Me.inppanMain.Items.Add(Me.inplblBrightO)
        Me.inppanMain.Items.Add(Me.inptxtBrightnessO)
        Me.inppanMain.Items.Add(Me.inplblSatO)
        Me.inppanMain.Items.Add(Me.inptxtSaturationO)
        Me.inppanMain.Items.Add(Me.inplblToneO)
        Me.inppanMain.Items.Add(Me.inptxtHueO)
        Me.inppanMain.Items.Add(Me.inplblHexO)
        Me.inppanMain.Items.Add(Me.inptxtHexO)
        Me.inppanMain.Items.Add(Me.inplblTransO)
        Me.inppanMain.Items.Add(Me.inptxtTransperencyO)
        Me.inppanMain.Items.Add(Me.inplblRO)
        Me.inppanMain.Items.Add(Me.inptxtRO)
        Me.inppanMain.Items.Add(Me.inplblGO)
        Me.inppanMain.Items.Add(Me.inptxtGO)
        Me.inppanMain.Items.Add(Me.inplblBO)
        Me.inppanMain.Items.Add(Me.inptxtBO)
        Me.inppanMain.Items.Add(Me.InputGroupHeader3)
        Me.inppanMain.Items.Add(Me.inpimgColorN)
        Me.inppanMain.Items.Add(Me.InputLabel7)
        Me.inppanMain.Items.Add(Me.inptxtNameN)
        Me.inppanMain.Items.Add(Me.InputLabel1)
        Me.inppanMain.Items.Add(Me.inptxtBrightnessN)
        Me.inppanMain.Items.Add(Me.InputLabel14)
        Me.inppanMain.Items.Add(Me.inptxtSaturationN)
        Me.inppanMain.Items.Add(Me.InputLabel15)
        Me.inppanMain.Items.Add(Me.inptxtHueN)
        Me.inppanMain.Items.Add(Me.InputLabel8)
        Me.inppanMain.Items.Add(Me.inptxtHexN)
        Me.inppanMain.Items.Add(Me.InputLabel13)
        Me.inppanMain.Items.Add(Me.inpnumTransperencyN)
        Me.inppanMain.Items.Add(Me.InputLabel9)
        Me.inppanMain.Items.Add(Me.inpnumRN)
        Me.inppanMain.Items.Add(Me.InputLabel10)
        Me.inppanMain.Items.Add(Me.inpnumGN)
        Me.inppanMain.Items.Add(Me.InputLabel11)
        Me.inppanMain.Items.Add(Me.inpnumBN)
        Me.inppanMain.Items.Add(Me.inpgrpSimilarColor)
        Me.inppanMain.Items.Add(Me.inpimgClosestKnownColor)
        Me.inppanMain.Items.Add(Me.inplblNameS)
        Me.inppanMain.Items.Add(Me.inptxtNameA)
        Me.inppanMain.Items.Add(Me.inplblRS)
        Me.inppanMain.Items.Add(Me.inptxtRA)
        Me.inppanMain.Items.Add(Me.inplblGS)
        Me.inppanMain.Items.Add(Me.inptxtGA)
        Me.inppanMain.Items.Add(Me.inplblBS)
        Me.inppanMain.Items.Add(Me.inptxtBA)
        Me.inppanMain.Location = New System.Drawing.Point(0, 0)
        Me.inppanMain.Name = "inppanMain"
        Me.inppanMain.Size = New System.Drawing.Size(700, 660)
        Me.inppanMain.TabIndex = 2
        Me.ThemeController.SetTheme(Me.inppanMain, "(default)")
        Me.inppanMain.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpOriginal
        '
        Me.inpgrpOriginal.Collapsible = True
        Me.inpgrpOriginal.Name = "inpgrpOriginal"
        Me.inpgrpOriginal.Text = "Originalfarbe"
        '
        'inpimgColorO
        '
        Me.inpimgColorO.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgColorO.ElementHeight = 60
        Me.inpimgColorO.ElementWidth = 60
        Me.inpimgColorO.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.C0392B_32
        Me.inpimgColorO.Name = "inpimgColorO"
        '
        'inplblNameO
        '
        Me.inplblNameO.ElementWidth = 70
        Me.inplblNameO.Name = "inplblNameO"
        Me.inplblNameO.Text = "Name"
        '
        'inptxtNameO
        '
        Me.inptxtNameO.Name = "inptxtNameO"
        Me.inptxtNameO.ReadOnly = True
        Me.inptxtNameO.Text = "unbekannt"
        '
        'inplblBrightO
        '
        Me.inplblBrightO.ElementWidth = 70
        Me.inplblBrightO.Name = "inplblBrightO"
        Me.inplblBrightO.Text = "Helligkeit"
        '
        'inptxtBrightnessO
        '
        Me.inptxtBrightnessO.Name = "inptxtBrightnessO"
        Me.inptxtBrightnessO.ReadOnly = True
        '
        'inplblSatO
        '
        Me.inplblSatO.ElementWidth = 70
        Me.inplblSatO.Name = "inplblSatO"
        Me.inplblSatO.Text = "Sättigung"
        '
        'inptxtSaturationO
        '
        Me.inptxtSaturationO.Name = "inptxtSaturationO"
        Me.inptxtSaturationO.ReadOnly = True
        '
        'inplblToneO
        '
        Me.inplblToneO.ElementWidth = 70
        Me.inplblToneO.Name = "inplblToneO"
        Me.inplblToneO.Text = "Farbton"
        '
        'inptxtHueO
        '
        Me.inptxtHueO.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtHueO.Name = "inptxtHueO"
        Me.inptxtHueO.ReadOnly = True
        '
        'inplblHexO
        '
        Me.inplblHexO.ElementWidth = 70
        Me.inplblHexO.Name = "inplblHexO"
        Me.inplblHexO.Text = "Hex"
        '
        'inptxtHexO
        '
        Me.inptxtHexO.Name = "inptxtHexO"
        Me.inptxtHexO.ReadOnly = True
        '
        'inplblTransO
        '
        Me.inplblTransO.ElementWidth = 70
        Me.inplblTransO.Name = "inplblTransO"
        Me.inplblTransO.Text = "Transparenz"
        '
        'inptxtTransperencyO
        '
        Me.inptxtTransperencyO.Name = "inptxtTransperencyO"
        Me.inptxtTransperencyO.ReadOnly = True
        '
        'inplblRO
        '
        Me.inplblRO.ElementWidth = 70
        Me.inplblRO.Name = "inplblRO"
        Me.inplblRO.Text = "R"
        '
        'inptxtRO
        '
        Me.inptxtRO.Name = "inptxtRO"
        Me.inptxtRO.ReadOnly = True
        '
        'inplblGO
        '
        Me.inplblGO.ElementWidth = 70
        Me.inplblGO.Name = "inplblGO"
        Me.inplblGO.Text = "G"
        '
        'inptxtGO
        '
        Me.inptxtGO.Name = "inptxtGO"
        Me.inptxtGO.ReadOnly = True
        '
        'inplblBO
        '
        Me.inplblBO.ElementWidth = 70
        Me.inplblBO.Name = "inplblBO"
        Me.inplblBO.Text = "B"
        '
        'inptxtBO
        '
        Me.inptxtBO.Name = "inptxtBO"
        Me.inptxtBO.ReadOnly = True
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Farbauswahl für die neue Farbe"
        '
        'inpimgColorN
        '
        Me.inpimgColorN.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgColorN.ElementHeight = 60
        Me.inpimgColorN.ElementWidth = 60
        Me.inpimgColorN.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.F1C40F_32
        Me.inpimgColorN.Name = "inpimgColorN"
        '
        'InputLabel7
        '
        Me.InputLabel7.ElementWidth = 70
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Name"
        '
        'inptxtNameN
        '
        Me.inptxtNameN.Name = "inptxtNameN"
        Me.inptxtNameN.ReadOnly = True
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 70
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Helligkeit"
        '
        'inptxtBrightnessN
        '
        Me.inptxtBrightnessN.Name = "inptxtBrightnessN"
        Me.inptxtBrightnessN.ReadOnly = True
        '
        'InputLabel14
        '
        Me.InputLabel14.ElementWidth = 70
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = "Sättigung"
        '
        'inptxtSaturationN
        '
        Me.inptxtSaturationN.Name = "inptxtSaturationN"
        Me.inptxtSaturationN.ReadOnly = True
        '
        'InputLabel15
        '
        Me.InputLabel15.ElementWidth = 70
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = "Farbton"
        '
        'inptxtHueN
        '
        Me.inptxtHueN.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtHueN.Name = "inptxtHueN"
        Me.inptxtHueN.ReadOnly = True
        '
        'InputLabel8
        '
        Me.InputLabel8.ElementWidth = 70
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "Hex"
        '
        'inptxtHexN
        '
        Me.inptxtHexN.MaxLength = 7
        Me.inptxtHexN.Name = "inptxtHexN"
        Me.inptxtHexN.Text = "ghtegh"
        '
        'InputLabel13
        '
        Me.InputLabel13.ElementWidth = 70
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = "Transparenz"
        '
        'inpnumTransperencyN
        '
        Me.inpnumTransperencyN.CurrencySymbol = "%"
        Me.inpnumTransperencyN.DecimalPlaces = 0
        Me.inpnumTransperencyN.Format = "c"
        Me.inpnumTransperencyN.Name = "inpnumTransperencyN"
        Me.inpnumTransperencyN.PositivePattern = 1
        Me.inpnumTransperencyN.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'InputLabel9
        '
        Me.InputLabel9.ElementWidth = 70
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "R"
        '
        'inpnumRN
        '
        Me.inpnumRN.DecimalPlaces = 0
        Me.inpnumRN.Name = "inpnumRN"
        '
        'InputLabel10
        '
        Me.InputLabel10.ElementWidth = 70
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = "G"
        '
        'inpnumGN
        '
        Me.inpnumGN.DecimalPlaces = 0
        Me.inpnumGN.Name = "inpnumGN"
        '
        'InputLabel11
        '
        Me.InputLabel11.ElementWidth = 70
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "B"
        '
        'inpnumBN
        '
        Me.inpnumBN.DecimalPlaces = 0
        Me.inpnumBN.Name = "inpnumBN"
        '
        'inpgrpSimilarColor
        '
        Me.inpgrpSimilarColor.Collapsible = True
        Me.inpgrpSimilarColor.Name = "inpgrpSimilarColor"
        Me.inpgrpSimilarColor.Text = "Ähnlichste bekannte Farbe"
        '
        'inpimgClosestKnownColor
        '
        Me.inpimgClosestKnownColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgClosestKnownColor.ElementHeight = 60
        Me.inpimgClosestKnownColor.ElementWidth = 60
        Me.inpimgClosestKnownColor.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources._1ABC9C_32
        Me.inpimgClosestKnownColor.Name = "inpimgClosestKnownColor"
        '
        'inplblNameS
        '
        Me.inplblNameS.ElementWidth = 70
        Me.inplblNameS.Name = "inplblNameS"
        Me.inplblNameS.Text = "Name"
        '
        'inptxtNameA
        '
        Me.inptxtNameA.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtNameA.Name = "inptxtNameA"
        Me.inptxtNameA.ReadOnly = True
        '
        'inplblRS
        '
        Me.inplblRS.ElementWidth = 70
        Me.inplblRS.Name = "inplblRS"
        Me.inplblRS.Text = "R"
        '
        'inptxtRA
        '
        Me.inptxtRA.Name = "inptxtRA"
        Me.inptxtRA.ReadOnly = True
        '
        'inplblGS
        '
        Me.inplblGS.ElementWidth = 70
        Me.inplblGS.Name = "inplblGS"
        Me.inplblGS.Text = "G"
        '
        'inptxtGA
        '
        Me.inptxtGA.Name = "inptxtGA"
        Me.inptxtGA.ReadOnly = True
        '
        'inplblBS
        '
        Me.inplblBS.ElementWidth = 70
        Me.inplblBS.Name = "inplblBS"
        Me.inplblBS.Text = "B"
        '
        'inptxtBA
        '
        Me.inptxtBA.Name = "inptxtBA"
        Me.inptxtBA.ReadOnly = True
        '
        'panLeft_conMain
        '
        Me.panLeft_conMain.Controls.Add(Me.conLeft)
        Me.panLeft_conMain.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.panLeft_conMain.Height = 660
        Me.panLeft_conMain.Location = New System.Drawing.Point(765, 0)
        Me.panLeft_conMain.MinHeight = 34
        Me.panLeft_conMain.MinWidth = 100
        Me.panLeft_conMain.Name = "panLeft_conMain"
        Me.panLeft_conMain.Size = New System.Drawing.Size(733, 660)
        Me.panLeft_conMain.SizeRatio = 100.0R
        Me.panLeft_conMain.TabIndex = 0
        Me.panLeft_conMain.Width = 733
        '
        'conLeft
        '
        Me.conLeft.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conLeft.CollapsingAreaColor = System.Drawing.Color.White
        Me.conLeft.CollapsingCueColor = System.Drawing.Color.Black
        Me.conLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conLeft.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conLeft.ForeColor = System.Drawing.Color.Black
        Me.conLeft.HeaderForeColor = System.Drawing.Color.Black
        Me.conLeft.HeaderHeight = 20
        Me.conLeft.HeaderLineWidth = 1
        Me.conLeft.Location = New System.Drawing.Point(0, 0)
        Me.conLeft.Name = "conLeft"
        Me.conLeft.Panels.Add(Me.panKnownColors)
        Me.conLeft.Panels.Add(Me.panSpecial)
        Me.conLeft.Size = New System.Drawing.Size(733, 660)
        Me.conLeft.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conLeft.SplitterMovingColor = System.Drawing.Color.Black
        Me.conLeft.TabIndex = 2
        Me.ThemeController.SetTheme(Me.conLeft, "(default)")
        Me.conLeft.UseParentVisualStyle = False
        '
        'panKnownColors
        '
        Me.panKnownColors.Controls.Add(Me.lstViewItem)
        Me.panKnownColors.Height = 296
        Me.panKnownColors.Location = New System.Drawing.Point(0, 20)
        Me.panKnownColors.MinHeight = 34
        Me.panKnownColors.MinWidth = 34
        Me.panKnownColors.Name = "panKnownColors"
        Me.panKnownColors.Size = New System.Drawing.Size(733, 276)
        Me.panKnownColors.SizeRatio = 45.133R
        Me.panKnownColors.TabIndex = 1
        Me.panKnownColors.Text = "Windows Farben"
        Me.panKnownColors.Width = 733
        '
        'lstViewItem
        '
        Me.lstViewItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.lstViewItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstViewItem.ForeColor = System.Drawing.Color.Black
        Me.lstViewItem.HideSelection = False
        Me.lstViewItem.Location = New System.Drawing.Point(0, 0)
        Me.lstViewItem.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.lstViewItem.MultiSelect = False
        Me.lstViewItem.Name = "lstViewItem"
        Me.lstViewItem.Size = New System.Drawing.Size(733, 276)
        Me.lstViewItem.TabIndex = 1
        Me.ThemeController.SetTheme(Me.lstViewItem, "(default)")
        Me.lstViewItem.UseCompatibleStateImageBehavior = False
        Me.lstViewItem.View = System.Windows.Forms.View.Tile
        '
        'panSpecial
        '
        Me.panSpecial.Controls.Add(Me.lstColorSpecial)
        Me.panSpecial.Height = 360
        Me.panSpecial.Location = New System.Drawing.Point(0, 320)
        Me.panSpecial.MinHeight = 34
        Me.panSpecial.MinWidth = 34
        Me.panSpecial.Name = "panSpecial"
        Me.panSpecial.Size = New System.Drawing.Size(733, 340)
        Me.panSpecial.TabIndex = 2
        Me.panSpecial.Text = "Elribex Palette"
        Me.panSpecial.Width = 733
        '
        'lstColorSpecial
        '
        Me.lstColorSpecial.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.lstColorSpecial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstColorSpecial.ForeColor = System.Drawing.Color.Black
        Me.lstColorSpecial.HideSelection = False
        Me.lstColorSpecial.Location = New System.Drawing.Point(0, 0)
        Me.lstColorSpecial.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.lstColorSpecial.MultiSelect = False
        Me.lstColorSpecial.Name = "lstColorSpecial"
        Me.lstColorSpecial.Size = New System.Drawing.Size(733, 340)
        Me.lstColorSpecial.TabIndex = 2
        Me.ThemeController.SetTheme(Me.lstColorSpecial, "(default)")
        Me.lstColorSpecial.UseCompatibleStateImageBehavior = False
        Me.lstColorSpecial.View = System.Windows.Forms.View.Tile
        '
        'panSimple
        '
        Me.panSimple.Controls.Add(Me.C1SplitContainer1)
        Me.panSimple.Height = 660
        Me.panSimple.KeepRelativeSize = False
        Me.panSimple.Location = New System.Drawing.Point(701, 20)
        Me.panSimple.MinHeight = 60
        Me.panSimple.MinWidth = 60
        Me.panSimple.Name = "panSimple"
        Me.panSimple.Resizable = False
        Me.panSimple.Size = New System.Drawing.Size(60, 640)
        Me.panSimple.TabIndex = 2
        Me.panSimple.Text = "Simple"
        Me.panSimple.Width = 60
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
        Me.C1SplitContainer1.HeaderHeight = 20
        Me.C1SplitContainer1.HeaderLineWidth = 1
        Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.C1SplitContainer1.Panels.Add(Me.panForPicker)
        Me.C1SplitContainer1.Size = New System.Drawing.Size(60, 640)
        Me.C1SplitContainer1.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.C1SplitContainer1.SplitterMovingColor = System.Drawing.Color.Black
        Me.C1SplitContainer1.TabIndex = 2
        Me.ThemeController.SetTheme(Me.C1SplitContainer1, "(default)")
        Me.C1SplitContainer1.UseParentVisualStyle = False
        '
        'panForPicker
        '
        Me.panForPicker.Controls.Add(Me.colPicker)
        Me.panForPicker.Height = 640
        Me.panForPicker.Location = New System.Drawing.Point(0, 0)
        Me.panForPicker.MinHeight = 60
        Me.panForPicker.MinWidth = 60
        Me.panForPicker.Name = "panForPicker"
        Me.panForPicker.Size = New System.Drawing.Size(60, 640)
        Me.panForPicker.SizeRatio = 99.0R
        Me.panForPicker.TabIndex = 1
        Me.panForPicker.Width = 60
        '
        'colPicker
        '
        Me.colPicker.AllowEmpty = False
        Me.colPicker.AllowTransparent = False
        Me.colPicker.Color = System.Drawing.Color.White
        Me.colPicker.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.colPicker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.colPicker.GapHeight = 0
        Me.colPicker.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.colPicker.Location = New System.Drawing.Point(0, 0)
        Me.colPicker.Margin = New System.Windows.Forms.Padding(4)
        Me.colPicker.Name = "colPicker"
        Me.colPicker.Size = New System.Drawing.Size(60, 18)
        Me.colPicker.TabIndex = 0
        Me.colPicker.Tag = Nothing
        Me.ThemeController.SetTheme(Me.colPicker, "(default)")
        Me.colPicker.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'KnownColorEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1498, 878)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(120, 56, 120, 56)
        Me.Name = "KnownColorEditor"
        Me.Text = "HatchEditor"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panRight_conMain.ResumeLayout(False)
        CType(Me.inppanMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLeft_conMain.ResumeLayout(False)
        CType(Me.conLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conLeft.ResumeLayout(False)
        Me.panKnownColors.ResumeLayout(False)
        Me.panSpecial.ResumeLayout(False)
        Me.panSimple.ResumeLayout(False)
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainer1.ResumeLayout(False)
        Me.panForPicker.ResumeLayout(False)
        CType(Me.colPicker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Private WithEvents imglstItem As ImageList
    Private WithEvents imglstSpecial As ImageList
    Private WithEvents c1Command1 As C1.Win.C1Command.C1Command
    Private WithEvents c1Command2 As C1.Win.C1Command.C1Command
    Private WithEvents c1Command3 As C1.Win.C1Command.C1Command
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panLeft_conMain As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents conLeft As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panKnownColors As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents lstViewItem As ListView
    Friend WithEvents panSpecial As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents lstColorSpecial As ListView
    Friend WithEvents panRight_conMain As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanMain As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpOriginal As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpimgColorO As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inplblNameO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtNameO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblBrightO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtBrightnessO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblSatO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtSaturationO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblToneO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtHueO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblHexO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtHexO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblTransO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtTransperencyO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblRO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtRO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblGO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtGO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblBO As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtBO As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpimgColorN As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtNameN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtBrightnessN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel14 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtSaturationN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel15 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtHueN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtHexN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumTransperencyN As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumRN As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumGN As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumBN As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpgrpSimilarColor As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpimgClosestKnownColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inplblNameS As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtNameA As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblRS As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtRA As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblGS As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtGA As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inplblBS As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtBA As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents ribtabDialog As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpReset As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutReset As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpClose As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutCancel As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAccept As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpView As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogOriginal As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogListOfKnownColors As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSpecialColors As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSimilarColor As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpListView As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribchkColorNames As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribnumTilesize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogWindowsPalette As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogBaseColors As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSystemColors As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribchkColorRGB As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents panSimple As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panForPicker As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents colPicker As C1.Win.C1Input.C1ColorPicker
    Friend WithEvents ribbutSimple As C1.Win.Ribbon.RibbonButton
End Class
End Namespace
