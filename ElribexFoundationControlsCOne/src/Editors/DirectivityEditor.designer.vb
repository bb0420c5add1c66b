Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DirectivityEditor
    Inherits ccEditorBase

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DirectivityEditor))
    Me.cmbChoiceItem = New C1.Win.C1Input.C1ComboBox()
    Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
    Me.panChart = New C1.Win.C1SplitContainer.C1SplitterPanel()
    Me.ChartDirectivity = New C1.Win.C1Chart.C1Chart()
    Me.panFlexgrid = New C1.Win.C1SplitContainer.C1SplitterPanel()
    Me.tblDirectivity = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.InputButton1 = New C1.Win.C1InputPanel.InputButton()
    Me.C1InputPanel1 = New C1.Win.C1InputPanel.C1InputPanel()
    Me.InpPanProperties = New C1.Win.C1InputPanel.C1InputPanel()
    Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
    Me.lblDirectivityNaming = New C1.Win.C1InputPanel.InputLabel()
    Me.InpDirectivityNaming = New C1.Win.C1InputPanel.InputTextBox()
    Me.IrbChangetoDegrees = New C1.Win.C1InputPanel.InputRadioButton()
    Me.IrbChangetoRadians = New C1.Win.C1InputPanel.InputRadioButton()
    Me.InputSeparator1 = New C1.Win.C1InputPanel.InputSeparator()
    Me.IrbXYPlot = New C1.Win.C1InputPanel.InputRadioButton()
    Me.IrbRadarplot = New C1.Win.C1InputPanel.InputRadioButton()
    Me.InpCmbDirectivities = New C1.Win.C1InputPanel.InputComboBox()
    Me.InputMenu1 = New C1.Win.C1InputPanel.InputMenu()
    Me.InputSeparator2 = New C1.Win.C1InputPanel.InputSeparator()
    Me.cmbDirectivityList = New C1.Win.C1InputPanel.InputComboBox()
    Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
    Me.InputOption1 = New C1.Win.C1InputPanel.InputOption()
    Me.InputOption2 = New C1.Win.C1InputPanel.InputOption()
    Me.InputOption3 = New C1.Win.C1InputPanel.InputOption()
    Me.InputOption4 = New C1.Win.C1InputPanel.InputOption()
    Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
    Me.InputOption5 = New C1.Win.C1InputPanel.InputOption()
    Me.InputOption6 = New C1.Win.C1InputPanel.InputOption()
    Me.InputOption7 = New C1.Win.C1InputPanel.InputOption()
    Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
    Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
    CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.conMain.SuspendLayout()
    Me.panProperties.SuspendLayout()
    Me.panContent.SuspendLayout()
    CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmbChoiceItem, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.C1SplitContainer1.SuspendLayout()
    Me.panChart.SuspendLayout()
    CType(Me.ChartDirectivity, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.panFlexgrid.SuspendLayout()
    CType(Me.tblDirectivity, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.InpPanProperties, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'appRibbon
    '
    Me.appRibbon.Margin = New System.Windows.Forms.Padding(9, 9, 9, 9)
    Me.appRibbon.Size = New System.Drawing.Size(1997, 251)
    '
    'conMain
    '
    Me.conMain.HeaderHeight = 30
    Me.conMain.Location = New System.Drawing.Point(0, 251)
    Me.conMain.Margin = New System.Windows.Forms.Padding(9, 9, 9, 9)
    Me.conMain.Size = New System.Drawing.Size(1997, 767)
    Me.conMain.SplitterWidth = 12
    '
    'panNavigation
    '
    Me.panNavigation.Height = 767
    Me.panNavigation.Location = New System.Drawing.Point(0, 30)
    Me.panNavigation.MinHeight = 122
    Me.panNavigation.MinWidth = 122
    Me.panNavigation.Size = New System.Drawing.Size(69, 737)
    Me.panNavigation.SizeRatio = 3.497R
    Me.panNavigation.Width = 69
    '
    'panProperties
    '
    Me.panProperties.Controls.Add(Me.InpPanProperties)
    Me.panProperties.Height = 767
    Me.panProperties.Location = New System.Drawing.Point(1875, 30)
    Me.panProperties.MinHeight = 122
    Me.panProperties.MinWidth = 122
    Me.panProperties.Size = New System.Drawing.Size(122, 737)
    Me.panProperties.Width = 122
    '
    'panContent
    '
    Me.panContent.Controls.Add(Me.C1SplitContainer1)
    Me.panContent.HeaderTextAlign = C1.Win.C1SplitContainer.PanelTextAlign.Center
    Me.panContent.Height = 767
    Me.panContent.Location = New System.Drawing.Point(81, 30)
    Me.panContent.MinHeight = 122
    Me.panContent.MinWidth = 122
    Me.panContent.ResizeWhileDragging = True
    Me.panContent.Size = New System.Drawing.Size(1782, 737)
    Me.panContent.SizeRatio = 100R
    Me.panContent.Width = 1782
    '
    'cmbChoiceItem
    '
    Me.cmbChoiceItem.AllowSpinLoop = False
    Me.cmbChoiceItem.GapHeight = 0
    Me.cmbChoiceItem.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.cmbChoiceItem.ItemsDisplayMember = ""
    Me.cmbChoiceItem.ItemsValueMember = ""
    Me.cmbChoiceItem.Location = New System.Drawing.Point(947, 144)
    Me.cmbChoiceItem.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.cmbChoiceItem.Name = "cmbChoiceItem"
    Me.cmbChoiceItem.Size = New System.Drawing.Size(350, 27)
    Me.cmbChoiceItem.TabIndex = 1
    Me.cmbChoiceItem.Tag = Nothing
    '
    'C1SplitContainer1
    '
    Me.C1SplitContainer1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
    Me.C1SplitContainer1.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.C1SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.C1SplitContainer1.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
    Me.C1SplitContainer1.HeaderHeight = 30
    Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 0)
    Me.C1SplitContainer1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.C1SplitContainer1.Name = "C1SplitContainer1"
    Me.C1SplitContainer1.Panels.Add(Me.panChart)
    Me.C1SplitContainer1.Panels.Add(Me.panFlexgrid)
    Me.C1SplitContainer1.Size = New System.Drawing.Size(1782, 737)
    Me.C1SplitContainer1.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
    Me.C1SplitContainer1.SplitterWidth = 12
    Me.C1SplitContainer1.TabIndex = 0
    Me.C1SplitContainer1.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Highlight
    '
    'panChart
    '
    Me.panChart.Controls.Add(Me.ChartDirectivity)
    Me.panChart.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
    Me.panChart.Height = 737
    Me.panChart.Location = New System.Drawing.Point(0, 0)
    Me.panChart.MinHeight = 70
    Me.panChart.MinWidth = 70
    Me.panChart.Name = "panChart"
    Me.panChart.Size = New System.Drawing.Size(1440, 737)
    Me.panChart.SizeRatio = 81.373R
    Me.panChart.TabIndex = 0
    Me.panChart.Width = 1440
    '
    'ChartDirectivity
    '
    Me.ChartDirectivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
    Me.ChartDirectivity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
    Me.ChartDirectivity.Location = New System.Drawing.Point(33, 96)
    Me.ChartDirectivity.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.ChartDirectivity.Name = "ChartDirectivity"
    Me.ChartDirectivity.PropBag = resources.GetString("ChartDirectivity.PropBag")
    Me.ChartDirectivity.Size = New System.Drawing.Size(682, 584)
    Me.ChartDirectivity.TabIndex = 0
    '
    'panFlexgrid
    '
    Me.panFlexgrid.Controls.Add(Me.tblDirectivity)
    Me.panFlexgrid.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
    Me.panFlexgrid.Height = 737
    Me.panFlexgrid.Location = New System.Drawing.Point(1452, 0)
    Me.panFlexgrid.MinHeight = 70
    Me.panFlexgrid.MinWidth = 70
    Me.panFlexgrid.Name = "panFlexgrid"
    Me.panFlexgrid.Size = New System.Drawing.Size(330, 737)
    Me.panFlexgrid.TabIndex = 1
    Me.panFlexgrid.Width = 330
    '
    'tblDirectivity
    '
    Me.tblDirectivity.ColumnInfo = "10,1,0,0,0,95,Columns:"
    Me.tblDirectivity.Location = New System.Drawing.Point(38, 96)
    Me.tblDirectivity.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.tblDirectivity.Name = "tblDirectivity"
    Me.tblDirectivity.Rows.DefaultSize = 28
    Me.tblDirectivity.Size = New System.Drawing.Size(695, 582)
    Me.tblDirectivity.TabIndex = 0
    '
    'InputButton1
    '
    Me.InputButton1.Image = CType(resources.GetObject("InputButton1.Image"), System.Drawing.Image)
    Me.InputButton1.Name = "InputButton1"
    Me.InputButton1.Text = "Button"
    '
    'C1InputPanel1
    '
    Me.C1InputPanel1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
    Me.C1InputPanel1.DesignScaleFactor = 1.75!
    Me.C1InputPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.C1InputPanel1.Items.Add(Me.InputButton1)
    Me.C1InputPanel1.Location = New System.Drawing.Point(326, 180)
    Me.C1InputPanel1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.C1InputPanel1.Name = "C1InputPanel1"
    Me.C1InputPanel1.Size = New System.Drawing.Size(256, 40)
    Me.C1InputPanel1.TabIndex = 3
    '
    'InpPanProperties
    '
    Me.InpPanProperties.AutoSizeElement = C1.Framework.AutoSizeElement.Both
    Me.InpPanProperties.DesignScaleFactor = 1.75!
    Me.InpPanProperties.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.InpPanProperties.Items.Add(Me.InputGroupHeader1)
    Me.InpPanProperties.Items.Add(Me.lblDirectivityNaming)
    Me.InpPanProperties.Items.Add(Me.InpDirectivityNaming)
    Me.InpPanProperties.Items.Add(Me.IrbChangetoDegrees)
    Me.InpPanProperties.Items.Add(Me.IrbChangetoRadians)
    Me.InpPanProperties.Items.Add(Me.InputSeparator1)
    Me.InpPanProperties.Items.Add(Me.IrbXYPlot)
    Me.InpPanProperties.Items.Add(Me.IrbRadarplot)
    Me.InpPanProperties.Items.Add(Me.InpCmbDirectivities)
    Me.InpPanProperties.Items.Add(Me.InputMenu1)
    Me.InpPanProperties.Items.Add(Me.InputSeparator2)
    Me.InpPanProperties.Items.Add(Me.cmbDirectivityList)
    Me.InpPanProperties.Location = New System.Drawing.Point(5, 80)
    Me.InpPanProperties.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
    Me.InpPanProperties.Name = "InpPanProperties"
    Me.InpPanProperties.Size = New System.Drawing.Size(296, 488)
    Me.InpPanProperties.TabIndex = 0
    '
    'InputGroupHeader1
    '
    Me.InputGroupHeader1.Name = "InputGroupHeader1"
    Me.InputGroupHeader1.Text = "Group"
    '
    'lblDirectivityNaming
    '
    Me.lblDirectivityNaming.Name = "lblDirectivityNaming"
    Me.lblDirectivityNaming.Text = "Name:"
    '
    'InpDirectivityNaming
    '
    Me.InpDirectivityNaming.Name = "InpDirectivityNaming"
    '
    'IrbChangetoDegrees
    '
    Me.IrbChangetoDegrees.GroupName = "1"
    Me.IrbChangetoDegrees.Name = "IrbChangetoDegrees"
    Me.IrbChangetoDegrees.Text = "Winkel in Grad "
    '
    'IrbChangetoRadians
    '
    Me.IrbChangetoRadians.GroupName = "1"
    Me.IrbChangetoRadians.Name = "IrbChangetoRadians"
    Me.IrbChangetoRadians.Text = "Winkel in Radian"
    '
    'InputSeparator1
    '
    Me.InputSeparator1.Name = "InputSeparator1"
    Me.InputSeparator1.Width = 160
    '
    'IrbXYPlot
    '
    Me.IrbXYPlot.GroupName = "2"
    Me.IrbXYPlot.Name = "IrbXYPlot"
    Me.IrbXYPlot.Text = "XY_Plot Wählen"
    '
    'IrbRadarplot
    '
    Me.IrbRadarplot.GroupName = "2"
    Me.IrbRadarplot.Name = "IrbRadarplot"
    Me.IrbRadarplot.Text = "Radar Plot Wählen"
    '
    'InpCmbDirectivities
    '
    Me.InpCmbDirectivities.Name = "InpCmbDirectivities"
    '
    'InputMenu1
    '
    Me.InputMenu1.Name = "InputMenu1"
    '
    'InputSeparator2
    '
    Me.InputSeparator2.Name = "InputSeparator2"
    '
    'cmbDirectivityList
    '
    Me.cmbDirectivityList.Name = "cmbDirectivityList"
    '
    'InputGroupHeader2
    '
    Me.InputGroupHeader2.Name = "InputGroupHeader2"
    Me.InputGroupHeader2.Text = "Group"
    '
    'InputOption1
    '
    Me.InputOption1.Name = "InputOption1"
    Me.InputOption1.Text = "Option"
    '
    'InputOption2
    '
    Me.InputOption2.Name = "InputOption2"
    Me.InputOption2.Text = "Option"
    '
    'InputOption3
    '
    Me.InputOption3.Name = "InputOption3"
    Me.InputOption3.Text = "Option"
    '
    'InputOption4
    '
    Me.InputOption4.Name = "InputOption4"
    Me.InputOption4.Text = "Option"
    '
    'InputGroupHeader3
    '
    Me.InputGroupHeader3.Name = "InputGroupHeader3"
    Me.InputGroupHeader3.Text = "Group"
    '
    'InputOption5
    '
    Me.InputOption5.Name = "InputOption5"
    Me.InputOption5.Text = "Option"
    '
    'InputOption6
    '
    Me.InputOption6.Name = "InputOption6"
    Me.InputOption6.Text = "Option"
    '
    'InputOption7
    '
    Me.InputOption7.Name = "InputOption7"
    Me.InputOption7.Text = "Option"
    '
    'RibbonTopToolBar1
    '
    Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
    '
    'RibbonBottomToolBar1
    '
    Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
    '
    'DirectivityEditor
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(168.0!, 168.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(1997, 1018)
    Me.Controls.Add(Me.C1InputPanel1)
    Me.Controls.Add(Me.cmbChoiceItem)
    Me.Margin = New System.Windows.Forms.Padding(16, 16, 16, 16)
    Me.Name = "DirectivityEditor"
    Me.Text = "Directivity"
    Me.Controls.SetChildIndex(Me.cmbChoiceItem, 0)
    Me.Controls.SetChildIndex(Me.C1InputPanel1, 0)
    Me.Controls.SetChildIndex(Me.appRibbon, 0)
    Me.Controls.SetChildIndex(Me.conMain, 0)
    CType(Me.appRibbon, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
    Me.conMain.ResumeLayout(False)
    Me.panProperties.ResumeLayout(False)
    Me.panContent.ResumeLayout(False)
    CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmbChoiceItem, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.C1SplitContainer1.ResumeLayout(False)
    Me.panChart.ResumeLayout(False)
    CType(Me.ChartDirectivity, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panFlexgrid.ResumeLayout(False)
    CType(Me.tblDirectivity, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C1InputPanel1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.InpPanProperties, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout

End Sub
    Friend WithEvents cmbChoiceItem As C1.Win.C1Input.C1ComboBox
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panChart As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents ChartDirectivity As C1.Win.C1Chart.C1Chart
    Friend WithEvents panFlexgrid As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents tblDirectivity As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1InputPanel1 As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InpPanProperties As C1.Win.C1InputPanel.C1InputPanel
    Private WithEvents InputButton1 As C1.Win.C1InputPanel.InputButton
    Private WithEvents lblDirectivityNaming As C1.Win.C1InputPanel.InputLabel
    Private WithEvents InpDirectivityNaming As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents IrbXYPlot As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents IrbRadarplot As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents IrbChangetoDegrees As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents IrbChangetoRadians As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents InputSeparator2 As C1.Win.C1InputPanel.InputSeparator
    Friend WithEvents cmbDirectivityList As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InpCmbDirectivities As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputMenu1 As C1.Win.C1InputPanel.InputMenu
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputOption1 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption2 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption3 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption4 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputOption5 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption6 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents InputOption7 As C1.Win.C1InputPanel.InputOption
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
End Class
End Namespace
