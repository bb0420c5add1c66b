<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AirabsorptionCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AirabsorptionCalculator))
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panInput = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanAbsorption = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader5 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpbutToEXCEL = New C1.Win.C1InputPanel.InputButton()
        Me.inpbutExit = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumPressure = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumTemperature = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumStartFrequency = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumBandCount = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptThirdOctave = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptOctave = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptSingleTone = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputLabel8 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpnumStep = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputGroupHeader4 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpoptISO = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptANSI = New C1.Win.C1InputPanel.InputRadioButton()
        Me.panOutput = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.grdAbsorption = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panInput.SuspendLayout()
        CType(Me.inppanAbsorption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panOutput.SuspendLayout()
        CType(Me.grdAbsorption, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.conMain.Panels.Add(Me.panInput)
        Me.conMain.Panels.Add(Me.panOutput)
        Me.conMain.Size = New System.Drawing.Size(1254, 641)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 0
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panInput
        '
        Me.panInput.Controls.Add(Me.inppanAbsorption)
        Me.panInput.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panInput.Height = 641
        Me.panInput.Location = New System.Drawing.Point(0, 27)
        Me.panInput.Name = "panInput"
        Me.panInput.Size = New System.Drawing.Size(444, 614)
        Me.panInput.SizeRatio = 35.553R
        Me.panInput.TabIndex = 0
        Me.panInput.Text = "Eingabe"
        Me.panInput.Width = 444
        '
        'inppanAbsorption
        '
        Me.inppanAbsorption.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanAbsorption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanAbsorption.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanAbsorption.Items.Add(Me.InputGroupHeader5)
        Me.inppanAbsorption.Items.Add(Me.inpbutToEXCEL)
        Me.inppanAbsorption.Items.Add(Me.inpbutExit)
        Me.inppanAbsorption.Items.Add(Me.InputGroupHeader1)
        Me.inppanAbsorption.Items.Add(Me.InputLabel1)
        Me.inppanAbsorption.Items.Add(Me.inpnumPressure)
        Me.inppanAbsorption.Items.Add(Me.InputLabel3)
        Me.inppanAbsorption.Items.Add(Me.InputLabel2)
        Me.inppanAbsorption.Items.Add(Me.inpnumTemperature)
        Me.inppanAbsorption.Items.Add(Me.InputLabel4)
        Me.inppanAbsorption.Items.Add(Me.InputGroupHeader2)
        Me.inppanAbsorption.Items.Add(Me.InputLabel5)
        Me.inppanAbsorption.Items.Add(Me.inpnumStartFrequency)
        Me.inppanAbsorption.Items.Add(Me.InputLabel7)
        Me.inppanAbsorption.Items.Add(Me.InputLabel6)
        Me.inppanAbsorption.Items.Add(Me.inpnumBandCount)
        Me.inppanAbsorption.Items.Add(Me.InputGroupHeader3)
        Me.inppanAbsorption.Items.Add(Me.inpoptThirdOctave)
        Me.inppanAbsorption.Items.Add(Me.inpoptOctave)
        Me.inppanAbsorption.Items.Add(Me.inpoptSingleTone)
        Me.inppanAbsorption.Items.Add(Me.InputLabel8)
        Me.inppanAbsorption.Items.Add(Me.inpnumStep)
        Me.inppanAbsorption.Items.Add(Me.InputLabel9)
        Me.inppanAbsorption.Items.Add(Me.InputGroupHeader4)
        Me.inppanAbsorption.Items.Add(Me.inpoptISO)
        Me.inppanAbsorption.Items.Add(Me.inpoptANSI)
        Me.inppanAbsorption.Location = New System.Drawing.Point(0, 0)
        Me.inppanAbsorption.Name = "inppanAbsorption"
        Me.inppanAbsorption.Size = New System.Drawing.Size(444, 614)
        Me.inppanAbsorption.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inppanAbsorption, "(default)")
        Me.inppanAbsorption.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader5
        '
        Me.InputGroupHeader5.Name = "InputGroupHeader5"
        Me.InputGroupHeader5.Text = "Befehle"
        '
        'inpbutToEXCEL
        '
        Me.inpbutToEXCEL.ElementHeight = 50
        Me.inpbutToEXCEL.ElementWidth = 300
        Me.inpbutToEXCEL.Name = "inpbutToEXCEL"
        Me.inpbutToEXCEL.Text = "Export nach EXCEL"
        '
        'inpbutExit
        '
        Me.inpbutExit.ElementHeight = 50
        Me.inpbutExit.ElementWidth = 300
        Me.inpbutExit.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.Stop_SmallImage
        Me.inpbutExit.Name = "inpbutExit"
        Me.inpbutExit.Text = "Beenden"
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Atmosphäre"
        '
        'InputLabel1
        '
        Me.InputLabel1.ElementWidth = 150
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Luftdruck"
        '
        'inpnumPressure
        '
        Me.inpnumPressure.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumPressure.Maximum = New Decimal(New Integer() {110000, 0, 0, 0})
        Me.inpnumPressure.Minimum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.inpnumPressure.Name = "inpnumPressure"
        Me.inpnumPressure.Value = New Decimal(New Integer() {101325, 0, 0, 0})
        '
        'InputLabel3
        '
        Me.InputLabel3.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "Pa"
        '
        'InputLabel2
        '
        Me.InputLabel2.ElementWidth = 150
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Temperatur"
        '
        'inpnumTemperature
        '
        Me.inpnumTemperature.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumTemperature.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.inpnumTemperature.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.inpnumTemperature.Name = "inpnumTemperature"
        Me.inpnumTemperature.Value = New Decimal(New Integer() {29315, 0, 0, 131072})
        '
        'InputLabel4
        '
        Me.InputLabel4.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "K"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Frequenzbereich"
        '
        'InputLabel5
        '
        Me.InputLabel5.ElementWidth = 150
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Startfrequenz"
        '
        'inpnumStartFrequency
        '
        Me.inpnumStartFrequency.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumStartFrequency.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.inpnumStartFrequency.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.inpnumStartFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumStartFrequency.Name = "inpnumStartFrequency"
        Me.inpnumStartFrequency.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'InputLabel7
        '
        Me.InputLabel7.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "Hz"
        '
        'InputLabel6
        '
        Me.InputLabel6.ElementWidth = 150
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Anzahl der Bänder"
        '
        'inpnumBandCount
        '
        Me.inpnumBandCount.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.inpnumBandCount.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.inpnumBandCount.Name = "inpnumBandCount"
        Me.inpnumBandCount.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Bandbreite"
        '
        'inpoptThirdOctave
        '
        Me.inpoptThirdOctave.GroupName = "Band"
        Me.inpoptThirdOctave.Name = "inpoptThirdOctave"
        Me.inpoptThirdOctave.Text = "Terzbandbreite"
        '
        'inpoptOctave
        '
        Me.inpoptOctave.GroupName = "Band"
        Me.inpoptOctave.Name = "inpoptOctave"
        Me.inpoptOctave.Text = "Oktavbandbreite"
        '
        'inpoptSingleTone
        '
        Me.inpoptSingleTone.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpoptSingleTone.Checked = True
        Me.inpoptSingleTone.GroupName = "Band"
        Me.inpoptSingleTone.Name = "inpoptSingleTone"
        Me.inpoptSingleTone.Text = "Einzelton"
        '
        'InputLabel8
        '
        Me.InputLabel8.ElementWidth = 150
        Me.InputLabel8.Name = "InputLabel8"
        Me.InputLabel8.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.InputLabel8.Text = "Schrittweite"
        '
        'inpnumStep
        '
        Me.inpnumStep.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpnumStep.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.inpnumStep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inpnumStep.Name = "inpnumStep"
        Me.inpnumStep.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'InputLabel9
        '
        Me.InputLabel9.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "Hz"
        '
        'InputGroupHeader4
        '
        Me.InputGroupHeader4.Name = "InputGroupHeader4"
        Me.InputGroupHeader4.Text = "Normative Grundlage"
        '
        'inpoptISO
        '
        Me.inpoptISO.Checked = True
        Me.inpoptISO.GroupName = "Norm"
        Me.inpoptISO.Name = "inpoptISO"
        Me.inpoptISO.Text = "DIN ISO 9613-1"
        '
        'inpoptANSI
        '
        Me.inpoptANSI.GroupName = "Norm"
        Me.inpoptANSI.Name = "inpoptANSI"
        Me.inpoptANSI.Text = "ANSI S.26"
        '
        'panOutput
        '
        Me.panOutput.Controls.Add(Me.grdAbsorption)
        Me.panOutput.Height = 641
        Me.panOutput.Location = New System.Drawing.Point(448, 27)
        Me.panOutput.Name = "panOutput"
        Me.panOutput.Size = New System.Drawing.Size(806, 614)
        Me.panOutput.TabIndex = 1
        Me.panOutput.Text = "Ausgabe"
        '
        'grdAbsorption
        '
        Me.grdAbsorption.AllowEditing = False
        Me.grdAbsorption.AutoClipboard = True
        Me.grdAbsorption.BackColor = System.Drawing.Color.White
        Me.grdAbsorption.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.grdAbsorption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAbsorption.ForeColor = System.Drawing.Color.Black
        Me.grdAbsorption.Location = New System.Drawing.Point(0, 0)
        Me.grdAbsorption.Name = "grdAbsorption"
        Me.grdAbsorption.Rows.DefaultSize = 25
        Me.grdAbsorption.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdAbsorption.Size = New System.Drawing.Size(806, 614)
        Me.grdAbsorption.StyleInfo = resources.GetString("grdAbsorption.StyleInfo")
        Me.grdAbsorption.TabIndex = 0
        Me.ThemeController.SetTheme(Me.grdAbsorption, "(default)")
        Me.grdAbsorption.Tree.LineColor = System.Drawing.Color.Black
        '
        'AirabsorptionCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1254, 641)
        Me.Controls.Add(Me.conMain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "AirabsorptionCalculator"
        Me.Text = "AirabsorptionCalculator"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panInput.ResumeLayout(False)
        CType(Me.inppanAbsorption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panOutput.ResumeLayout(False)
        CType(Me.grdAbsorption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panInput As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panOutput As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanAbsorption As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPressure As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumTemperature As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumStartFrequency As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumBandCount As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents grdAbsorption As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpoptThirdOctave As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptOctave As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptSingleTone As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumStep As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptISO As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptANSI As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpbutToEXCEL As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpbutExit As C1.Win.C1InputPanel.InputButton
End Class
