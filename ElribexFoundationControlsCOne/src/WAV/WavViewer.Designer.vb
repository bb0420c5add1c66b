Imports C1.Win.Ribbon
Namespace WAV
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WavViewer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WavViewer))
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.RibbonTab1 = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpWavFile = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutAddSignal = New C1.Win.Ribbon.RibbonButton()
        Me.inpbutAddTestSignal = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutRemoveSignal = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpView = New C1.Win.Ribbon.RibbonGroup()
        Me.ribgrpHideButCurrent = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutShowAll = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutHideSelected = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpTestSignals = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogSignalQuataza = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSignalBoom = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogSignalSinus = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSignalDelta = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogSignalRectangle = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribgrpSignalSetting = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumSignalLength = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumSamplingrate = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumSignalShift = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribnumAmplitude = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumFrequency = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumQuatazaRadius = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panSignal = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.conSignals = New C1.Win.C1SplitContainer.C1SplitContainer()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panSignal.SuspendLayout()
        CType(Me.conSignals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1525, 218)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab1)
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
        'RibbonTab1
        '
        Me.RibbonTab1.Groups.Add(Me.ribgrpWavFile)
        Me.RibbonTab1.Groups.Add(Me.ribgrpView)
        Me.RibbonTab1.Groups.Add(Me.ribgrpTestSignals)
        Me.RibbonTab1.Groups.Add(Me.ribgrpSignalSetting)
        Me.RibbonTab1.Name = "RibbonTab1"
        Me.RibbonTab1.Text = "Start"
        '
        'ribgrpWavFile
        '
        Me.ribgrpWavFile.Items.Add(Me.ribbutAddSignal)
        Me.ribgrpWavFile.Items.Add(Me.inpbutAddTestSignal)
        Me.ribgrpWavFile.Items.Add(Me.RibbonSeparator3)
        Me.ribgrpWavFile.Items.Add(Me.ribbutRemoveSignal)
        Me.ribgrpWavFile.Name = "ribgrpWavFile"
        Me.ribgrpWavFile.Text = "Signalspur"
        '
        'ribbutAddSignal
        '
        Me.ribbutAddSignal.LargeImage = CType(resources.GetObject("ribbutAddSignal.LargeImage"), System.Drawing.Image)
        Me.ribbutAddSignal.Name = "ribbutAddSignal"
        Me.ribbutAddSignal.SmallImage = CType(resources.GetObject("ribbutAddSignal.SmallImage"), System.Drawing.Image)
        Me.ribbutAddSignal.Text = "Hinzufügen leer"
        '
        'inpbutAddTestSignal
        '
        Me.inpbutAddTestSignal.LargeImage = CType(resources.GetObject("inpbutAddTestSignal.LargeImage"), System.Drawing.Image)
        Me.inpbutAddTestSignal.Name = "inpbutAddTestSignal"
        Me.inpbutAddTestSignal.SmallImage = CType(resources.GetObject("inpbutAddTestSignal.SmallImage"), System.Drawing.Image)
        Me.inpbutAddTestSignal.Text = "Hinzufügen Testsignal"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'ribbutRemoveSignal
        '
        Me.ribbutRemoveSignal.LargeImage = CType(resources.GetObject("ribbutRemoveSignal.LargeImage"), System.Drawing.Image)
        Me.ribbutRemoveSignal.Name = "ribbutRemoveSignal"
        Me.ribbutRemoveSignal.SmallImage = CType(resources.GetObject("ribbutRemoveSignal.SmallImage"), System.Drawing.Image)
        Me.ribbutRemoveSignal.Text = "Aktuelle Spur entfernen"
        '
        'ribgrpView
        '
        Me.ribgrpView.Items.Add(Me.ribgrpHideButCurrent)
        Me.ribgrpView.Items.Add(Me.ribbutShowAll)
        Me.ribgrpView.Items.Add(Me.ribbutHideSelected)
        Me.ribgrpView.Name = "ribgrpView"
        Me.ribgrpView.Text = "Ein-/Ausblenden"
        '
        'ribgrpHideButCurrent
        '
        Me.ribgrpHideButCurrent.LargeImage = CType(resources.GetObject("ribgrpHideButCurrent.LargeImage"), System.Drawing.Image)
        Me.ribgrpHideButCurrent.Name = "ribgrpHideButCurrent"
        Me.ribgrpHideButCurrent.SmallImage = CType(resources.GetObject("ribgrpHideButCurrent.SmallImage"), System.Drawing.Image)
        Me.ribgrpHideButCurrent.Text = "Alle ausblenden außer aktuelle"
        '
        'ribbutShowAll
        '
        Me.ribbutShowAll.LargeImage = CType(resources.GetObject("ribbutShowAll.LargeImage"), System.Drawing.Image)
        Me.ribbutShowAll.Name = "ribbutShowAll"
        Me.ribbutShowAll.SmallImage = CType(resources.GetObject("ribbutShowAll.SmallImage"), System.Drawing.Image)
        Me.ribbutShowAll.Text = "Alle Spuren einblenden"
        '
        'ribbutHideSelected
        '
        Me.ribbutHideSelected.LargeImage = CType(resources.GetObject("ribbutHideSelected.LargeImage"), System.Drawing.Image)
        Me.ribbutHideSelected.Name = "ribbutHideSelected"
        Me.ribbutHideSelected.SmallImage = CType(resources.GetObject("ribbutHideSelected.SmallImage"), System.Drawing.Image)
        Me.ribbutHideSelected.Text = "Aktuelle Spur ausblenden"
        '
        'ribgrpTestSignals
        '
        Me.ribgrpTestSignals.Items.Add(Me.ribtogSignalQuataza)
        Me.ribgrpTestSignals.Items.Add(Me.ribtogSignalBoom)
        Me.ribgrpTestSignals.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpTestSignals.Items.Add(Me.ribtogSignalSinus)
        Me.ribgrpTestSignals.Items.Add(Me.ribtogSignalDelta)
        Me.ribgrpTestSignals.Items.Add(Me.ribtogSignalRectangle)
        Me.ribgrpTestSignals.Name = "ribgrpTestSignals"
        Me.ribgrpTestSignals.Text = "Signalform"
        '
        'ribtogSignalQuataza
        '
        Me.ribtogSignalQuataza.Name = "ribtogSignalQuataza"
        Me.ribtogSignalQuataza.Text = "Weberknall"
        Me.ribtogSignalQuataza.ToggleGroupName = "signal"
        '
        'ribtogSignalBoom
        '
        Me.ribtogSignalBoom.Name = "ribtogSignalBoom"
        Me.ribtogSignalBoom.Text = "Geschossknall"
        Me.ribtogSignalBoom.ToggleGroupName = "signal"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribtogSignalSinus
        '
        Me.ribtogSignalSinus.Name = "ribtogSignalSinus"
        Me.ribtogSignalSinus.Text = "Sinus"
        Me.ribtogSignalSinus.ToggleGroupName = "signal"
        '
        'ribtogSignalDelta
        '
        Me.ribtogSignalDelta.Name = "ribtogSignalDelta"
        Me.ribtogSignalDelta.Text = "Deltaimpuls"
        Me.ribtogSignalDelta.ToggleGroupName = "signal"
        '
        'ribtogSignalRectangle
        '
        Me.ribtogSignalRectangle.Name = "ribtogSignalRectangle"
        Me.ribtogSignalRectangle.Text = "Rechteck"
        Me.ribtogSignalRectangle.ToggleGroupName = "signal"
        '
        'ribgrpSignalSetting
        '
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumSignalLength)
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumSamplingrate)
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumSignalShift)
        Me.ribgrpSignalSetting.Items.Add(Me.RibbonSeparator4)
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumAmplitude)
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumFrequency)
        Me.ribgrpSignalSetting.Items.Add(Me.ribnumQuatazaRadius)
        Me.ribgrpSignalSetting.Name = "ribgrpSignalSetting"
        Me.ribgrpSignalSetting.Text = "Einstellungen"
        '
        'ribnumSignalLength
        '
        Me.ribnumSignalLength.CurrencySymbol = " s"
        Me.ribnumSignalLength.DecimalPlaces = 4
        Me.ribnumSignalLength.Format = "c"
        Me.ribnumSignalLength.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.ribnumSignalLength.Label = "Signallänge"
        Me.ribnumSignalLength.LabelWidth = 70
        Me.ribnumSignalLength.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ribnumSignalLength.Minimum = New Decimal(New Integer() {1, 0, 0, 327680})
        Me.ribnumSignalLength.Name = "ribnumSignalLength"
        Me.ribnumSignalLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumSignalLength.Value = New Decimal(New Integer() {1, 0, 0, 196608})
        '
        'ribnumSamplingrate
        '
        Me.ribnumSamplingrate.CurrencySymbol = "1/s"
        Me.ribnumSamplingrate.DecimalPlaces = 0
        Me.ribnumSamplingrate.Format = "c"
        Me.ribnumSamplingrate.Label = "Abtastrate"
        Me.ribnumSamplingrate.LabelWidth = 70
        Me.ribnumSamplingrate.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.ribnumSamplingrate.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ribnumSamplingrate.Name = "ribnumSamplingrate"
        Me.ribnumSamplingrate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumSamplingrate.Value = New Decimal(New Integer() {20000, 0, 0, 0})
        '
        'ribnumSignalShift
        '
        Me.ribnumSignalShift.CurrencySymbol = " s"
        Me.ribnumSignalShift.DecimalPlaces = 4
        Me.ribnumSignalShift.Format = "c"
        Me.ribnumSignalShift.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ribnumSignalShift.Label = "Verschiebung"
        Me.ribnumSignalShift.LabelWidth = 70
        Me.ribnumSignalShift.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ribnumSignalShift.Name = "ribnumSignalShift"
        Me.ribnumSignalShift.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumSignalShift.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'ribnumAmplitude
        '
        Me.ribnumAmplitude.CurrencySymbol = "Pa"
        Me.ribnumAmplitude.DecimalPlaces = 2
        Me.ribnumAmplitude.Format = "c"
        Me.ribnumAmplitude.Label = "Amplitude"
        Me.ribnumAmplitude.LabelWidth = 70
        Me.ribnumAmplitude.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.ribnumAmplitude.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ribnumAmplitude.Name = "ribnumAmplitude"
        Me.ribnumAmplitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumAmplitude.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'ribnumFrequency
        '
        Me.ribnumFrequency.CurrencySymbol = "Hz"
        Me.ribnumFrequency.DecimalPlaces = 0
        Me.ribnumFrequency.Format = "c"
        Me.ribnumFrequency.Label = "Frequenz"
        Me.ribnumFrequency.LabelWidth = 70
        Me.ribnumFrequency.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.ribnumFrequency.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ribnumFrequency.Name = "ribnumFrequency"
        Me.ribnumFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumFrequency.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'ribnumQuatazaRadius
        '
        Me.ribnumQuatazaRadius.CurrencySymbol = "m"
        Me.ribnumQuatazaRadius.DecimalPlaces = 2
        Me.ribnumQuatazaRadius.Format = "c"
        Me.ribnumQuatazaRadius.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ribnumQuatazaRadius.Label = "Quataza-Radius"
        Me.ribnumQuatazaRadius.LabelWidth = 70
        Me.ribnumQuatazaRadius.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ribnumQuatazaRadius.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.ribnumQuatazaRadius.Name = "ribnumQuatazaRadius"
        Me.ribnumQuatazaRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribnumQuatazaRadius.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        Me.conMain.HeaderHeight = 27
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 218)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panSignal)
        Me.conMain.Size = New System.Drawing.Size(1525, 423)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 1
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panSignal
        '
        Me.panSignal.Controls.Add(Me.conSignals)
        Me.panSignal.Height = 423
        Me.panSignal.Location = New System.Drawing.Point(0, 0)
        Me.panSignal.Name = "panSignal"
        Me.panSignal.Size = New System.Drawing.Size(1525, 423)
        Me.panSignal.TabIndex = 2
        Me.panSignal.Width = 1525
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
        Me.conSignals.Size = New System.Drawing.Size(1525, 423)
        Me.conSignals.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conSignals.SplitterMovingColor = System.Drawing.Color.Black
        Me.conSignals.TabIndex = 0
        Me.ThemeController.SetTheme(Me.conSignals, "(default)")
        Me.conSignals.UseParentVisualStyle = False
        '
        'WavViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1525, 641)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "WavViewer"
        Me.Text = "WAV Viewer"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panSignal.ResumeLayout(False)
        CType(Me.conSignals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents RibbonTab1 As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpWavFile As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents ribbutAddSignal As C1.Win.Ribbon.RibbonButton
    Friend WithEvents panSignal As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents ribbutRemoveSignal As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpView As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribgrpHideButCurrent As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutShowAll As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutHideSelected As C1.Win.Ribbon.RibbonButton
    Friend WithEvents inpbutAddTestSignal As C1.Win.Ribbon.RibbonButton
    Friend WithEvents conSignals As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents ribgrpTestSignals As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribgrpSignalSetting As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribnumSignalLength As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumSamplingrate As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumSignalShift As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator4 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribnumAmplitude As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumFrequency As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator3 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogSignalQuataza As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSignalBoom As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSignalSinus As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSignalDelta As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSignalRectangle As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribnumQuatazaRadius As C1.Win.Ribbon.RibbonNumericBox
End Class
End Namespace
