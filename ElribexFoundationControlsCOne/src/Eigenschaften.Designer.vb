<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Eigenschaften
    Inherits ccBaseRibbonForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Eigenschaften))
        Me.C1NavBar1 = New C1.Win.C1Command.C1NavBar()
        Me.navpanCoordinateSystem = New C1.Win.C1Command.C1NavBarPanel()
        Me.inppanAxis = New C1.Win.C1InputPanel.C1InputPanel()
        Me.ighOutputX = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbXMin = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbXMax = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptrbXShift = New C1.Win.C1InputPanel.InputTrackBar()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutOptX = New C1.Win.C1InputPanel.InputButton()
        Me.ighOutputY1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbY1Min = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbY1Max = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptrbY1Shift = New C1.Win.C1InputPanel.InputTrackBar()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutOptY1 = New C1.Win.C1InputPanel.InputButton()
        Me.ighOutputY2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbY2Min = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inbY2Max = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptrbY2Shift = New C1.Win.C1InputPanel.InputTrackBar()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutOptY2 = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader8 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkMouseControl = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel19 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkMemExtrema = New C1.Win.C1InputPanel.InputCheckBox()
        Me.navbarLayout = New C1.Win.C1Command.C1NavBarPanel()
        Me.inppanLayout = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader7 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutApplyElribexStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutApplySystemStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutApplyPuristStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutApplyWORDStyle = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel21 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbOutputFormat = New C1.Win.C1InputPanel.InputComboBox()
        Me.InputGroupHeader9 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel20 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkMemChartstyle = New C1.Win.C1InputPanel.InputCheckBox()
        Me.navpanTitelLegende = New C1.Win.C1Command.C1NavBarPanel()
        Me.inppanLegendAndTitle = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblHeader = New C1.Win.C1InputPanel.InputLabel()
        Me.itbHeader = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpChkHeaderVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.InpChkVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblLegendTitle = New C1.Win.C1InputPanel.InputLabel()
        Me.itbLegendText = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel16 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpChkLegendVisible = New C1.Win.C1InputPanel.InputCheckBox()
        Me.lblLegendeposition = New C1.Win.C1InputPanel.InputLabel()
        Me.irbNorth = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel17 = New C1.Win.C1InputPanel.InputLabel()
        Me.irbSouth = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel18 = New C1.Win.C1InputPanel.InputLabel()
        Me.irbEast = New C1.Win.C1InputPanel.InputRadioButton()
        Me.C1NavBarPanel1 = New C1.Win.C1Command.C1NavBarPanel()
        Me.inppanOutput = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutTitleFontDialog = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutShowPreview = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutOutputOffice = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutSaveToFile = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader6 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblFontX = New C1.Win.C1InputPanel.InputLabel()
        Me.lblFontSizeX = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutTitleXAchseFontDialog = New C1.Win.C1InputPanel.InputButton()
        Me.lblFontY = New C1.Win.C1InputPanel.InputLabel()
        Me.lblFontSizeY = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutTitleYAchseFontDialog = New C1.Win.C1InputPanel.InputButton()
        Me.lblFontY2 = New C1.Win.C1InputPanel.InputLabel()
        Me.lblFontSizeY2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutTitleY2AchseFontDialog = New C1.Win.C1InputPanel.InputButton()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NavBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1NavBar1.SuspendLayout()
        Me.navpanCoordinateSystem.SuspendLayout()
        CType(Me.inppanAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navbarLayout.SuspendLayout()
        CType(Me.inppanLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navpanTitelLegende.SuspendLayout()
        CType(Me.inppanLegendAndTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1NavBarPanel1.SuspendLayout()
        CType(Me.inppanOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1NavBar1
        '
        Me.C1NavBar1.BackColor = System.Drawing.Color.FromArgb(230, 231, 232)
        Me.C1NavBar1.Collapsed = False
        Me.C1NavBar1.Controls.Add(Me.navpanCoordinateSystem)
        Me.C1NavBar1.Controls.Add(Me.navbarLayout)
        Me.C1NavBar1.Controls.Add(Me.navpanTitelLegende)
        Me.C1NavBar1.Controls.Add(Me.C1NavBarPanel1)
        Me.C1NavBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1NavBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1NavBar1.Name = "C1NavBar1"
        Me.C1NavBar1.ShowOptionsMenu = False
        Me.C1NavBar1.Size = New System.Drawing.Size(491, 943)
        Me.C1NavBar1.StripHeight = 31
        Me.C1NavBar1.Style.Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.C1NavBar1.Style.Button.Height = 31
        Me.C1NavBar1.Style.Grip.Height = 7
        Me.C1NavBar1.Style.Panel.Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.C1NavBar1.Style.Panel.Header.Height = 26
        Me.C1NavBar1.Style.Section.Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.C1NavBar1.Style.Section.Header.Height = 18
        Me.C1NavBar1.Style.Section.Header.Indent = 3
        Me.ThemeController.SetTheme(Me.C1NavBar1, "(default)")
        '
        'navpanCoordinateSystem
        '
        Me.navpanCoordinateSystem.Button.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        Me.navpanCoordinateSystem.Button.ImageTransparentColor = System.Drawing.Color.FromArgb(238, 238, 238)
        Me.navpanCoordinateSystem.Button.PanelHeader = "Achsen"
        Me.navpanCoordinateSystem.Button.SmallImage = CType(resources.GetObject("resource.SmallImage"), System.Drawing.Image)
        Me.navpanCoordinateSystem.Button.Text = "Achsen"
        Me.navpanCoordinateSystem.Controls.Add(Me.inppanAxis)
        Me.navpanCoordinateSystem.ForeColor = System.Drawing.Color.Black
        Me.navpanCoordinateSystem.ID = 1
        Me.navpanCoordinateSystem.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.navpanCoordinateSystem.Name = "navpanCoordinateSystem"
        Me.navpanCoordinateSystem.Size = New System.Drawing.Size(489, 664)
        Me.ThemeController.SetTheme(Me.navpanCoordinateSystem, "(default)")
        '
        'inppanAxis
        '
        Me.inppanAxis.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanAxis.DesignScaleFactor = 1.5!
        Me.inppanAxis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanAxis.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanAxis.Items.Add(Me.ighOutputX)
        Me.inppanAxis.Items.Add(Me.InputLabel1)
        Me.inppanAxis.Items.Add(Me.inbXMin)
        Me.inppanAxis.Items.Add(Me.InputLabel2)
        Me.inppanAxis.Items.Add(Me.inbXMax)
        Me.inppanAxis.Items.Add(Me.InputLabel7)
        Me.inppanAxis.Items.Add(Me.inptrbXShift)
        Me.inppanAxis.Items.Add(Me.InputLabel8)
        Me.inppanAxis.Items.Add(Me.inpbutOptX)
        Me.inppanAxis.Items.Add(Me.ighOutputY1)
        Me.inppanAxis.Items.Add(Me.InputLabel3)
        Me.inppanAxis.Items.Add(Me.inbY1Min)
        Me.inppanAxis.Items.Add(Me.InputLabel4)
        Me.inppanAxis.Items.Add(Me.inbY1Max)
        Me.inppanAxis.Items.Add(Me.InputLabel12)
        Me.inppanAxis.Items.Add(Me.inptrbY1Shift)
        Me.inppanAxis.Items.Add(Me.InputLabel9)
        Me.inppanAxis.Items.Add(Me.inpbutOptY1)
        Me.inppanAxis.Items.Add(Me.ighOutputY2)
        Me.inppanAxis.Items.Add(Me.InputLabel5)
        Me.inppanAxis.Items.Add(Me.inbY2Min)
        Me.inppanAxis.Items.Add(Me.InputLabel6)
        Me.inppanAxis.Items.Add(Me.inbY2Max)
        Me.inppanAxis.Items.Add(Me.InputLabel11)
        Me.inppanAxis.Items.Add(Me.inptrbY2Shift)
        Me.inppanAxis.Items.Add(Me.InputLabel10)
        Me.inppanAxis.Items.Add(Me.inpbutOptY2)
        Me.inppanAxis.Items.Add(Me.InputGroupHeader8)
        Me.inppanAxis.Items.Add(Me.InputLabel15)
        Me.inppanAxis.Items.Add(Me.inpchkMouseControl)
        Me.inppanAxis.Items.Add(Me.InputLabel19)
        Me.inppanAxis.Items.Add(Me.inpchkMemExtrema)
        Me.inppanAxis.Location = New System.Drawing.Point(0, 0)
        Me.inppanAxis.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanAxis.Name = "inppanAxis"
        Me.inppanAxis.Size = New System.Drawing.Size(489, 664)
        Me.inppanAxis.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanAxis, "(default)")
        '
        'ighOutputX
        '
        Me.ighOutputX.Collapsible = True
        Me.ighOutputX.Name = "ighOutputX"
        Me.ighOutputX.Text = "X-Achse"
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Min:"
        '
        'inbXMin
        '
        Me.inbXMin.Format = "d"
        Me.inbXMin.Name = "inbXMin"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Max:"
        '
        'inbXMax
        '
        Me.inbXMax.Format = "d"
        Me.inbXMax.Name = "inbXMax"
        '
        'InputLabel7
        '
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = " Verschieben"
        '
        'inptrbXShift
        '
        Me.inptrbXShift.Name = "inptrbXShift"
        Me.inptrbXShift.ToolTipText = "Verschiebt den Achsenausschnitt (ändert Min und Max gleichzeitig)"
        Me.inptrbXShift.Width = 100
        '
        'InputLabel8
        '
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = " "
        '
        'inpbutOptX
        '
        Me.inpbutOptX.Name = "inpbutOptX"
        Me.inpbutOptX.Text = "Optimieren"
        '
        'ighOutputY1
        '
        Me.ighOutputY1.Collapsible = True
        Me.ighOutputY1.Name = "ighOutputY1"
        Me.ighOutputY1.Text = "Y-Achse (links)"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Min:"
        Me.InputLabel3.Width = 70
        '
        'inbY1Min
        '
        Me.inbY1Min.Format = "d"
        Me.inbY1Min.Name = "inbY1Min"
        '
        'InputLabel4
        '
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Max:"
        '
        'inbY1Max
        '
        Me.inbY1Max.Format = "d"
        Me.inbY1Max.Name = "inbY1Max"
        '
        'InputLabel12
        '
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = "Verschieben"
        '
        'inptrbY1Shift
        '
        Me.inptrbY1Shift.Name = "inptrbY1Shift"
        Me.inptrbY1Shift.ToolTipText = "Verschiebt den Achsenausschnitt (ändert Min und Max gleichzeitig)"
        Me.inptrbY1Shift.Width = 75
        '
        'InputLabel9
        '
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = " "
        '
        'inpbutOptY1
        '
        Me.inpbutOptY1.Name = "inpbutOptY1"
        Me.inpbutOptY1.Text = "Optimieren"
        '
        'ighOutputY2
        '
        Me.ighOutputY2.Collapsible = True
        Me.ighOutputY2.Name = "ighOutputY2"
        Me.ighOutputY2.Text = "Y-Achse (rechts)"
        '
        'InputLabel5
        '
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Min:"
        Me.InputLabel5.Width = 70
        '
        'inbY2Min
        '
        Me.inbY2Min.Name = "inbY2Min"
        '
        'InputLabel6
        '
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Max:"
        '
        'inbY2Max
        '
        Me.inbY2Max.Name = "inbY2Max"
        '
        'InputLabel11
        '
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "Verschieben"
        '
        'inptrbY2Shift
        '
        Me.inptrbY2Shift.Name = "inptrbY2Shift"
        Me.inptrbY2Shift.Width = 75
        '
        'InputLabel10
        '
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = " "
        '
        'inpbutOptY2
        '
        Me.inpbutOptY2.Name = "inpbutOptY2"
        Me.inpbutOptY2.Text = "Optimieren"
        '
        'InputGroupHeader8
        '
        Me.InputGroupHeader8.Collapsible = True
        Me.InputGroupHeader8.Name = "InputGroupHeader8"
        Me.InputGroupHeader8.Text = "Extras"
        '
        'InputLabel15
        '
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = " "
        '
        'inpchkMouseControl
        '
        Me.inpchkMouseControl.Name = "inpchkMouseControl"
        Me.inpchkMouseControl.Text = "Zoomen und Verschieben mit Maus"
        '
        'InputLabel19
        '
        Me.InputLabel19.Name = "InputLabel19"
        Me.InputLabel19.Text = " "
        '
        'inpchkMemExtrema
        '
        Me.inpchkMemExtrema.Name = "inpchkMemExtrema"
        Me.inpchkMemExtrema.Text = "Maximum und Minimumwerte merken"
        Me.inpchkMemExtrema.ToolTipText = "Die Einstellungen für die Maximalwerte und die Minimalwerte der Achsen bleibt zwischen den Aufrufen erhalten"
        '
        'navbarLayout
        '
        Me.navbarLayout.Button.PanelHeader = "Layout"
        Me.navbarLayout.Button.Text = "Layout"
        Me.navbarLayout.Controls.Add(Me.inppanLayout)
        Me.navbarLayout.ForeColor = System.Drawing.Color.Black
        Me.navbarLayout.ID = 2
        Me.navbarLayout.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.navbarLayout.Name = "navbarLayout"
        Me.navbarLayout.Size = New System.Drawing.Size(489, 664)
        '
        'inppanLayout
        '
        Me.inppanLayout.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanLayout.DesignScaleFactor = 1.5!
        Me.inppanLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanLayout.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanLayout.Items.Add(Me.InputGroupHeader7)
        Me.inppanLayout.Items.Add(Me.inpbutApplyElribexStyle)
        Me.inppanLayout.Items.Add(Me.inpbutApplySystemStyle)
        Me.inppanLayout.Items.Add(Me.inpbutApplyPuristStyle)
        Me.inppanLayout.Items.Add(Me.inpbutApplyWORDStyle)
        Me.inppanLayout.Items.Add(Me.InputGroupHeader1)
        Me.inppanLayout.Items.Add(Me.InputLabel21)
        Me.inppanLayout.Items.Add(Me.inpcmbOutputFormat)
        Me.inppanLayout.Items.Add(Me.InputGroupHeader9)
        Me.inppanLayout.Items.Add(Me.InputLabel20)
        Me.inppanLayout.Items.Add(Me.inpchkMemChartstyle)
        Me.inppanLayout.Location = New System.Drawing.Point(0, 0)
        Me.inppanLayout.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanLayout.Name = "inppanLayout"
        Me.inppanLayout.Size = New System.Drawing.Size(489, 664)
        Me.inppanLayout.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanLayout, "(default)")
        '
        'InputGroupHeader7
        '
        Me.InputGroupHeader7.Name = "InputGroupHeader7"
        Me.InputGroupHeader7.Text = "Vordefinierte Layouts"
        '
        'inpbutApplyElribexStyle
        '
        Me.inpbutApplyElribexStyle.Image = CType(resources.GetObject("inpbutApplyElribexStyle.Image"), System.Drawing.Image)
        Me.inpbutApplyElribexStyle.Name = "inpbutApplyElribexStyle"
        Me.inpbutApplyElribexStyle.Text = "Elribex Layout anwenden"
        '
        'inpbutApplySystemStyle
        '
        Me.inpbutApplySystemStyle.Image = CType(resources.GetObject("inpbutApplySystemStyle.Image"), System.Drawing.Image)
        Me.inpbutApplySystemStyle.Name = "inpbutApplySystemStyle"
        Me.inpbutApplySystemStyle.Text = "Systemfarben"
        '
        'inpbutApplyPuristStyle
        '
        Me.inpbutApplyPuristStyle.Image = CType(resources.GetObject("inpbutApplyPuristStyle.Image"), System.Drawing.Image)
        Me.inpbutApplyPuristStyle.Name = "inpbutApplyPuristStyle"
        Me.inpbutApplyPuristStyle.Text = "Puristisch (Druck)"
        '
        'inpbutApplyWORDStyle
        '
        Me.inpbutApplyWORDStyle.Image = CType(resources.GetObject("inpbutApplyWORDStyle.Image"), System.Drawing.Image)
        Me.inpbutApplyWORDStyle.Name = "inpbutApplyWORDStyle"
        Me.inpbutApplyWORDStyle.Text = "Für WORD"
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Format"
        '
        'InputLabel21
        '
        Me.InputLabel21.Name = "InputLabel21"
        Me.InputLabel21.Text = "Ausgabeformat"
        '
        'inpcmbOutputFormat
        '
        Me.inpcmbOutputFormat.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbOutputFormat.Name = "inpcmbOutputFormat"
        '
        'InputGroupHeader9
        '
        Me.InputGroupHeader9.Name = "InputGroupHeader9"
        Me.InputGroupHeader9.Text = "Extra"
        '
        'InputLabel20
        '
        Me.InputLabel20.Name = "InputLabel20"
        Me.InputLabel20.Text = " "
        '
        'inpchkMemChartstyle
        '
        Me.inpchkMemChartstyle.Name = "inpchkMemChartstyle"
        Me.inpchkMemChartstyle.Text = "Layout merken und anwenden"
        '
        'navpanTitelLegende
        '
        Me.navpanTitelLegende.Button.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        Me.navpanTitelLegende.Button.ImageTransparentColor = System.Drawing.Color.FromArgb(238, 238, 238)
        Me.navpanTitelLegende.Button.SmallImage = CType(resources.GetObject("resource.SmallImage1"), System.Drawing.Image)
        Me.navpanTitelLegende.Button.Text = "Titel & Legende"
        Me.navpanTitelLegende.Controls.Add(Me.inppanLegendAndTitle)
        Me.navpanTitelLegende.ForeColor = System.Drawing.Color.Black
        Me.navpanTitelLegende.ID = 3
        Me.navpanTitelLegende.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.navpanTitelLegende.Name = "navpanTitelLegende"
        Me.navpanTitelLegende.Size = New System.Drawing.Size(489, 664)
        Me.ThemeController.SetTheme(Me.navpanTitelLegende, "(default)")
        '
        'inppanLegendAndTitle
        '
        Me.inppanLegendAndTitle.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanLegendAndTitle.DesignScaleFactor = 1.5!
        Me.inppanLegendAndTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanLegendAndTitle.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanLegendAndTitle.Items.Add(Me.InputGroupHeader4)
        Me.inppanLegendAndTitle.Items.Add(Me.lblHeader)
        Me.inppanLegendAndTitle.Items.Add(Me.itbHeader)
        Me.inppanLegendAndTitle.Items.Add(Me.InputLabel13)
        Me.inppanLegendAndTitle.Items.Add(Me.inpChkHeaderVisible)
        Me.inppanLegendAndTitle.Items.Add(Me.InputGroupHeader3)
        Me.inppanLegendAndTitle.Items.Add(Me.InputLabel14)
        Me.inppanLegendAndTitle.Items.Add(Me.InpChkVisible)
        Me.inppanLegendAndTitle.Items.Add(Me.InputGroupHeader5)
        Me.inppanLegendAndTitle.Items.Add(Me.lblLegendTitle)
        Me.inppanLegendAndTitle.Items.Add(Me.itbLegendText)
        Me.inppanLegendAndTitle.Items.Add(Me.InputLabel16)
        Me.inppanLegendAndTitle.Items.Add(Me.inpChkLegendVisible)
        Me.inppanLegendAndTitle.Items.Add(Me.lblLegendeposition)
        Me.inppanLegendAndTitle.Items.Add(Me.irbNorth)
        Me.inppanLegendAndTitle.Items.Add(Me.InputLabel17)
        Me.inppanLegendAndTitle.Items.Add(Me.irbSouth)
        Me.inppanLegendAndTitle.Items.Add(Me.InputLabel18)
        Me.inppanLegendAndTitle.Items.Add(Me.irbEast)
        Me.inppanLegendAndTitle.Location = New System.Drawing.Point(0, 0)
        Me.inppanLegendAndTitle.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanLegendAndTitle.Name = "inppanLegendAndTitle"
        Me.inppanLegendAndTitle.Size = New System.Drawing.Size(489, 664)
        Me.inppanLegendAndTitle.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inppanLegendAndTitle, "(default)")
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Überschrift"
        '
        'lblHeader
        '
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Text = "Überschrift: "
        '
        'itbHeader
        '
        Me.itbHeader.Name = "itbHeader"
        '
        'InputLabel13
        '
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = " "
        '
        'inpChkHeaderVisible
        '
        Me.inpChkHeaderVisible.Name = "inpChkHeaderVisible"
        Me.inpChkHeaderVisible.Text = "Überschrift anzeigen"
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Kopieren in die Zwischenablage"
        '
        'InputLabel14
        '
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = " "
        '
        'InpChkVisible
        '
        Me.InpChkVisible.Name = "InpChkVisible"
        Me.InpChkVisible.Text = "Chart nicht anzeigen"
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Legende"
        '
        'lblLegendTitle
        '
        Me.lblLegendTitle.Name = "lblLegendTitle"
        Me.lblLegendTitle.Text = "Überschrift:"
        '
        'itbLegendText
        '
        Me.itbLegendText.Name = "itbLegendText"
        '
        'InputLabel16
        '
        Me.InputLabel16.Name = "InputLabel16"
        Me.InputLabel16.Text = " "
        '
        'inpChkLegendVisible
        '
        Me.inpChkLegendVisible.Name = "inpChkLegendVisible"
        Me.inpChkLegendVisible.Text = "Legende anzeigen"
        '
        'lblLegendeposition
        '
        Me.lblLegendeposition.Name = "lblLegendeposition"
        Me.lblLegendeposition.Text = "Position:"
        '
        'irbNorth
        '
        Me.irbNorth.Name = "irbNorth"
        Me.irbNorth.Text = "Oben"
        '
        'InputLabel17
        '
        Me.InputLabel17.Name = "InputLabel17"
        Me.InputLabel17.Text = " "
        '
        'irbSouth
        '
        Me.irbSouth.Name = "irbSouth"
        Me.irbSouth.Text = "Unten"
        '
        'InputLabel18
        '
        Me.InputLabel18.Name = "InputLabel18"
        Me.InputLabel18.Text = " "
        '
        'irbEast
        '
        Me.irbEast.Name = "irbEast"
        Me.irbEast.Text = "Rechts"
        '
        'C1NavBarPanel1
        '
        Me.C1NavBarPanel1.Button.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        Me.C1NavBarPanel1.Button.ImageTransparentColor = System.Drawing.Color.FromArgb(238, 238, 238)
        Me.C1NavBarPanel1.Button.PanelHeader = "Ausgabe"
        Me.C1NavBarPanel1.Button.SmallImage = CType(resources.GetObject("resource.SmallImage2"), System.Drawing.Image)
        Me.C1NavBarPanel1.Button.Text = "Ausgabe"
        Me.C1NavBarPanel1.Controls.Add(Me.inppanOutput)
        Me.C1NavBarPanel1.ForeColor = System.Drawing.Color.Black
        Me.C1NavBarPanel1.ID = 4
        Me.C1NavBarPanel1.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.C1NavBarPanel1.Name = "C1NavBarPanel1"
        Me.C1NavBarPanel1.Size = New System.Drawing.Size(489, 664)
        Me.ThemeController.SetTheme(Me.C1NavBarPanel1, "(default)")
        '
        'inppanOutput
        '
        Me.inppanOutput.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanOutput.DesignScaleFactor = 1.5!
        Me.inppanOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanOutput.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanOutput.Items.Add(Me.InputGroupHeader2)
        Me.inppanOutput.Items.Add(Me.inpbutTitleFontDialog)
        Me.inppanOutput.Items.Add(Me.inpbutShowPreview)
        Me.inppanOutput.Items.Add(Me.inpbutOutputOffice)
        Me.inppanOutput.Items.Add(Me.inpbutSaveToFile)
        Me.inppanOutput.Items.Add(Me.InputGroupHeader6)
        Me.inppanOutput.Items.Add(Me.lblFontX)
        Me.inppanOutput.Items.Add(Me.lblFontSizeX)
        Me.inppanOutput.Items.Add(Me.inpbutTitleXAchseFontDialog)
        Me.inppanOutput.Items.Add(Me.lblFontY)
        Me.inppanOutput.Items.Add(Me.lblFontSizeY)
        Me.inppanOutput.Items.Add(Me.inpbutTitleYAchseFontDialog)
        Me.inppanOutput.Items.Add(Me.lblFontY2)
        Me.inppanOutput.Items.Add(Me.lblFontSizeY2)
        Me.inppanOutput.Items.Add(Me.inpbutTitleY2AchseFontDialog)
        Me.inppanOutput.Location = New System.Drawing.Point(0, 0)
        Me.inppanOutput.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanOutput.Name = "inppanOutput"
        Me.inppanOutput.Size = New System.Drawing.Size(489, 664)
        Me.inppanOutput.TabIndex = 2
        Me.ThemeController.SetTheme(Me.inppanOutput, "(default)")
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Collapsible = True
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Ausgabe für Office"
        '
        'inpbutTitleFontDialog
        '
        Me.inpbutTitleFontDialog.Image = CType(resources.GetObject("inpbutTitleFontDialog.Image"), System.Drawing.Image)
        Me.inpbutTitleFontDialog.Name = "inpbutTitleFontDialog"
        Me.inpbutTitleFontDialog.Text = "Schriftart und Farbe des Titels wählen"
        '
        'inpbutShowPreview
        '
        Me.inpbutShowPreview.Image = CType(resources.GetObject("inpbutShowPreview.Image"), System.Drawing.Image)
        Me.inpbutShowPreview.Name = "inpbutShowPreview"
        Me.inpbutShowPreview.Text = "Vorschau Anzeigen"
        '
        'inpbutOutputOffice
        '
        Me.inpbutOutputOffice.Image = CType(resources.GetObject("inpbutOutputOffice.Image"), System.Drawing.Image)
        Me.inpbutOutputOffice.Name = "inpbutOutputOffice"
        Me.inpbutOutputOffice.Text = "Chart in Zwischenablage kopieren"
        '
        'inpbutSaveToFile
        '
        Me.inpbutSaveToFile.Image = CType(resources.GetObject("inpbutSaveToFile.Image"), System.Drawing.Image)
        Me.inpbutSaveToFile.Name = "inpbutSaveToFile"
        Me.inpbutSaveToFile.Text = "In Datei speichern"
        '
        'InputGroupHeader6
        '
        Me.InputGroupHeader6.Name = "InputGroupHeader6"
        Me.InputGroupHeader6.Text = "Schriftart und Farbe für die Achse wählen"
        '
        'lblFontX
        '
        Me.lblFontX.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontX.Name = "lblFontX"
        Me.lblFontX.Text = "Label"
        '
        'lblFontSizeX
        '
        Me.lblFontSizeX.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontSizeX.Name = "lblFontSizeX"
        Me.lblFontSizeX.Text = "Label"
        '
        'inpbutTitleXAchseFontDialog
        '
        Me.inpbutTitleXAchseFontDialog.Image = CType(resources.GetObject("inpbutTitleXAchseFontDialog.Image"), System.Drawing.Image)
        Me.inpbutTitleXAchseFontDialog.Name = "inpbutTitleXAchseFontDialog"
        Me.inpbutTitleXAchseFontDialog.Text = "X-Achse"
        '
        'lblFontY
        '
        Me.lblFontY.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontY.Name = "lblFontY"
        Me.lblFontY.Text = "Label"
        '
        'lblFontSizeY
        '
        Me.lblFontSizeY.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontSizeY.Name = "lblFontSizeY"
        Me.lblFontSizeY.Text = "Label"
        '
        'inpbutTitleYAchseFontDialog
        '
        Me.inpbutTitleYAchseFontDialog.Image = CType(resources.GetObject("inpbutTitleYAchseFontDialog.Image"), System.Drawing.Image)
        Me.inpbutTitleYAchseFontDialog.Name = "inpbutTitleYAchseFontDialog"
        Me.inpbutTitleYAchseFontDialog.Text = "Y-Achse"
        '
        'lblFontY2
        '
        Me.lblFontY2.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontY2.Name = "lblFontY2"
        Me.lblFontY2.Text = "Label"
        '
        'lblFontSizeY2
        '
        Me.lblFontSizeY2.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblFontSizeY2.Name = "lblFontSizeY2"
        Me.lblFontSizeY2.Text = "Label"
        '
        'inpbutTitleY2AchseFontDialog
        '
        Me.inpbutTitleY2AchseFontDialog.Image = CType(resources.GetObject("inpbutTitleY2AchseFontDialog.Image"), System.Drawing.Image)
        Me.inpbutTitleY2AchseFontDialog.Name = "inpbutTitleY2AchseFontDialog"
        Me.inpbutTitleY2AchseFontDialog.Text = "Y2-Achse"
        '
        'Eigenschaften
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(491, 943)
        Me.Controls.Add(Me.C1NavBar1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(1152, 243, 1152, 243)
        Me.Name = "Eigenschaften"
        Me.Text = "ChartEdit"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NavBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1NavBar1.ResumeLayout(False)
        Me.navpanCoordinateSystem.ResumeLayout(False)
        CType(Me.inppanAxis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navbarLayout.ResumeLayout(False)
        CType(Me.inppanLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navpanTitelLegende.ResumeLayout(False)
        CType(Me.inppanLegendAndTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1NavBarPanel1.ResumeLayout(False)
        CType(Me.inppanOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdTitleAndLegendView As C1.Win.C1Command.C1Command
    Friend WithEvents cmdLayoutView As C1.Win.C1Command.C1Command
    Friend WithEvents cmdOutputView As C1.Win.C1Command.C1Command
    Friend WithEvents C1NavBar1 As C1.Win.C1Command.C1NavBar
    Friend WithEvents navpanCoordinateSystem As C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents inppanAxis As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents ighOutputX As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbXMin As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbXMax As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptrbXShift As C1.Win.C1InputPanel.InputTrackBar
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutOptX As C1.Win.C1InputPanel.InputButton
    Friend WithEvents ighOutputY1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbY1Min As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbY1Max As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel12 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptrbY1Shift As C1.Win.C1InputPanel.InputTrackBar
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutOptY1 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents ighOutputY2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbY2Min As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inbY2Max As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptrbY2Shift As C1.Win.C1InputPanel.InputTrackBar
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutOptY2 As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader8 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel15 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkMouseControl As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel19 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkMemExtrema As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents navbarLayout As C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents inppanLayout As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader7 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutApplyElribexStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutApplySystemStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutApplyPuristStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutApplyWORDStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader9 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel20 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkMemChartstyle As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents navpanTitelLegende As C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents inppanLegendAndTitle As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblHeader As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents itbHeader As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpChkHeaderVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel14 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InpChkVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblLegendTitle As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents itbLegendText As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel16 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpChkLegendVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblLegendeposition As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents irbNorth As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel17 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents irbSouth As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel18 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents irbEast As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents C1NavBarPanel1 As C1.Win.C1Command.C1NavBarPanel
    Friend WithEvents inppanOutput As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutTitleFontDialog As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutShowPreview As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutOutputOffice As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutSaveToFile As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader6 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblFontX As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblFontSizeX As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutTitleXAchseFontDialog As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblFontY As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblFontSizeY As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutTitleYAchseFontDialog As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblFontY2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblFontSizeY2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutTitleY2AchseFontDialog As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel21 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbOutputFormat As C1.Win.C1InputPanel.InputComboBox
End Class
