Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FontEditor))
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panFontSelection = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inpCharacter = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader3 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel2 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel9 = New C1.Win.C1InputPanel.InputLabel()
        Me.InputLabel7 = New C1.Win.C1InputPanel.InputLabel()
        Me.lblCol = New C1.Win.C1InputPanel.InputLabel()
        Me.lblRow = New C1.Win.C1InputPanel.InputLabel()
        Me.lblCode = New C1.Win.C1InputPanel.InputLabel()
        Me.lblHex = New C1.Win.C1InputPanel.InputLabel()
        Me.lblChar = New C1.Win.C1InputPanel.InputLabel()
        Me.inpFont = New C1.Win.C1InputPanel.C1InputPanel()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel3 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpcmbFonts = New C1.Win.C1InputPanel.InputComboBox()
        Me.inpoptFontsAll = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptFontsInstalled = New C1.Win.C1InputPanel.InputRadioButton()
        Me.inpoptFontsSpecial = New C1.Win.C1InputPanel.InputRadioButton()
        Me.InputGroupHeader2 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpchkRegular = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkItalic = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkBold = New C1.Win.C1InputPanel.InputCheckBox()
        Me.InpchkUnderline = New C1.Win.C1InputPanel.InputCheckBox()
        Me.inpchkStrikeOut = New C1.Win.C1InputPanel.InputCheckBox()
        Me.panTables = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.tabSymbols = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grdFont1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grdFont2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panFontSelection.SuspendLayout()
        CType(Me.inpCharacter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inpFont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTables.SuspendLayout()
        CType(Me.tabSymbols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSymbols.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        CType(Me.grdFont1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage2.SuspendLayout()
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
        Me.conMain.Panels.Add(Me.panFontSelection)
        Me.conMain.Panels.Add(Me.panTables)
        Me.conMain.Size = New System.Drawing.Size(1316, 867)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 2
        Me.ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panFontSelection
        '
        Me.panFontSelection.Controls.Add(Me.inpCharacter)
        Me.panFontSelection.Controls.Add(Me.inpFont)
        Me.panFontSelection.Height = 240
        Me.panFontSelection.KeepRelativeSize = False
        Me.panFontSelection.Location = New System.Drawing.Point(0, 0)
        Me.panFontSelection.MinHeight = 206
        Me.panFontSelection.MinWidth = 34
        Me.panFontSelection.Name = "panFontSelection"
        Me.panFontSelection.Resizable = False
        Me.panFontSelection.ResizeWhileDragging = True
        Me.panFontSelection.Size = New System.Drawing.Size(1316, 240)
        Me.panFontSelection.SizeRatio = 23.786R
        Me.panFontSelection.TabIndex = 0
        Me.panFontSelection.Width = 1316
        '
        'inpCharacter
        '
        Me.inpCharacter.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpCharacter.DesignScaleFactor = 1.5!
        Me.inpCharacter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inpCharacter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inpCharacter.Items.Add(Me.InputGroupHeader3)
        Me.inpCharacter.Items.Add(Me.InputLabel2)
        Me.inpCharacter.Items.Add(Me.InputLabel4)
        Me.inpCharacter.Items.Add(Me.InputLabel9)
        Me.inpCharacter.Items.Add(Me.InputLabel7)
        Me.inpCharacter.Items.Add(Me.lblCol)
        Me.inpCharacter.Items.Add(Me.lblRow)
        Me.inpCharacter.Items.Add(Me.lblCode)
        Me.inpCharacter.Items.Add(Me.lblHex)
        Me.inpCharacter.Items.Add(Me.lblChar)
        Me.inpCharacter.Location = New System.Drawing.Point(957, 0)
        Me.inpCharacter.Name = "inpCharacter"
        Me.inpCharacter.Size = New System.Drawing.Size(359, 240)
        Me.inpCharacter.TabIndex = 1
        Me.ThemeController.SetTheme(Me.inpCharacter, "(default)")
        Me.inpCharacter.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader3
        '
        Me.InputGroupHeader3.Name = "InputGroupHeader3"
        Me.InputGroupHeader3.Text = "Zeichen"
        '
        'InputLabel2
        '
        Me.InputLabel2.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel2.Name = "InputLabel2"
        Me.InputLabel2.Text = "Zeile"
        '
        'InputLabel4
        '
        Me.InputLabel4.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Spalte"
        '
        'InputLabel9
        '
        Me.InputLabel9.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.InputLabel9.Name = "InputLabel9"
        Me.InputLabel9.Text = "Code"
        '
        'InputLabel7
        '
        Me.InputLabel7.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel7.Name = "InputLabel7"
        Me.InputLabel7.Text = "HEX"
        '
        'lblCol
        '
        Me.lblCol.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblCol.Name = "lblCol"
        Me.lblCol.Text = "lblCol"
        '
        'lblRow
        '
        Me.lblRow.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblRow.Name = "lblRow"
        Me.lblRow.Text = "lblRow"
        '
        'lblCode
        '
        Me.lblCode.Break = C1.Win.C1InputPanel.BreakType.Row
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Text = "lblCode"
        '
        'lblHex
        '
        Me.lblHex.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.lblHex.Name = "lblHex"
        Me.lblHex.Text = "lblHex"
        '
        'lblChar
        '
        Me.lblChar.AutoEllipsis = False
        Me.lblChar.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.lblChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChar.FontPadding = True
        Me.lblChar.HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.lblChar.Name = "lblChar"
        Me.lblChar.Padding = New System.Windows.Forms.Padding(10, 0, 20, 0)
        Me.lblChar.Text = "A"
        Me.lblChar.VerticalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
        Me.lblChar.WordWrap = False
        '
        'inpFont
        '
        Me.inpFont.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inpFont.DesignScaleFactor = 1.5!
        Me.inpFont.Dock = System.Windows.Forms.DockStyle.Left
        Me.inpFont.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.inpFont.Items.Add(Me.InputGroupHeader1)
        Me.inpFont.Items.Add(Me.InputLabel3)
        Me.inpFont.Items.Add(Me.inpcmbFonts)
        Me.inpFont.Items.Add(Me.inpoptFontsAll)
        Me.inpFont.Items.Add(Me.inpoptFontsInstalled)
        Me.inpFont.Items.Add(Me.inpoptFontsSpecial)
        Me.inpFont.Items.Add(Me.InputGroupHeader2)
        Me.inpFont.Items.Add(Me.inpchkRegular)
        Me.inpFont.Items.Add(Me.inpchkItalic)
        Me.inpFont.Items.Add(Me.inpchkBold)
        Me.inpFont.Items.Add(Me.InpchkUnderline)
        Me.inpFont.Items.Add(Me.inpchkStrikeOut)
        Me.inpFont.Location = New System.Drawing.Point(0, 0)
        Me.inpFont.Name = "inpFont"
        Me.inpFont.Size = New System.Drawing.Size(957, 240)
        Me.inpFont.TabIndex = 0
        Me.ThemeController.SetTheme(Me.inpFont, "(default)")
        Me.inpFont.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Auswahl des Zeichensatzes"
        '
        'InputLabel3
        '
        Me.InputLabel3.Name = "InputLabel3"
        Me.InputLabel3.Text = "bereitstehende Fonts"
        '
        'inpcmbFonts
        '
        Me.inpcmbFonts.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList
        Me.inpcmbFonts.Name = "inpcmbFonts"
        Me.inpcmbFonts.Width = 300
        '
        'inpoptFontsAll
        '
        Me.inpoptFontsAll.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptFontsAll.Checked = True
        Me.inpoptFontsAll.GroupName = "Font"
        Me.inpoptFontsAll.Name = "inpoptFontsAll"
        Me.inpoptFontsAll.Text = "alle Fonts"
        '
        'inpoptFontsInstalled
        '
        Me.inpoptFontsInstalled.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpoptFontsInstalled.GroupName = "Font"
        Me.inpoptFontsInstalled.Name = "inpoptFontsInstalled"
        Me.inpoptFontsInstalled.Text = "installierte Fonts"
        '
        'inpoptFontsSpecial
        '
        Me.inpoptFontsSpecial.GroupName = "Font"
        Me.inpoptFontsSpecial.Name = "inpoptFontsSpecial"
        Me.inpoptFontsSpecial.Text = "Spezielle Fonts"
        '
        'InputGroupHeader2
        '
        Me.InputGroupHeader2.Name = "InputGroupHeader2"
        Me.InputGroupHeader2.Text = "Stil"
        '
        'inpchkRegular
        '
        Me.inpchkRegular.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkRegular.Name = "inpchkRegular"
        Me.inpchkRegular.Text = "normal"
        '
        'inpchkItalic
        '
        Me.inpchkItalic.Break = C1.Win.C1InputPanel.BreakType.None
        Me.inpchkItalic.Name = "inpchkItalic"
        Me.inpchkItalic.Text = "kursiv"
        '
        'inpchkBold
        '
        Me.inpchkBold.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpchkBold.Name = "inpchkBold"
        Me.inpchkBold.Text = "Fett"
        '
        'InpchkUnderline
        '
        Me.InpchkUnderline.Break = C1.Win.C1InputPanel.BreakType.None
        Me.InpchkUnderline.Name = "InpchkUnderline"
        Me.InpchkUnderline.Text = "unterstrichen"
        '
        'inpchkStrikeOut
        '
        Me.inpchkStrikeOut.Name = "inpchkStrikeOut"
        Me.inpchkStrikeOut.Text = "durchgestrichen"
        '
        'panTables
        '
        Me.panTables.Controls.Add(Me.tabSymbols)
        Me.panTables.Height = 626
        Me.panTables.Location = New System.Drawing.Point(0, 241)
        Me.panTables.MinHeight = 34
        Me.panTables.MinWidth = 34
        Me.panTables.Name = "panTables"
        Me.panTables.Size = New System.Drawing.Size(1316, 626)
        Me.panTables.TabIndex = 1
        Me.panTables.Width = 1316
        '
        'tabSymbols
        '
        Me.tabSymbols.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.tabSymbols.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabSymbols.Controls.Add(Me.C1DockingTabPage1)
        Me.tabSymbols.Controls.Add(Me.C1DockingTabPage2)
        Me.tabSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSymbols.HotTrack = True
        Me.tabSymbols.Location = New System.Drawing.Point(0, 0)
        Me.tabSymbols.Name = "tabSymbols"
        Me.tabSymbols.SelectedIndex = 1
        Me.tabSymbols.SelectedTabBold = True
        Me.tabSymbols.Size = New System.Drawing.Size(1316, 626)
        Me.tabSymbols.TabIndex = 3
        Me.tabSymbols.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.FillToEnd
        Me.tabSymbols.TabsShowFocusCues = False
        Me.tabSymbols.TabsSpacing = 2
        Me.tabSymbols.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2010
        Me.ThemeController.SetTheme(Me.tabSymbols, "(default)")
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.grdFont1)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(1, 30)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(1314, 595)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Page1"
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
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.Controls.Add(Me.grdFont2)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(1, 30)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(1314, 595)
        Me.C1DockingTabPage2.TabIndex = 1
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
        'FontDialog1
        '
        '
        'FontEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1316, 867)
        Me.Controls.Add(Me.conMain)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(120, 56, 120, 56)
        Me.Name = "FontEditor"
        Me.Text = "FontEditor"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panFontSelection.ResumeLayout(False)
        CType(Me.inpCharacter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inpFont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTables.ResumeLayout(False)
        CType(Me.tabSymbols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSymbols.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        CType(Me.grdFont1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage2.ResumeLayout(False)
        CType(Me.grdFont2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panFontSelection As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panTables As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents inpFont As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkItalic As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkBold As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpCharacter As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblChar As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblCol As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblRow As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblCode As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents lblHex As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents tabSymbols As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents grdFont1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents grdFont2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbFonts As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpoptFontsAll As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptFontsInstalled As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptFontsSpecial As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InpchkUnderline As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkStrikeOut As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkRegular As C1.Win.C1InputPanel.InputCheckBox
End Class
End Namespace
