<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureEdit
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PictureEdit))
        Me.C1Ribbon2 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu2 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar2 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar2 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat2 = New C1.Win.C1Ribbon.RibbonQat()
        Me.RibbonTab2 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup2 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonTopToolBar2 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanProperties = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpAdministration = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel27 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkPublish = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel28 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtNumber = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtDate = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtSize = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchk0512 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchk1024 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchk1920 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbAutor = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFilename = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpbutReCalcFilename = New C1.Win.C1InputPanel.InputButton()
        Me.inpHeaderNames = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbObject = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbDistrict = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtNameGerman = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptextNameEnglish = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpgrpLink1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel16 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink1DE = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLink1 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpchkExtern1 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel24 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink1EN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel21 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbLanguage1 = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpgrpLink2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel17 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink2DE = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel18 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLink2 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpchkExtern2 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel25 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink2EN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel22 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbLanguage2 = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpgrpLink3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel19 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink3DE = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel20 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLink3 = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpchkExtern3 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel26 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtLink3EN = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel23 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbLanguage3 = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpgrpLocation = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLongitude = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumLatitude = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.panImage = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conPropBottom = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panFoto = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.picImage = New C1.Win.C1Input.C1PictureBox()
        Me.panMap = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.gmapOSMTileMap = New GMap.NET.WindowsForms.GMapControl()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panProperties.SuspendLayout()
        CType(Me.inppanProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panImage.SuspendLayout()
        CType(Me.conPropBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conPropBottom.SuspendLayout()
        Me.panFoto.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Ribbon2
        '
        Me.C1Ribbon2.ApplicationMenuHolder = Me.RibbonApplicationMenu2
        Me.C1Ribbon2.BottomToolBarHolder = Me.RibbonBottomToolBar2
        Me.C1Ribbon2.ConfigToolBarHolder = Me.RibbonConfigToolBar2
        Me.C1Ribbon2.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon2.Name = "C1Ribbon2"
        Me.C1Ribbon2.QatHolder = Me.RibbonQat2
        Me.C1Ribbon2.Size = New System.Drawing.Size(833, 213)
        Me.C1Ribbon2.Tabs.Add(Me.RibbonTab2)
        Me.ThemeController.SetTheme(Me.C1Ribbon2, "(default)")
        Me.C1Ribbon2.TopToolBarHolder = Me.RibbonTopToolBar2
        Me.C1Ribbon2.Visible = False
        '
        'RibbonApplicationMenu2
        '
        Me.RibbonApplicationMenu2.Name = "RibbonApplicationMenu2"
        '
        'RibbonBottomToolBar2
        '
        Me.RibbonBottomToolBar2.Name = "RibbonBottomToolBar2"
        '
        'RibbonConfigToolBar2
        '
        Me.RibbonConfigToolBar2.Name = "RibbonConfigToolBar2"
        '
        'RibbonQat2
        '
        Me.RibbonQat2.Name = "RibbonQat2"
        '
        'RibbonTab2
        '
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup2)
        Me.RibbonTab2.Name = "RibbonTab2"
        Me.RibbonTab2.Text = "Tab"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Text = "Group"
        '
        'RibbonTopToolBar2
        '
        Me.RibbonTopToolBar2.Name = "RibbonTopToolBar2"
        '
        'conMain
        '
        Me.conMain.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.conMain.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.conMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conMain.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.conMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.conMain.HeaderHeight = 27
        Me.conMain.Location = New System.Drawing.Point(0, 213)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panProperties)
        Me.conMain.Panels.Add(Me.panImage)
        Me.conMain.Size = New System.Drawing.Size(833, 1096)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.conMain.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2007
        Me.conMain.UseParentVisualStyle = False
        '
        'panProperties
        '
        Me.panProperties.Controls.Add(Me.inppanProperties)
        Me.panProperties.Height = 655
        Me.panProperties.Location = New System.Drawing.Point(0, 27)
        Me.panProperties.Name = "panProperties"
        Me.panProperties.Size = New System.Drawing.Size(833, 628)
        Me.panProperties.SizeRatio = 60.0R
        Me.panProperties.TabIndex = 0
        Me.panProperties.Text = "Eigenschaften"
        '
        'inppanProperties
        '
        Me.inppanProperties.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanProperties.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanProperties.Items.Add(Me.inpgrpAdministration)
        Me.inppanProperties.Items.Add(Me.InputLabel27)
        Me.inppanProperties.Items.Add(Me.inpchkPublish)
        Me.inppanProperties.Items.Add(Me.InputLabel28)
        Me.inppanProperties.Items.Add(Me.InputLabel3)
        Me.inppanProperties.Items.Add(Me.inptxtNumber)
        Me.inppanProperties.Items.Add(Me.InputLabel5)
        Me.inppanProperties.Items.Add(Me.inptxtDate)
        Me.inppanProperties.Items.Add(Me.InputLabel6)
        Me.inppanProperties.Items.Add(Me.inptxtSize)
        Me.inppanProperties.Items.Add(Me.InputLabel7)
        Me.inppanProperties.Items.Add(Me.inpchk0512)
        Me.inppanProperties.Items.Add(Me.inpchk1024)
        Me.inppanProperties.Items.Add(Me.inpchk1920)
        Me.inppanProperties.Items.Add(Me.InputLabel14)
        Me.inppanProperties.Items.Add(Me.inpcmbAutor)
        Me.inppanProperties.Items.Add(Me.InputLabel4)
        Me.inppanProperties.Items.Add(Me.inptxtFilename)
        Me.inppanProperties.Items.Add(Me.inpbutReCalcFilename)
        Me.inppanProperties.Items.Add(Me.inpHeaderNames)
        Me.inppanProperties.Items.Add(Me.InputLabel12)
        Me.inppanProperties.Items.Add(Me.inpcmbObject)
        Me.inppanProperties.Items.Add(Me.InputLabel13)
        Me.inppanProperties.Items.Add(Me.inpcmbDistrict)
        Me.inppanProperties.Items.Add(Me.InputLabel1)
        Me.inppanProperties.Items.Add(Me.inptxtNameGerman)
        Me.inppanProperties.Items.Add(Me.InputLabel2)
        Me.inppanProperties.Items.Add(Me.inptextNameEnglish)
        Me.inppanProperties.Items.Add(Me.inpgrpLink1)
        Me.inppanProperties.Items.Add(Me.InputLabel16)
        Me.inppanProperties.Items.Add(Me.inptxtLink1DE)
        Me.inppanProperties.Items.Add(Me.InputLabel15)
        Me.inppanProperties.Items.Add(Me.inpnumLink1)
        Me.inppanProperties.Items.Add(Me.inpchkExtern1)
        Me.inppanProperties.Items.Add(Me.InputLabel24)
        Me.inppanProperties.Items.Add(Me.inptxtLink1EN)
        Me.inppanProperties.Items.Add(Me.InputLabel21)
        Me.inppanProperties.Items.Add(Me.inpcmbLanguage1)
        Me.inppanProperties.Items.Add(Me.inpgrpLink2)
        Me.inppanProperties.Items.Add(Me.InputLabel17)
        Me.inppanProperties.Items.Add(Me.inptxtLink2DE)
        Me.inppanProperties.Items.Add(Me.InputLabel18)
        Me.inppanProperties.Items.Add(Me.inpnumLink2)
        Me.inppanProperties.Items.Add(Me.inpchkExtern2)
        Me.inppanProperties.Items.Add(Me.InputLabel25)
        Me.inppanProperties.Items.Add(Me.inptxtLink2EN)
        Me.inppanProperties.Items.Add(Me.InputLabel22)
        Me.inppanProperties.Items.Add(Me.inpcmbLanguage2)
        Me.inppanProperties.Items.Add(Me.inpgrpLink3)
        Me.inppanProperties.Items.Add(Me.InputLabel19)
        Me.inppanProperties.Items.Add(Me.inptxtLink3DE)
        Me.inppanProperties.Items.Add(Me.InputLabel20)
        Me.inppanProperties.Items.Add(Me.inpnumLink3)
        Me.inppanProperties.Items.Add(Me.inpchkExtern3)
        Me.inppanProperties.Items.Add(Me.InputLabel26)
        Me.inppanProperties.Items.Add(Me.inptxtLink3EN)
        Me.inppanProperties.Items.Add(Me.InputLabel23)
        Me.inppanProperties.Items.Add(Me.inpcmbLanguage3)
        Me.inppanProperties.Items.Add(Me.inpgrpLocation)
        Me.inppanProperties.Items.Add(Me.InputLabel8)
        Me.inppanProperties.Items.Add(Me.inpnumLongitude)
        Me.inppanProperties.Items.Add(Me.InputLabel10)
        Me.inppanProperties.Items.Add(Me.InputLabel9)
        Me.inppanProperties.Items.Add(Me.inpnumLatitude)
        Me.inppanProperties.Items.Add(Me.InputLabel11)
        Me.inppanProperties.Location = New System.Drawing.Point(0, 0)
        Me.inppanProperties.Name = "inppanProperties"
        Me.inppanProperties.Size = New System.Drawing.Size(833, 628)
        Me.inppanProperties.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanProperties, "(default)")
        Me.inppanProperties.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpAdministration
        '
        Me.inpgrpAdministration.Collapsible = True
        Me.inpgrpAdministration.Name = "inpgrpAdministration"
        Me.inpgrpAdministration.Text = "Verwaltung"
        '
        'InputLabel27
        '
        Me.InputLabel27.ElementWidth = 150
        Me.InputLabel27.Name = "InputLabel27"
        '
        'inpchkPublish
        '
        Me.inpchkPublish.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkPublish.Name = "inpchkPublish"
        Me.inpchkPublish.Text = "Exportieren"
        '
        'InputLabel28
        '
        Me.InputLabel28.ElementWidth = 150
        Me.InputLabel28.Name = "InputLabel28"
        '
        'InputLabel3
        '
        Me.InputLabel3.ElementWidth = 80
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Nummer"
        '
        'inptxtNumber
        '
        Me.inptxtNumber.Name = "inptxtNumber"
        Me.inptxtNumber.ReadOnly = True
        Me.inptxtNumber.Width = 150
        '
        'InputLabel5
        '
        Me.InputLabel5.ElementWidth = 150
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Aufnahmedatum"
        '
        'inptxtDate
        '
        Me.inptxtDate.Name = "inptxtDate"
        Me.inptxtDate.ReadOnly = True
        Me.inptxtDate.Width = 170
        '
        'InputLabel6
        '
        Me.InputLabel6.ElementWidth = 150
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Bildgröße"
        '
        'inptxtSize
        '
        Me.inptxtSize.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtSize.Name = "inptxtSize"
        Me.inptxtSize.ReadOnly = True
        Me.inptxtSize.Width = 170
        '
        'InputLabel7
        '
        Me.InputLabel7.Enabled = False
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "          für WebWuerselen"
        '
        'inpchk0512
        '
        Me.inpchk0512.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchk0512.Enabled = False
        Me.inpchk0512.Name = "inpchk0512"
        Me.inpchk0512.Text = "512"
        '
        'inpchk1024
        '
        Me.inpchk1024.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchk1024.Enabled = False
        Me.inpchk1024.Name = "inpchk1024"
        Me.inpchk1024.Text = "1024"
        '
        'inpchk1920
        '
        Me.inpchk1920.Enabled = False
        Me.inpchk1920.Name = "inpchk1920"
        Me.inpchk1920.Text = "1920"
        '
        'InputLabel14
        '
        Me.InputLabel14.ElementWidth = 150
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = "Autor(in)"
        '
        'inpcmbAutor
        '
        Me.inpcmbAutor.Name = "inpcmbAutor"
        Me.inpcmbAutor.Width = 170
        '
        'InputLabel4
        '
        Me.InputLabel4.ElementWidth = 150
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Dateiname"
        '
        'inptxtFilename
        '
        Me.inptxtFilename.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtFilename.Name = "inptxtFilename"
        Me.inptxtFilename.ReadOnly = True
        Me.inptxtFilename.Width = 500
        '
        'inpbutReCalcFilename
        '
        Me.inpbutReCalcFilename.Image = CType(resources.GetObject("inpbutReCalcFilename.Image"), System.Drawing.Image)
        Me.inpbutReCalcFilename.Name = "inpbutReCalcFilename"
        '
        'inpHeaderNames
        '
        Me.inpHeaderNames.Name = "inpHeaderNames"
        Me.inpHeaderNames.Text = "Beschreibung"
        '
        'InputLabel12
        '
        Me.InputLabel12.ElementWidth = 150
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = "Thema"
        '
        'inpcmbObject
        '
        Me.inpcmbObject.Name = "inpcmbObject"
        Me.inpcmbObject.Width = 500
        '
        'InputLabel13
        '
        Me.InputLabel13.ElementWidth = 150
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = "Ortsteil"
        '
        'inpcmbDistrict
        '
        Me.inpcmbDistrict.Name = "inpcmbDistrict"
        Me.inpcmbDistrict.Width = 500
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 150
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "deutsch"
        '
        'inptxtNameGerman
        '
        Me.inptxtNameGerman.ElementHeight = 44
        Me.inptxtNameGerman.Multiline = True
        Me.inptxtNameGerman.Name = "inptxtNameGerman"
        Me.inptxtNameGerman.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Middle
        Me.inptxtNameGerman.Width = 500
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 150
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "englisch"
        '
        'inptextNameEnglish
        '
        Me.inptextNameEnglish.ElementHeight = 44
        Me.inptextNameEnglish.Multiline = True
        Me.inptextNameEnglish.Name = "inptextNameEnglish"
        Me.inptextNameEnglish.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Middle
        Me.inptextNameEnglish.Width = 500
        '
        'inpgrpLink1
        '
        Me.inpgrpLink1.Collapsible = True
        Me.inpgrpLink1.Name = "inpgrpLink1"
        Me.inpgrpLink1.Text = "Link 1"
        '
        'InputLabel16
        '
        Me.InputLabel16.ElementWidth = 150
        Me.InputLabel16.Name = "InputLabel16"
        Me.InputLabel16.Text = "Text DE"
        '
        'inptxtLink1DE
        '
        Me.inptxtLink1DE.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink1DE.Name = "inptxtLink1DE"
        Me.inptxtLink1DE.Width = 300
        '
        'InputLabel15
        '
        Me.InputLabel15.ElementWidth = 70
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = "ID"
        '
        'inpnumLink1
        '
        Me.inpnumLink1.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumLink1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.inpnumLink1.Name = "inpnumLink1"
        Me.inpnumLink1.Width = 70
        '
        'inpchkExtern1
        '
        Me.inpchkExtern1.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpchkExtern1.Name = "inpchkExtern1"
        Me.inpchkExtern1.Text = "intern"
        '
        'InputLabel24
        '
        Me.InputLabel24.ElementWidth = 150
        Me.InputLabel24.Name = "InputLabel24"
        Me.InputLabel24.Text = "Text EN"
        '
        'inptxtLink1EN
        '
        Me.inptxtLink1EN.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink1EN.Name = "inptxtLink1EN"
        Me.inptxtLink1EN.Width = 300
        '
        'InputLabel21
        '
        Me.InputLabel21.ElementWidth = 70
        Me.InputLabel21.Name = "InputLabel21"
        Me.InputLabel21.Text = "Sprache"
        '
        'inpcmbLanguage1
        '
        Me.inpcmbLanguage1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpcmbLanguage1.Name = "inpcmbLanguage1"
        Me.inpcmbLanguage1.Width = 70
        '
        'inpgrpLink2
        '
        Me.inpgrpLink2.Collapsible = True
        Me.inpgrpLink2.Name = "inpgrpLink2"
        Me.inpgrpLink2.Text = "Link 2"
        '
        'InputLabel17
        '
        Me.InputLabel17.ElementWidth = 150
        Me.InputLabel17.Name = "InputLabel17"
        Me.InputLabel17.Text = "Text DE"
        '
        'inptxtLink2DE
        '
        Me.inptxtLink2DE.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink2DE.Name = "inptxtLink2DE"
        Me.inptxtLink2DE.Width = 300
        '
        'InputLabel18
        '
        Me.InputLabel18.Name = "InputLabel18"
        Me.InputLabel18.Text = "ID"
        Me.InputLabel18.Width = 70
        '
        'inpnumLink2
        '
        Me.inpnumLink2.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumLink2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.inpnumLink2.Name = "inpnumLink2"
        Me.inpnumLink2.Width = 70
        '
        'inpchkExtern2
        '
        Me.inpchkExtern2.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpchkExtern2.Name = "inpchkExtern2"
        Me.inpchkExtern2.Text = "intern"
        '
        'InputLabel25
        '
        Me.InputLabel25.Name = "InputLabel25"
        Me.InputLabel25.Text = "Text EN"
        Me.InputLabel25.Width = 150
        '
        'inptxtLink2EN
        '
        Me.inptxtLink2EN.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink2EN.Name = "inptxtLink2EN"
        Me.inptxtLink2EN.Width = 300
        '
        'InputLabel22
        '
        Me.InputLabel22.Name = "InputLabel22"
        Me.InputLabel22.Text = "Sprache"
        Me.InputLabel22.Width = 70
        '
        'inpcmbLanguage2
        '
        Me.inpcmbLanguage2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpcmbLanguage2.Name = "inpcmbLanguage2"
        Me.inpcmbLanguage2.Width = 70
        '
        'inpgrpLink3
        '
        Me.inpgrpLink3.Collapsible = True
        Me.inpgrpLink3.Name = "inpgrpLink3"
        Me.inpgrpLink3.Text = "Link 3"
        '
        'InputLabel19
        '
        Me.InputLabel19.ElementWidth = 150
        Me.InputLabel19.Name = "InputLabel19"
        Me.InputLabel19.Text = "Text DE"
        '
        'inptxtLink3DE
        '
        Me.inptxtLink3DE.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink3DE.Name = "inptxtLink3DE"
        Me.inptxtLink3DE.Width = 300
        '
        'InputLabel20
        '
        Me.InputLabel20.Name = "InputLabel20"
        Me.InputLabel20.Text = "ID"
        Me.InputLabel20.Width = 70
        '
        'inpnumLink3
        '
        Me.inpnumLink3.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumLink3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.inpnumLink3.Name = "inpnumLink3"
        Me.inpnumLink3.Width = 70
        '
        'inpchkExtern3
        '
        Me.inpchkExtern3.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpchkExtern3.Name = "inpchkExtern3"
        Me.inpchkExtern3.Text = "intern"
        '
        'InputLabel26
        '
        Me.InputLabel26.Name = "InputLabel26"
        Me.InputLabel26.Text = "Text EN"
        Me.InputLabel26.Width = 150
        '
        'inptxtLink3EN
        '
        Me.inptxtLink3EN.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inptxtLink3EN.Name = "inptxtLink3EN"
        Me.inptxtLink3EN.Width = 300
        '
        'InputLabel23
        '
        Me.InputLabel23.Name = "InputLabel23"
        Me.InputLabel23.Text = "Sprache"
        Me.InputLabel23.Width = 70
        '
        'inpcmbLanguage3
        '
        Me.inpcmbLanguage3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpcmbLanguage3.Name = "inpcmbLanguage3"
        Me.inpcmbLanguage3.Width = 70
        '
        'inpgrpLocation
        '
        Me.inpgrpLocation.Name = "inpgrpLocation"
        Me.inpgrpLocation.Text = "Ort"
        '
        'InputLabel8
        '
        Me.InputLabel8.ElementWidth = 150
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "geogr. Länge"
        '
        'inpnumLongitude
        '
        Me.inpnumLongitude.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumLongitude.CurrencySymbol = "°"
        Me.inpnumLongitude.Format = "0.00000"
        Me.inpnumLongitude.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.inpnumLongitude.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.inpnumLongitude.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.inpnumLongitude.Name = "inpnumLongitude"
        Me.inpnumLongitude.Value = New Decimal(New Integer() {6, 0, 0, 0})
        Me.inpnumLongitude.Width = 150
        '
        'InputLabel10
        '
        Me.InputLabel10.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = "°"
        '
        'InputLabel9
        '
        Me.InputLabel9.ElementWidth = 150
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "geogr. Breite"
        '
        'inpnumLatitude
        '
        Me.inpnumLatitude.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumLatitude.CurrencySymbol = "°"
        Me.inpnumLatitude.Format = "#.00000"
        Me.inpnumLatitude.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.inpnumLatitude.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.inpnumLatitude.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumLatitude.Name = "inpnumLatitude"
        Me.inpnumLatitude.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumLatitude.Width = 150
        '
        'InputLabel11
        '
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "°"
        '
        'panImage
        '
        Me.panImage.Controls.Add(Me.conPropBottom)
        Me.panImage.Height = 437
        Me.panImage.Location = New System.Drawing.Point(0, 659)
        Me.panImage.Name = "panImage"
        Me.panImage.Size = New System.Drawing.Size(833, 437)
        Me.panImage.SizeRatio = 2.0R
        Me.panImage.TabIndex = 1
        '
        'conPropBottom
        '
        Me.conPropBottom.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conPropBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.conPropBottom.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.conPropBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conPropBottom.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.conPropBottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.conPropBottom.HeaderHeight = 27
        Me.conPropBottom.Location = New System.Drawing.Point(0, 0)
        Me.conPropBottom.Name = "conPropBottom"
        Me.conPropBottom.Panels.Add(Me.panFoto)
        Me.conPropBottom.Panels.Add(Me.panMap)
        Me.conPropBottom.Size = New System.Drawing.Size(833, 437)
        Me.conPropBottom.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.conPropBottom.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conPropBottom, "(default)")
        Me.conPropBottom.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Office2007
        Me.conPropBottom.UseParentVisualStyle = False
        '
        'panFoto
        '
        Me.panFoto.Controls.Add(Me.picImage)
        Me.panFoto.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panFoto.Location = New System.Drawing.Point(0, 27)
        Me.panFoto.Name = "panFoto"
        Me.panFoto.Size = New System.Drawing.Size(414, 410)
        Me.panFoto.TabIndex = 0
        Me.panFoto.Text = "Bild"
        Me.panFoto.Width = 414
        '
        'picImage
        '
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImage.Location = New System.Drawing.Point(0, 0)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(414, 410)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabIndex = 1
        Me.picImage.TabStop = False
        '
        'panMap
        '
        Me.panMap.Controls.Add(Me.gmapOSMTileMap)
        Me.panMap.Height = 437
        Me.panMap.Location = New System.Drawing.Point(418, 27)
        Me.panMap.Name = "panMap"
        Me.panMap.Size = New System.Drawing.Size(415, 410)
        Me.panMap.TabIndex = 1
        Me.panMap.Text = "Karte"
        '
        'gmapOSMTileMap
        '
        Me.gmapOSMTileMap.Bearing = 0!
        Me.gmapOSMTileMap.CanDragMap = True
        Me.gmapOSMTileMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gmapOSMTileMap.EmptyTileColor = System.Drawing.Color.Navy
        Me.gmapOSMTileMap.GrayScaleMode = False
        Me.gmapOSMTileMap.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.gmapOSMTileMap.LevelsKeepInMemmory = 5
        Me.gmapOSMTileMap.Location = New System.Drawing.Point(0, 0)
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
        Me.gmapOSMTileMap.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.gmapOSMTileMap.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gmapOSMTileMap.ShowTileGridLines = False
        Me.gmapOSMTileMap.Size = New System.Drawing.Size(415, 410)
        Me.gmapOSMTileMap.TabIndex = 0
        Me.ThemeController.SetTheme(Me.gmapOSMTileMap, "(default)")
        Me.gmapOSMTileMap.Zoom = 0R
        '
        'PictureEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.ClientSize = New System.Drawing.Size(833, 1309)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon2)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "PictureEdit"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panProperties.ResumeLayout(False)
        CType(Me.inppanProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panImage.ResumeLayout(False)
        CType(Me.conPropBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conPropBottom.ResumeLayout(False)
        Me.panFoto.ResumeLayout(False)
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMap.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.C1Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents RibbonTab1 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar1 As C1.Win.C1Ribbon.RibbonTopToolBar
    Friend WithEvents inppanPictures As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents WebPictureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents hdrWebPicture As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents navWebPicture As C1.Win.C1InputPanel.InputDataNavigator
    Friend WithEvents sepLine As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents lblSafeIndex As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents numSafeIndex As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblFilename As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtFilename As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblPictureName As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtPictureName As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblNameDE As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtNameDE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblNameEN As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents txtNameEN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents lblOrtsteil As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents cmbOrtsteil As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputOption1 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption2 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption3 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption4 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption5 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption6 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption7 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption8 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption9 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption10 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption11 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption12 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption13 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption14 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption15 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption16 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents lblPictureTheme As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents cmbPictureTheme As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputOption17 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption18 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption19 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption20 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption21 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption22 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption23 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents lblDatum As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents dtpDatum As C1.Win.C1InputPanel.InputDatePicker
    Friend WithEvents lblLat As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents numLat As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblLon As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents numLon As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents C1Ribbon2 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu2 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar2 As C1.Win.C1Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar2 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat2 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents RibbonTab2 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonGroup2 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar2 As C1.Win.C1Ribbon.RibbonTopToolBar
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panProperties As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panImage As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanProperties As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpAdministration As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpHeaderNames As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtNameGerman As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inptextNameEnglish As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtNumber As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inptxtFilename As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtDate As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents conPropBottom As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panFoto As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents picImage As C1.Win.C1Input.C1PictureBox
    Friend WithEvents panMap As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtSize As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchk0512 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchk1024 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchk1920 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpgrpLocation As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumLongitude As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpnumLatitude As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel12 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbObject As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbDistrict As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputLabel14 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbAutor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpgrpLink1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel15 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumLink1 As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel16 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLink1DE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inptxtLink2DE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inptxtLink3DE As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel17 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel18 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel19 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel20 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumLink2 As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpnumLink3 As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents gmapOSMTileMap As GMap.NET.WindowsForms.GMapControl
    Friend WithEvents InputLabel21 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbLanguage1 As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpchkExtern1 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel22 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbLanguage2 As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpchkExtern2 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel23 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbLanguage3 As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpchkExtern3 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpgrpLink2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpgrpLink3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel24 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLink1EN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel25 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLink2EN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel26 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtLink3EN As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel27 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkPublish As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel28 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutReCalcFilename As C1.Win.C1InputPanel.InputButton
End Class
