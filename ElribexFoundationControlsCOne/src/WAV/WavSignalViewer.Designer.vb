Namespace WAV
Partial Class WavSignalViewer
    Inherits ccBaseRibbonForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WavSignalViewer))
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panProperties = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanCH1 = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkViewP = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkViewThirdOctave = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkViewFastSlow = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkViewLevelResults = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.lblCH1Load = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutLoadCH1WavToCh1 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadCH2WavToCh1 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadClipboardToCh1 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadS1FromS1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblS1 = New C1.Win.C1InputPanel.InputLabel()
        Me.lblCH2Load = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutLoadCH1WavToCh2 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadCH2WavToCh2 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadClipboardToCh2 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadS2FromS1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel18 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblS2 = New C1.Win.C1InputPanel.InputLabel()
        Me.lblCH3Load = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutLoadCH1WavToCh3 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadCH2WavToCh3 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadClipboardToCh3 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadS3FromS1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel19 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblS3 = New C1.Win.C1InputPanel.InputLabel()
        Me.lblCH4Load = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutLoadCH1WavToCh4 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadCH2WavToCh4 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadClipboardToCh4 = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutLoadS4FromS1 = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel20 = New C1.Win.C1InputPanel.InputLabel()
        Me.inplblS4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpoptSig1 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSig2 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSig3 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSig4 = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpgrpDateiCH1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFolder = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpbutLoad = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtFilename = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtSampleOrigCount = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtChannelCount = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inptxtOrigSamplingRate = New C1.Win.C1InputPanel.InputTextBox()
        Me.inpgrpSignal = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutResetTrigger = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutCopyToClipBoard = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel15 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpoptZ = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptC = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptA = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inplblGain = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumGain = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblShift = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTShift = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblTrigger = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTrigger = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inplblDuration = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumDuration = New C1.Win.C1InputPanel.InputNumericBox()
        Me.inpgrpView = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel16 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpchkIncludeS1 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkIncludeS2 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkIncludeS3 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkIncludeS4 = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpoptScalingAuto = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptScalingManual = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptScalingOverall = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
        Me.InputLabel14 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumY1Min = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel10 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumY1Max = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel12 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTMin = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel17 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTMax = New C1.Win.C1InputPanel.InputNumericBox()
        Me.panSignals = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conSignals = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panTimeSignal = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.chtCH = New C1.Win.C1Chart.C1Chart()
        Me.panRMSSignal = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.chtRMS = New C1.Win.C1Chart.C1Chart()
        Me.panResult = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conResult = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panResultCH = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.chtThirdOctave = New C1.Win.C1Chart.C1Chart()
        Me.panResultThirdOctave = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdResult = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inptxtCurrentP = New C1.Win.C1InputPanel.InputTextBox()
        Me.inptxtCurrentT = New C1.Win.C1InputPanel.InputTextBox()
        Me.InputLabel11 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel13 = New C1.Win.C1InputPanel.InputLabel()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panProperties.SuspendLayout()
        CType(Me.inppanCH1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSignals.SuspendLayout()
        CType(Me.conSignals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conSignals.SuspendLayout()
        Me.panTimeSignal.SuspendLayout()
        CType(Me.chtCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRMSSignal.SuspendLayout()
        CType(Me.chtRMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panResult.SuspendLayout()
        CType(Me.conResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conResult.SuspendLayout()
        Me.panResultCH.SuspendLayout()
        CType(Me.chtThirdOctave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panResultThirdOctave.SuspendLayout()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panProperties)
        Me.conMain.Panels.Add(Me.panSignals)
        Me.conMain.Panels.Add(Me.panResult)
        Me.conMain.Size = New System.Drawing.Size(3135, 1602)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panProperties
        '
        Me.panProperties.Collapsible = True
        Me.panProperties.Controls.Add(Me.inppanCH1)
        Me.panProperties.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panProperties.KeepRelativeSize = False
        Me.panProperties.Location = New System.Drawing.Point(0, 0)
        Me.panProperties.MinWidth = 333
        Me.panProperties.Name = "panProperties"
        Me.panProperties.Resizable = False
        Me.panProperties.Size = New System.Drawing.Size(323, 1602)
        Me.panProperties.SizeRatio = 26.64R
        Me.panProperties.TabIndex = 1
        Me.panProperties.Width = 333
        '
        'inppanCH1
        '
        Me.inppanCH1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanCH1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanCH1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inppanCH1.Items.Add(Me.InputGroupHeader3)
        Me.inppanCH1.Items.Add(Me.inpchkViewP)
        Me.inppanCH1.Items.Add(Me.inpchkViewThirdOctave)
        Me.inppanCH1.Items.Add(Me.inpchkViewFastSlow)
        Me.inppanCH1.Items.Add(Me.inpchkViewLevelResults)
        Me.inppanCH1.Items.Add(Me.InputGroupHeader1)
        Me.inppanCH1.Items.Add(Me.lblCH1Load)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH1WavToCh1)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH2WavToCh1)
        Me.inppanCH1.Items.Add(Me.inpbutLoadClipboardToCh1)
        Me.inppanCH1.Items.Add(Me.inpbutLoadS1FromS1)
        Me.inppanCH1.Items.Add(Me.InputLabel9)
        Me.inppanCH1.Items.Add(Me.inplblS1)
        Me.inppanCH1.Items.Add(Me.lblCH2Load)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH1WavToCh2)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH2WavToCh2)
        Me.inppanCH1.Items.Add(Me.inpbutLoadClipboardToCh2)
        Me.inppanCH1.Items.Add(Me.inpbutLoadS2FromS1)
        Me.inppanCH1.Items.Add(Me.InputLabel18)
        Me.inppanCH1.Items.Add(Me.inplblS2)
        Me.inppanCH1.Items.Add(Me.lblCH3Load)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH1WavToCh3)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH2WavToCh3)
        Me.inppanCH1.Items.Add(Me.inpbutLoadClipboardToCh3)
        Me.inppanCH1.Items.Add(Me.inpbutLoadS3FromS1)
        Me.inppanCH1.Items.Add(Me.InputLabel19)
        Me.inppanCH1.Items.Add(Me.inplblS3)
        Me.inppanCH1.Items.Add(Me.lblCH4Load)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH1WavToCh4)
        Me.inppanCH1.Items.Add(Me.inpbutLoadCH2WavToCh4)
        Me.inppanCH1.Items.Add(Me.inpbutLoadClipboardToCh4)
        Me.inppanCH1.Items.Add(Me.inpbutLoadS4FromS1)
        Me.inppanCH1.Items.Add(Me.InputLabel20)
        Me.inppanCH1.Items.Add(Me.inplblS4)
        Me.inppanCH1.Items.Add(Me.InputGroupHeader2)
        Me.inppanCH1.Items.Add(Me.InputLabel8)
        Me.inppanCH1.Items.Add(Me.inpoptSig1)
        Me.inppanCH1.Items.Add(Me.inpoptSig2)
        Me.inppanCH1.Items.Add(Me.inpoptSig3)
        Me.inppanCH1.Items.Add(Me.inpoptSig4)
        Me.inppanCH1.Items.Add(Me.inpgrpDateiCH1)
        Me.inppanCH1.Items.Add(Me.InputLabel4)
        Me.inppanCH1.Items.Add(Me.inptxtFolder)
        Me.inppanCH1.Items.Add(Me.inpbutLoad)
        Me.inppanCH1.Items.Add(Me.InputLabel5)
        Me.inppanCH1.Items.Add(Me.inptxtFilename)
        Me.inppanCH1.Items.Add(Me.InputLabel1)
        Me.inppanCH1.Items.Add(Me.inptxtSampleOrigCount)
        Me.inppanCH1.Items.Add(Me.InputLabel3)
        Me.inppanCH1.Items.Add(Me.inptxtChannelCount)
        Me.inppanCH1.Items.Add(Me.InputLabel2)
        Me.inppanCH1.Items.Add(Me.inptxtOrigSamplingRate)
        Me.inppanCH1.Items.Add(Me.inpgrpSignal)
        Me.inppanCH1.Items.Add(Me.InputLabel7)
        Me.inppanCH1.Items.Add(Me.inpbutResetTrigger)
        Me.inppanCH1.Items.Add(Me.inpbutCopyToClipBoard)
        Me.inppanCH1.Items.Add(Me.InputLabel15)
        Me.inppanCH1.Items.Add(Me.inpoptZ)
        Me.inppanCH1.Items.Add(Me.inpoptC)
        Me.inppanCH1.Items.Add(Me.inpoptA)
        Me.inppanCH1.Items.Add(Me.inplblGain)
        Me.inppanCH1.Items.Add(Me.inpnumGain)
        Me.inppanCH1.Items.Add(Me.inplblShift)
        Me.inppanCH1.Items.Add(Me.inpnumTShift)
        Me.inppanCH1.Items.Add(Me.inplblTrigger)
        Me.inppanCH1.Items.Add(Me.inpnumTrigger)
        Me.inppanCH1.Items.Add(Me.inplblDuration)
        Me.inppanCH1.Items.Add(Me.inpnumDuration)
        Me.inppanCH1.Items.Add(Me.inpgrpView)
        Me.inppanCH1.Items.Add(Me.InputLabel16)
        Me.inppanCH1.Items.Add(Me.inpchkIncludeS1)
        Me.inppanCH1.Items.Add(Me.inpchkIncludeS2)
        Me.inppanCH1.Items.Add(Me.inpchkIncludeS3)
        Me.inppanCH1.Items.Add(Me.inpchkIncludeS4)
        Me.inppanCH1.Items.Add(Me.InputLabel6)
        Me.inppanCH1.Items.Add(Me.inpoptScalingAuto)
        Me.inppanCH1.Items.Add(Me.inpoptScalingManual)
        Me.inppanCH1.Items.Add(Me.inpoptScalingOverall)
        Me.inppanCH1.Items.Add(Me.InputSeparator1)
        Me.inppanCH1.Items.Add(Me.InputLabel14)
        Me.inppanCH1.Items.Add(Me.inpnumY1Min)
        Me.inppanCH1.Items.Add(Me.InputLabel10)
        Me.inppanCH1.Items.Add(Me.inpnumY1Max)
        Me.inppanCH1.Items.Add(Me.InputLabel12)
        Me.inppanCH1.Items.Add(Me.inpnumTMin)
        Me.inppanCH1.Items.Add(Me.InputLabel17)
        Me.inppanCH1.Items.Add(Me.inpnumTMax)
        Me.inppanCH1.Items.Add(Me.InputGroupHeader4)
        Me.inppanCH1.Items.Add(Me.InputLabel11)
        Me.inppanCH1.Items.Add(Me.inptxtCurrentP)
        Me.inppanCH1.Items.Add(Me.InputLabel13)
        Me.inppanCH1.Items.Add(Me.inptxtCurrentT)
        Me.inppanCH1.Location = New System.Drawing.Point(0, 0)
        Me.inppanCH1.Name = "inppanCH1"
        Me.inppanCH1.Size = New System.Drawing.Size(323, 1602)
        Me.inppanCH1.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanCH1, "(default)")
        Me.inppanCH1.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Ansicht"
        '
        'inpchkViewP
        '
        Me.inpchkViewP.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkViewP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.inpchkViewP.ElementWidth = 120
        Me.inpchkViewP.Name = "inpchkViewP"
        Me.inpchkViewP.Text = "Zeitverlauf"
        '
        'inpchkViewThirdOctave
        '
        Me.inpchkViewThirdOctave.Name = "inpchkViewThirdOctave"
        Me.inpchkViewThirdOctave.Text = "Terzspektren"
        '
        'inpchkViewFastSlow
        '
        Me.inpchkViewFastSlow.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkViewFastSlow.ElementWidth = 120
        Me.inpchkViewFastSlow.Name = "inpchkViewFastSlow"
        Me.inpchkViewFastSlow.Text = "Effektivwerte"
        '
        'inpchkViewLevelResults
        '
        Me.inpchkViewLevelResults.ElementWidth = 120
        Me.inpchkViewLevelResults.Name = "inpchkViewLevelResults"
        Me.inpchkViewLevelResults.Text = "Pegeltabelle"
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Signale laden"
        '
        'lblCH1Load
        '
        Me.lblCH1Load.ElementWidth = 20
        Me.lblCH1Load.Name = "lblCH1Load"
        Me.lblCH1Load.Text = "S1"
        '
        'inpbutLoadCH1WavToCh1
        '
        Me.inpbutLoadCH1WavToCh1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH1WavToCh1.Image = CType(resources.GetObject("inpbutLoadCH1WavToCh1.Image"), System.Drawing.Image)
        Me.inpbutLoadCH1WavToCh1.Name = "inpbutLoadCH1WavToCh1"
        '
        'inpbutLoadCH2WavToCh1
        '
        Me.inpbutLoadCH2WavToCh1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH2WavToCh1.Image = CType(resources.GetObject("inpbutLoadCH2WavToCh1.Image"), System.Drawing.Image)
        Me.inpbutLoadCH2WavToCh1.Name = "inpbutLoadCH2WavToCh1"
        '
        'inpbutLoadClipboardToCh1
        '
        Me.inpbutLoadClipboardToCh1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadClipboardToCh1.Image = CType(resources.GetObject("inpbutLoadClipboardToCh1.Image"), System.Drawing.Image)
        Me.inpbutLoadClipboardToCh1.Name = "inpbutLoadClipboardToCh1"
        '
        'inpbutLoadS1FromS1
        '
        Me.inpbutLoadS1FromS1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadS1FromS1.Name = "inpbutLoadS1FromS1"
        Me.inpbutLoadS1FromS1.Text = "= S 1"
        Me.inpbutLoadS1FromS1.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
        '
        'InputLabel9
        '
        Me.InputLabel9.ElementWidth = 20
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.WordWrap = False
        '
        'inplblS1
        '
        Me.inplblS1.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblS1.Name = "inplblS1"
        Me.inplblS1.Text = "Label"
        '
        'lblCH2Load
        '
        Me.lblCH2Load.ElementWidth = 20
        Me.lblCH2Load.Name = "lblCH2Load"
        Me.lblCH2Load.Text = "S2"
        '
        'inpbutLoadCH1WavToCh2
        '
        Me.inpbutLoadCH1WavToCh2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH1WavToCh2.Image = CType(resources.GetObject("inpbutLoadCH1WavToCh2.Image"), System.Drawing.Image)
        Me.inpbutLoadCH1WavToCh2.Name = "inpbutLoadCH1WavToCh2"
        '
        'inpbutLoadCH2WavToCh2
        '
        Me.inpbutLoadCH2WavToCh2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH2WavToCh2.Image = CType(resources.GetObject("inpbutLoadCH2WavToCh2.Image"), System.Drawing.Image)
        Me.inpbutLoadCH2WavToCh2.Name = "inpbutLoadCH2WavToCh2"
        '
        'inpbutLoadClipboardToCh2
        '
        Me.inpbutLoadClipboardToCh2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadClipboardToCh2.Image = CType(resources.GetObject("inpbutLoadClipboardToCh2.Image"), System.Drawing.Image)
        Me.inpbutLoadClipboardToCh2.Name = "inpbutLoadClipboardToCh2"
        '
        'inpbutLoadS2FromS1
        '
        Me.inpbutLoadS2FromS1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadS2FromS1.Name = "inpbutLoadS2FromS1"
        Me.inpbutLoadS2FromS1.Text = "= S 1"
        '
        'InputLabel18
        '
        Me.InputLabel18.ElementWidth = 20
        Me.InputLabel18.Name = "InputLabel18"
        Me.InputLabel18.WordWrap = False
        '
        'inplblS2
        '
        Me.inplblS2.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblS2.Name = "inplblS2"
        Me.inplblS2.Text = "Label"
        '
        'lblCH3Load
        '
        Me.lblCH3Load.ElementWidth = 20
        Me.lblCH3Load.Name = "lblCH3Load"
        Me.lblCH3Load.Text = "S3"
        '
        'inpbutLoadCH1WavToCh3
        '
        Me.inpbutLoadCH1WavToCh3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH1WavToCh3.Image = CType(resources.GetObject("inpbutLoadCH1WavToCh3.Image"), System.Drawing.Image)
        Me.inpbutLoadCH1WavToCh3.Name = "inpbutLoadCH1WavToCh3"
        '
        'inpbutLoadCH2WavToCh3
        '
        Me.inpbutLoadCH2WavToCh3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH2WavToCh3.Image = CType(resources.GetObject("inpbutLoadCH2WavToCh3.Image"), System.Drawing.Image)
        Me.inpbutLoadCH2WavToCh3.Name = "inpbutLoadCH2WavToCh3"
        '
        'inpbutLoadClipboardToCh3
        '
        Me.inpbutLoadClipboardToCh3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadClipboardToCh3.Image = CType(resources.GetObject("inpbutLoadClipboardToCh3.Image"), System.Drawing.Image)
        Me.inpbutLoadClipboardToCh3.Name = "inpbutLoadClipboardToCh3"
        '
        'inpbutLoadS3FromS1
        '
        Me.inpbutLoadS3FromS1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadS3FromS1.Name = "inpbutLoadS3FromS1"
        Me.inpbutLoadS3FromS1.Text = "= S 1"
        '
        'InputLabel19
        '
        Me.InputLabel19.ElementWidth = 20
        Me.InputLabel19.Name = "InputLabel19"
        Me.InputLabel19.WordWrap = False
        '
        'inplblS3
        '
        Me.inplblS3.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.inplblS3.Name = "inplblS3"
        Me.inplblS3.Text = "Label"
        '
        'lblCH4Load
        '
        Me.lblCH4Load.ElementWidth = 20
        Me.lblCH4Load.Name = "lblCH4Load"
        Me.lblCH4Load.Text = "S4"
        '
        'inpbutLoadCH1WavToCh4
        '
        Me.inpbutLoadCH1WavToCh4.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH1WavToCh4.Image = CType(resources.GetObject("inpbutLoadCH1WavToCh4.Image"), System.Drawing.Image)
        Me.inpbutLoadCH1WavToCh4.Name = "inpbutLoadCH1WavToCh4"
        '
        'inpbutLoadCH2WavToCh4
        '
        Me.inpbutLoadCH2WavToCh4.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadCH2WavToCh4.Image = CType(resources.GetObject("inpbutLoadCH2WavToCh4.Image"), System.Drawing.Image)
        Me.inpbutLoadCH2WavToCh4.Name = "inpbutLoadCH2WavToCh4"
        '
        'inpbutLoadClipboardToCh4
        '
        Me.inpbutLoadClipboardToCh4.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadClipboardToCh4.Image = CType(resources.GetObject("inpbutLoadClipboardToCh4.Image"), System.Drawing.Image)
        Me.inpbutLoadClipboardToCh4.Name = "inpbutLoadClipboardToCh4"
        '
        'inpbutLoadS4FromS1
        '
        Me.inpbutLoadS4FromS1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutLoadS4FromS1.Name = "inpbutLoadS4FromS1"
        Me.inpbutLoadS4FromS1.Text = "= S 1"
        '
        'InputLabel20
        '
        Me.InputLabel20.ElementWidth = 20
        Me.InputLabel20.Name = "InputLabel20"
        Me.InputLabel20.WordWrap = False
        '
        'inplblS4
        '
        Me.inplblS4.Name = "inplblS4"
        Me.inplblS4.Text = "Label"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Signal auswählen"
        '
        'InputLabel8
        '
        Me.InputLabel8.ElementWidth = 65
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Text = "Auswahl"
        Me.InputLabel8.WordWrap = False
        '
        'inpoptSig1
        '
        Me.inpoptSig1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptSig1.Checked = True
        Me.inpoptSig1.GroupName = "Signal"
        Me.inpoptSig1.Name = "inpoptSig1"
        Me.inpoptSig1.Text = "S1"
        '
        'inpoptSig2
        '
        Me.inpoptSig2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptSig2.GroupName = "Signal"
        Me.inpoptSig2.Name = "inpoptSig2"
        Me.inpoptSig2.Text = "S2"
        '
        'inpoptSig3
        '
        Me.inpoptSig3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptSig3.GroupName = "Signal"
        Me.inpoptSig3.Name = "inpoptSig3"
        Me.inpoptSig3.Text = "S3"
        '
        'inpoptSig4
        '
        Me.inpoptSig4.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptSig4.GroupName = "Signal"
        Me.inpoptSig4.Name = "inpoptSig4"
        Me.inpoptSig4.Text = "S4"
        '
        'inpgrpDateiCH1
        '
        Me.inpgrpDateiCH1.Collapsed = True
        Me.inpgrpDateiCH1.Collapsible = True
        Me.inpgrpDateiCH1.Name = "inpgrpDateiCH1"
        Me.inpgrpDateiCH1.Text = "WAV-Datei"
        '
        'InputLabel4
        '
        Me.InputLabel4.ElementWidth = 65
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Verzeichnis"
        Me.InputLabel4.WordWrap = False
        '
        'inptxtFolder
        '
        Me.inptxtFolder.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtFolder.Name = "inptxtFolder"
        Me.inptxtFolder.ReadOnly = True
        Me.inptxtFolder.Width = 200
        '
        'inpbutLoad
        '
        Me.inpbutLoad.Name = "inpbutLoad"
        Me.inpbutLoad.Text = "..."
        '
        'InputLabel5
        '
        Me.InputLabel5.ElementWidth = 65
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Datei"
        Me.InputLabel5.WordWrap = False
        '
        'inptxtFilename
        '
        Me.inptxtFilename.Name = "inptxtFilename"
        Me.inptxtFilename.ReadOnly = True
        Me.inptxtFilename.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.inptxtFilename.Width = 200
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 65
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Abtastwerte"
        Me.InputLabel1.WordWrap = False
        '
        'inptxtSampleOrigCount
        '
        Me.inptxtSampleOrigCount.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inptxtSampleOrigCount.Name = "inptxtSampleOrigCount"
        Me.inptxtSampleOrigCount.ReadOnly = True
        Me.inptxtSampleOrigCount.Text = "96000"
        Me.inptxtSampleOrigCount.Width = 60
        Me.inptxtSampleOrigCount.WordWrap = False
        '
        'InputLabel3
        '
        Me.InputLabel3.ElementWidth = 40
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Padding = New System.Windows.Forms.Padding(62, 0, 0, 0)
        Me.InputLabel3.Text = "Kanäle"
        Me.InputLabel3.WordWrap = False
        '
        'inptxtChannelCount
        '
        Me.inptxtChannelCount.Name = "inptxtChannelCount"
        Me.inptxtChannelCount.ReadOnly = True
        Me.inptxtChannelCount.Width = 30
        Me.inptxtChannelCount.WordWrap = False
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 65
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Abtastrate"
        Me.InputLabel2.WordWrap = False
        '
        'inptxtOrigSamplingRate
        '
        Me.inptxtOrigSamplingRate.Name = "inptxtOrigSamplingRate"
        Me.inptxtOrigSamplingRate.ReadOnly = True
        Me.inptxtOrigSamplingRate.Width = 60
        Me.inptxtOrigSamplingRate.WordWrap = False
        '
        'inpgrpSignal
        '
        Me.inpgrpSignal.Name = "inpgrpSignal"
        Me.inpgrpSignal.Text = "Ausgewähltes Signal (S)"
        '
        'InputLabel7
        '
        Me.InputLabel7.ElementWidth = 65
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Befehle"
        Me.InputLabel7.WordWrap = False
        '
        'inpbutResetTrigger
        '
        Me.inpbutResetTrigger.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpbutResetTrigger.Image = CType(resources.GetObject("inpbutResetTrigger.Image"), System.Drawing.Image)
        Me.inpbutResetTrigger.Name = "inpbutResetTrigger"
        '
        'inpbutCopyToClipBoard
        '
        Me.inpbutCopyToClipBoard.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutCopyToClipBoard.Image = CType(resources.GetObject("inpbutCopyToClipBoard.Image"), System.Drawing.Image)
        Me.inpbutCopyToClipBoard.Name = "inpbutCopyToClipBoard"
        '
        'InputLabel15
        '
        Me.InputLabel15.ElementWidth = 65
        Me.InputLabel15.Name = "InputLabel15"
        Me.InputLabel15.Text = "Bewertung"
        '
        'inpoptZ
        '
        Me.inpoptZ.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptZ.Checked = True
        Me.inpoptZ.GroupName = "Weighting"
        Me.inpoptZ.Name = "inpoptZ"
        Me.inpoptZ.Tag = "1"
        Me.inpoptZ.Text = "Z"
        '
        'inpoptC
        '
        Me.inpoptC.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptC.GroupName = "Weighting"
        Me.inpoptC.Name = "inpoptC"
        Me.inpoptC.Tag = "4"
        Me.inpoptC.Text = "C"
        '
        'inpoptA
        '
        Me.inpoptA.GroupName = "Weighting"
        Me.inpoptA.Name = "inpoptA"
        Me.inpoptA.Tag = "2"
        Me.inpoptA.Text = "A"
        '
        'inplblGain
        '
        Me.inplblGain.ElementWidth = 65
        Me.inplblGain.Name = "inplblGain"
        Me.inplblGain.Text = "Kalibrierung"
        Me.inplblGain.WordWrap = False
        '
        'inpnumGain
        '
        Me.inpnumGain.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumGain.Name = "inpnumGain"
        Me.inpnumGain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumGain.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumGain.Width = 81
        '
        'inplblShift
        '
        Me.inplblShift.Name = "inplblShift"
        Me.inplblShift.Text = "delta t"
        Me.inplblShift.Width = 35
        '
        'inpnumTShift
        '
        Me.inpnumTShift.CurrencySymbol = "s"
        Me.inpnumTShift.DecimalPlaces = 6
        Me.inpnumTShift.Format = "c"
        Me.inpnumTShift.Name = "inpnumTShift"
        Me.inpnumTShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumTShift.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.inpnumTShift.Width = 81
        '
        'inplblTrigger
        '
        Me.inplblTrigger.ElementWidth = 65
        Me.inplblTrigger.Name = "inplblTrigger"
        Me.inplblTrigger.Text = "Trigger"
        '
        'inpnumTrigger
        '
        Me.inpnumTrigger.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumTrigger.CurrencySymbol = "s"
        Me.inpnumTrigger.DecimalPlaces = 6
        Me.inpnumTrigger.Format = "c"
        Me.inpnumTrigger.Name = "inpnumTrigger"
        Me.inpnumTrigger.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumTrigger.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.inpnumTrigger.Width = 81
        '
        'inplblDuration
        '
        Me.inplblDuration.Name = "inplblDuration"
        Me.inplblDuration.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.inplblDuration.Text = "Dauer"
        Me.inplblDuration.Width = 35
        '
        'inpnumDuration
        '
        Me.inpnumDuration.CurrencySymbol = "s"
        Me.inpnumDuration.DecimalPlaces = 5
        Me.inpnumDuration.Format = "c"
        Me.inpnumDuration.Name = "inpnumDuration"
        Me.inpnumDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumDuration.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumDuration.Width = 81
        '
        'inpgrpView
        '
        Me.inpgrpView.Name = "inpgrpView"
        Me.inpgrpView.Text = "Darstellung des Zeitverlaufs"
        '
        'InputLabel16
        '
        Me.InputLabel16.ElementWidth = 65
        Me.InputLabel16.Name = "InputLabel16"
        Me.InputLabel16.Text = "Anzeigen"
        Me.InputLabel16.WordWrap = False
        '
        'inpchkIncludeS1
        '
        Me.inpchkIncludeS1.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkIncludeS1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.inpchkIncludeS1.Name = "inpchkIncludeS1"
        Me.inpchkIncludeS1.Text = "S1"
        '
        'inpchkIncludeS2
        '
        Me.inpchkIncludeS2.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkIncludeS2.Name = "inpchkIncludeS2"
        Me.inpchkIncludeS2.Text = "S2"
        '
        'inpchkIncludeS3
        '
        Me.inpchkIncludeS3.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkIncludeS3.Name = "inpchkIncludeS3"
        Me.inpchkIncludeS3.Text = "S3"
        '
        'inpchkIncludeS4
        '
        Me.inpchkIncludeS4.Name = "inpchkIncludeS4"
        Me.inpchkIncludeS4.Text = "S4"
        '
        'InputLabel6
        '
        Me.InputLabel6.ElementWidth = 65
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Skalierung"
        '
        'inpoptScalingAuto
        '
        Me.inpoptScalingAuto.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptScalingAuto.Checked = True
        Me.inpoptScalingAuto.GroupName = "Scaling"
        Me.inpoptScalingAuto.Name = "inpoptScalingAuto"
        Me.inpoptScalingAuto.Text = "Sx"
        '
        'inpoptScalingManual
        '
        Me.inpoptScalingManual.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptScalingManual.GroupName = "Scaling"
        Me.inpoptScalingManual.Name = "inpoptScalingManual"
        Me.inpoptScalingManual.Text = "manuell"
        '
        'inpoptScalingOverall
        '
        Me.inpoptScalingOverall.GroupName = "Scaling"
        Me.inpoptScalingOverall.Name = "inpoptScalingOverall"
        Me.inpoptScalingOverall.Text = "Über alle Signale"
        '
        'InputSeparator1
        '
        Me.InputSeparator1.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.InputSeparator1.Name = "InputSeparator1"
        '
        'InputLabel14
        '
        Me.InputLabel14.ElementWidth = 65
        Me.InputLabel14.Name = "InputLabel14"
        Me.InputLabel14.Text = "p min"
        Me.InputLabel14.WordWrap = False
        '
        'inpnumY1Min
        '
        Me.inpnumY1Min.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumY1Min.CurrencySymbol = "Pa"
        Me.inpnumY1Min.DecimalPlaces = 2
        Me.inpnumY1Min.Format = "c"
        Me.inpnumY1Min.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.inpnumY1Min.Minimum = New Decimal(New Integer() {10000000, 0, 0, -2147483648})
        Me.inpnumY1Min.Name = "inpnumY1Min"
        Me.inpnumY1Min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumY1Min.Width = 81
        '
        'InputLabel10
        '
        Me.InputLabel10.ElementWidth = 35
        Me.InputLabel10.Name = "InputLabel10"
        Me.InputLabel10.Text = "p max"
        Me.InputLabel10.WordWrap = False
        '
        'inpnumY1Max
        '
        Me.inpnumY1Max.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpnumY1Max.CurrencySymbol = "Pa"
        Me.inpnumY1Max.DecimalPlaces = 2
        Me.inpnumY1Max.Format = "c"
        Me.inpnumY1Max.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.inpnumY1Max.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.inpnumY1Max.Name = "inpnumY1Max"
        Me.inpnumY1Max.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumY1Max.Width = 81
        '
        'InputLabel12
        '
        Me.InputLabel12.ElementWidth = 65
        Me.InputLabel12.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Near
        Me.InputLabel12.Name = "InputLabel12"
        Me.InputLabel12.Text = "t min"
        Me.InputLabel12.WordWrap = False
        '
        'inpnumTMin
        '
        Me.inpnumTMin.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpnumTMin.CurrencySymbol = "s"
        Me.inpnumTMin.DecimalPlaces = 4
        Me.inpnumTMin.Format = "c"
        Me.inpnumTMin.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.inpnumTMin.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.inpnumTMin.Name = "inpnumTMin"
        Me.inpnumTMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumTMin.Width = 81
        '
        'InputLabel17
        '
        Me.InputLabel17.ElementWidth = 35
        Me.InputLabel17.Name = "InputLabel17"
        Me.InputLabel17.Text = "t max"
        Me.InputLabel17.WordWrap = False
        '
        'inpnumTMax
        '
        Me.inpnumTMax.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpnumTMax.CurrencySymbol = "s"
        Me.inpnumTMax.DecimalPlaces = 4
        Me.inpnumTMax.Format = "c"
        Me.inpnumTMax.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.inpnumTMax.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.inpnumTMax.Name = "inpnumTMax"
        Me.inpnumTMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.inpnumTMax.Width = 81
        '
        'panSignals
        '
        Me.panSignals.Controls.Add(Me.conSignals)
        Me.panSignals.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panSignals.Height = 1602
        Me.panSignals.Location = New System.Drawing.Point(334, 0)
        Me.panSignals.Name = "panSignals"
        Me.panSignals.Size = New System.Drawing.Size(1398, 1602)
        Me.panSignals.TabIndex = 0
        Me.panSignals.Width = 1398
        '
        'conSignals
        '
        Me.conSignals.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conSignals.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conSignals.CollapsingAreaColor = System.Drawing.Color.White
        Me.conSignals.CollapsingCueColor = System.Drawing.Color.Black
        Me.conSignals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conSignals.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSignals.ForeColor = System.Drawing.Color.Black
        Me.conSignals.HeaderForeColor = System.Drawing.Color.Black
        Me.conSignals.HeaderHeight = 27
        Me.conSignals.HeaderLineWidth = 1
        Me.conSignals.Location = New System.Drawing.Point(0, 0)
        Me.conSignals.Name = "conSignals"
        Me.conSignals.Panels.Add(Me.panTimeSignal)
        Me.conSignals.Panels.Add(Me.panRMSSignal)
        Me.conSignals.Size = New System.Drawing.Size(1398, 1602)
        Me.conSignals.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSignals.SplitterMovingColor = System.Drawing.Color.Black
        Me.conSignals.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conSignals, "(default)")
        Me.conSignals.UseParentVisualStyle = False
        '
        'panTimeSignal
        '
        Me.panTimeSignal.Controls.Add(Me.chtCH)
        Me.panTimeSignal.Height = 799
        Me.panTimeSignal.Location = New System.Drawing.Point(0, 0)
        Me.panTimeSignal.Name = "panTimeSignal"
        Me.panTimeSignal.Size = New System.Drawing.Size(1398, 799)
        Me.panTimeSignal.TabIndex = 0
        '
        'chtCH
        '
        Me.chtCH.BackColor = System.Drawing.Color.Transparent
        Me.chtCH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtCH.ForeColor = System.Drawing.Color.Black
        Me.chtCH.Location = New System.Drawing.Point(0, 0)
        Me.chtCH.Name = "chtCH"
        Me.chtCH.PropBag = resources.GetString("chtCH.PropBag")
        Me.chtCH.Size = New System.Drawing.Size(1398, 799)
        Me.chtCH.TabIndex = 0
        Me.ThemeController.SetTheme(Me.chtCH, "(default)")
        '
        'panRMSSignal
        '
        Me.panRMSSignal.Controls.Add(Me.chtRMS)
        Me.panRMSSignal.Height = 799
        Me.panRMSSignal.Location = New System.Drawing.Point(0, 803)
        Me.panRMSSignal.Name = "panRMSSignal"
        Me.panRMSSignal.Size = New System.Drawing.Size(1398, 799)
        Me.panRMSSignal.TabIndex = 1
        '
        'chtRMS
        '
        Me.chtRMS.BackColor = System.Drawing.Color.Transparent
        Me.chtRMS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtRMS.ForeColor = System.Drawing.Color.Black
        Me.chtRMS.Location = New System.Drawing.Point(0, 0)
        Me.chtRMS.Name = "chtRMS"
        Me.chtRMS.PropBag = resources.GetString("chtRMS.PropBag")
        Me.chtRMS.Size = New System.Drawing.Size(1398, 799)
        Me.chtRMS.TabIndex = 0
        Me.ThemeController.SetTheme(Me.chtRMS, "(default)")
        '
        'panResult
        '
        Me.panResult.Collapsible = True
        Me.panResult.Controls.Add(Me.conResult)
        Me.panResult.Height = 1602
        Me.panResult.Location = New System.Drawing.Point(1736, 0)
        Me.panResult.Name = "panResult"
        Me.panResult.Size = New System.Drawing.Size(1399, 1602)
        Me.panResult.TabIndex = 2
        '
        'conResult
        '
        Me.conResult.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.conResult.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.conResult.CollapsingAreaColor = System.Drawing.Color.White
        Me.conResult.CollapsingCueColor = System.Drawing.Color.Black
        Me.conResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.conResult.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conResult.ForeColor = System.Drawing.Color.Black
        Me.conResult.HeaderForeColor = System.Drawing.Color.Black
        Me.conResult.HeaderHeight = 27
        Me.conResult.HeaderLineWidth = 1
        Me.conResult.Location = New System.Drawing.Point(0, 0)
        Me.conResult.Name = "conResult"
        Me.conResult.Panels.Add(Me.panResultCH)
        Me.conResult.Panels.Add(Me.panResultThirdOctave)
        Me.conResult.Size = New System.Drawing.Size(1399, 1602)
        Me.conResult.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conResult.SplitterMovingColor = System.Drawing.Color.Black
        Me.conResult.TabIndex = 0
        Me.ThemeController.SetTheme(Me.conResult, "(default)")
        Me.conResult.UseParentVisualStyle = False
        '
        'panResultCH
        '
        Me.panResultCH.Controls.Add(Me.chtThirdOctave)
        Me.panResultCH.Height = 799
        Me.panResultCH.Location = New System.Drawing.Point(0, 0)
        Me.panResultCH.Name = "panResultCH"
        Me.panResultCH.Size = New System.Drawing.Size(1399, 799)
        Me.panResultCH.TabIndex = 0
        Me.panResultCH.Width = 1399
        '
        'chtThirdOctave
        '
        Me.chtThirdOctave.BackColor = System.Drawing.Color.Transparent
        Me.chtThirdOctave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtThirdOctave.ForeColor = System.Drawing.Color.Black
        Me.chtThirdOctave.Location = New System.Drawing.Point(0, 0)
        Me.chtThirdOctave.Name = "chtThirdOctave"
        Me.chtThirdOctave.PropBag = resources.GetString("chtThirdOctave.PropBag")
        Me.chtThirdOctave.Size = New System.Drawing.Size(1399, 799)
        Me.chtThirdOctave.TabIndex = 0
        Me.ThemeController.SetTheme(Me.chtThirdOctave, "(default)")
        '
        'panResultThirdOctave
        '
        Me.panResultThirdOctave.Controls.Add(Me.grdResult)
        Me.panResultThirdOctave.Height = 799
        Me.panResultThirdOctave.Location = New System.Drawing.Point(0, 803)
        Me.panResultThirdOctave.Name = "panResultThirdOctave"
        Me.panResultThirdOctave.Size = New System.Drawing.Size(1399, 799)
        Me.panResultThirdOctave.TabIndex = 1
        '
        'grdResult
        '
        Me.grdResult.BackColor = System.Drawing.Color.White
        Me.grdResult.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResult.ForeColor = System.Drawing.Color.Black
        Me.grdResult.Location = New System.Drawing.Point(0, 0)
        Me.grdResult.Name = "grdResult"
        Me.grdResult.Rows.DefaultSize = 25
        Me.grdResult.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdResult.Size = New System.Drawing.Size(1399, 799)
        Me.grdResult.StyleInfo = resources.GetString("grdResult.StyleInfo")
        Me.grdResult.TabIndex = 0
        Me.ThemeController.SetTheme(Me.grdResult, "(default)")
        Me.grdResult.Tree.LineColor = System.Drawing.Color.Black
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Mauszeiger"
        '
        'inptxtCurrentP
        '
        Me.inptxtCurrentP.Name = "inptxtCurrentP"
        '
        'inptxtCurrentT
        '
        Me.inptxtCurrentT.Name = "inpttxtCurrentT"
        '
        'InputLabel11
        '
        Me.InputLabel11.ElementWidth = 65
        Me.InputLabel11.Name = "InputLabel11"
        Me.InputLabel11.Text = "p"
        '
        'InputLabel13
        '
        Me.InputLabel13.ElementWidth = 65
        Me.InputLabel13.Name = "InputLabel13"
        Me.InputLabel13.Text = "t"
        '
        'WavSignalViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(3135, 1602)
        Me.ControlBox = False
        Me.Controls.Add(Me.conMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "WavSignalViewer"
        Me.Text = "Ansicht einer Spur einer WAV Datei"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panProperties.ResumeLayout(False)
        CType(Me.inppanCH1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSignals.ResumeLayout(False)
        CType(Me.conSignals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conSignals.ResumeLayout(False)
        Me.panTimeSignal.ResumeLayout(False)
        CType(Me.chtCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRMSSignal.ResumeLayout(False)
        CType(Me.chtRMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panResult.ResumeLayout(False)
        CType(Me.conResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conResult.ResumeLayout(False)
        Me.panResultCH.ResumeLayout(False)
        CType(Me.chtThirdOctave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panResultThirdOctave.ResumeLayout(False)
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
