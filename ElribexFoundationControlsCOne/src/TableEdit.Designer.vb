<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TableEdit))
        Me.cmdHolToolbarMain = New C1.Win.C1Command.C1CommandHolder()
        Me.cmdOutput = New C1.Win.C1Command.C1Command()
        Me.cmdSorting = New C1.Win.C1Command.C1Command()
        Me.cmdLayout = New C1.Win.C1Command.C1Command()
        Me.conTool = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panToolBar = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.tolbarMain = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink()
        Me.panSorting = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanSorting = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.panOutput = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanOutput = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpbutCopyTooltips = New C1.Win.C1InputPanel.InputButton()
        Me.panLayout = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanLayout = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel1 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbClipBoardCopyMode = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpnumTest = New C1.Win.C1InputPanel.InputNumericBox()
        Me.InpChkVisible = New C1.Win.C1InputPanel.InputCheckBox()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHolToolbarMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conTool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conTool.SuspendLayout()
        Me.panToolBar.SuspendLayout()
        Me.panSorting.SuspendLayout()
        CType(Me.inppanSorting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panOutput.SuspendLayout()
        CType(Me.inppanOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLayout.SuspendLayout()
        CType(Me.inppanLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHolToolbarMain
        '
        Me.cmdHolToolbarMain.Commands.Add(Me.cmdOutput)
        Me.cmdHolToolbarMain.Commands.Add(Me.cmdSorting)
        Me.cmdHolToolbarMain.Commands.Add(Me.cmdLayout)
        Me.cmdHolToolbarMain.Owner = Me
        '
        'cmdOutput
        '
        Me.cmdOutput.Name = "cmdOutput"
        Me.cmdOutput.ShortcutText = ""
        Me.cmdOutput.Text = "Ausgabe"
        '
        'cmdSorting
        '
        Me.cmdSorting.Name = "cmdSorting"
        Me.cmdSorting.ShortcutText = ""
        Me.cmdSorting.Text = "Sortierung"
        '
        'cmdLayout
        '
        Me.cmdLayout.Name = "cmdLayout"
        Me.cmdLayout.ShortcutText = ""
        Me.cmdLayout.Text = "Layout"
        Me.cmdLayout.ToolTipText = "Einstellungen für das Layout der Tabelle"
        '
        'conTool
        '
        Me.conTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.conTool.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.conTool.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.conTool.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.conTool.Location = New System.Drawing.Point(35, 36)
        Me.conTool.Name = "conTool"
        Me.conTool.Panels.Add(Me.panToolBar)
        Me.conTool.Panels.Add(Me.panSorting)
        Me.conTool.Panels.Add(Me.panOutput)
        Me.conTool.Panels.Add(Me.panLayout)
        Me.conTool.Size = New System.Drawing.Size(545, 416)
        Me.conTool.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.conTool.TabIndex = 0
        Me.conTool.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.SkyBlue
        '
        'panToolBar
        '
        Me.panToolBar.Controls.Add(Me.tolbarMain)
        Me.panToolBar.Height = 46
        Me.panToolBar.Location = New System.Drawing.Point(0, 21)
        Me.panToolBar.Name = "panToolBar"
        Me.panToolBar.Size = New System.Drawing.Size(545, 25)
        Me.panToolBar.SizeRatio = 11.165R
        Me.panToolBar.TabIndex = 0
        Me.panToolBar.Text = "Optionen"
        '
        'tolbarMain
        '
        Me.tolbarMain.AccessibleName = "Tool Bar"
        Me.tolbarMain.CommandHolder = Me.cmdHolToolbarMain
        Me.tolbarMain.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink1, Me.C1CommandLink2, Me.C1CommandLink3})
        Me.tolbarMain.Location = New System.Drawing.Point(15, 0)
        Me.tolbarMain.Name = "tolbarMain"
        Me.tolbarMain.Size = New System.Drawing.Size(234, 26)
        Me.tolbarMain.Text = "C1ToolBar1"
        Me.tolbarMain.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.tolbarMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image), C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLink1.Command = Me.cmdOutput
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image), C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLink2.Command = Me.cmdSorting
        Me.C1CommandLink2.SortOrder = 1
        Me.C1CommandLink2.ToolTipText = "Einstellungen für die Sortierung der Tabelle"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image), C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLink3.Command = Me.cmdLayout
        Me.C1CommandLink3.SortOrder = 2
        '
        'panSorting
        '
        Me.panSorting.Controls.Add(Me.inppanSorting)
        Me.panSorting.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panSorting.Location = New System.Drawing.Point(0, 71)
        Me.panSorting.Name = "panSorting"
        Me.panSorting.Size = New System.Drawing.Size(270, 345)
        Me.panSorting.TabIndex = 1
        Me.panSorting.Text = "panSorting"
        Me.panSorting.Width = 270
        '
        'inppanSorting
        '
        Me.inppanSorting.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanSorting.Items.Add(Me.InputGroupHeader1)
        Me.inppanSorting.Location = New System.Drawing.Point(15, 21)
        Me.inppanSorting.Name = "inppanSorting"
        Me.inppanSorting.Size = New System.Drawing.Size(168, 284)
        Me.inppanSorting.TabIndex = 1
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Group"
        '
        'panOutput
        '
        Me.panOutput.Controls.Add(Me.inppanOutput)
        Me.panOutput.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.panOutput.Location = New System.Drawing.Point(274, 71)
        Me.panOutput.Name = "panOutput"
        Me.panOutput.Size = New System.Drawing.Size(134, 345)
        Me.panOutput.TabIndex = 2
        Me.panOutput.Text = "panOutput"
        Me.panOutput.Width = 134
        '
        'inppanOutput
        '
        Me.inppanOutput.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanOutput.Items.Add(Me.InputGroupHeader2)
        Me.inppanOutput.Items.Add(Me.InputLabel2)
        Me.inppanOutput.Items.Add(Me.inpbutCopyTooltips)
        Me.inppanOutput.Location = New System.Drawing.Point(17, 50)
        Me.inppanOutput.Name = "inppanOutput"
        Me.inppanOutput.Size = New System.Drawing.Size(114, 207)
        Me.inppanOutput.TabIndex = 0
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Spezialbefehle"
        '
        'InputLabel2
        '
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Tooltipliste der Kopfzeile"
        '
        'inpbutCopyTooltips
        '
        Me.inpbutCopyTooltips.Image = CType(resources.GetObject("inpbutCopyTooltips.Image"), System.Drawing.Image)
        Me.inpbutCopyTooltips.Name = "inpbutCopyTooltips"
        Me.inpbutCopyTooltips.Text = "Button"
        '
        'panLayout
        '
        Me.panLayout.Controls.Add(Me.inppanLayout)
        Me.panLayout.Height = 366
        Me.panLayout.Location = New System.Drawing.Point(412, 71)
        Me.panLayout.Name = "panLayout"
        Me.panLayout.Size = New System.Drawing.Size(133, 345)
        Me.panLayout.TabIndex = 3
        Me.panLayout.Text = "panLayout"
        '
        'inppanLayout
        '
        Me.inppanLayout.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanLayout.Items.Add(Me.InputGroupHeader3)
        Me.inppanLayout.Items.Add(Me.InputLabel1)
        Me.inppanLayout.Items.Add(Me.inpcmbClipBoardCopyMode)
        Me.inppanLayout.Items.Add(Me.inpnumTest)
        Me.inppanLayout.Items.Add(Me.InpChkVisible)
        Me.inppanLayout.Location = New System.Drawing.Point(11, 85)
        Me.inppanLayout.Name = "inppanLayout"
        Me.inppanLayout.Size = New System.Drawing.Size(89, 153)
        Me.inppanLayout.TabIndex = 0
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Kopieren in die Zwischenablage"
        '
        'InputLabel1
        '
        Me.InputLabel1.Name = "InputLabel1"
        Me.InputLabel1.Text = "Modus"
        '
        'inpcmbClipBoardCopyMode
        '
        Me.inpcmbClipBoardCopyMode.Name = "inpcmbClipBoardCopyMode"
        '
        'inpnumTest
        '
        Me.inpnumTest.Name = "inpnumTest"
        '
        'InpChkVisible
        '
        Me.InpChkVisible.Name = "InpChkVisible"
        Me.InpChkVisible.Text = "Flexgrid verbergen"
        '
        'TableEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(639, 535)
        Me.Controls.Add(Me.conTool)
        Me.Name = "TableEdit"
        Me.Text = "Tabelleneigenschaften"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHolToolbarMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conTool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conTool.ResumeLayout(False)
        Me.panToolBar.ResumeLayout(False)
        Me.panSorting.ResumeLayout(False)
        CType(Me.inppanSorting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panOutput.ResumeLayout(False)
        CType(Me.inppanOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLayout.ResumeLayout(False)
        CType(Me.inppanLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdHolToolbarMain As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents conTool As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panToolBar As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents tolbarMain As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents panSorting As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanSorting As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents panOutput As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanOutput As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents panLayout As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanLayout As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbClipBoardCopyMode As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpnumTest As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InpChkVisible As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents cmdOutput As C1.Win.C1Command.C1Command
    Friend WithEvents cmdSorting As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Private WithEvents cmdLayout As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutCopyTooltips As C1.Win.C1InputPanel.InputButton

End Class
