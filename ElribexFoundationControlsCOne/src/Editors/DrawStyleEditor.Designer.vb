Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrawStyleEditor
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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrawStyleEditor))
        Me.imglstItem = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.cmdAccept = New C1.Win.C1Command.C1Command()
        Me.cmdReset = New C1.Win.C1Command.C1Command()
        Me.c1Command2 = New C1.Win.C1Command.C1Command()
        Me.c1Command3 = New C1.Win.C1Command.C1Command()
        Me.c1Command4 = New C1.Win.C1Command.C1Command()
        Me.cmdAcceptChange = New C1.Win.C1Command.C1Command()
        Me.cmdCancel = New C1.Win.C1Command.C1Command()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribtabDialog = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutReset = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutCancel = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAccept = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.conMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.panContent = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.inppanel = New C1.Win.C1InputPanel.C1InputPanel()
        Me.inpgrpResult = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inpimgResult = New C1.Win.C1InputPanel.InputImage()
        Me.inpgrpHatchStyle = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.inplblFillmode = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgHatch = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutHatch = New C1.Win.C1InputPanel.InputButton()
        Me.inplblFillColor = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgHatchForeColor = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutHatchForeColor = New C1.Win.C1InputPanel.InputButton()
        Me.inplblBackground = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgHatchBackground = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutHatchBackgroundColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputGroupHeader1 = New C1.Win.C1InputPanel.InputGroupHeader()
        Me.InputLabel4 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgPenColor = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutPenColor = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel5 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgPenThickness = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutPenThickness = New C1.Win.C1InputPanel.InputButton()
        Me.InputLabel6 = New C1.Win.C1InputPanel.InputLabel()
        Me.inpimgPenDashStyle = New C1.Win.C1InputPanel.InputImage()
        Me.inpbutDashStyle = New C1.Win.C1InputPanel.InputButton()
        Me.inpgrpText = New C1.Win.C1InputPanel.InputGroupHeader()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMain.SuspendLayout()
        Me.panContent.SuspendLayout()
        CType(Me.inppanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imglstItem
        '
        Me.imglstItem.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imglstItem.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstItem.TransparentColor = System.Drawing.Color.Transparent
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.cmdAccept)
        Me.C1CommandHolder1.Commands.Add(Me.cmdReset)
        Me.C1CommandHolder1.Commands.Add(Me.c1Command2)
        Me.C1CommandHolder1.Commands.Add(Me.c1Command3)
        Me.C1CommandHolder1.Commands.Add(Me.c1Command4)
        Me.C1CommandHolder1.Commands.Add(Me.cmdAcceptChange)
        Me.C1CommandHolder1.Commands.Add(Me.cmdCancel)
        Me.C1CommandHolder1.Owner = Me
        '
        'cmdAccept
        '
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.ShortcutText = ""
        Me.cmdAccept.Text = "New Command"
        '
        'cmdReset
        '
        Me.cmdReset.Image = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.Refresh_Smallimage
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.ShortcutText = ""
        Me.cmdReset.Text = "&Close"
        '
        'c1Command2
        '
        Me.c1Command2.Name = "c1Command2"
        Me.c1Command2.ShortcutText = ""
        Me.c1Command2.Text = "Close window"
        '
        'c1Command3
        '
        Me.c1Command3.Image = CType(resources.GetObject("c1Command3.Image"), System.Drawing.Image)
        Me.c1Command3.Name = "c1Command3"
        Me.c1Command3.ShortcutText = ""
        Me.c1Command3.Text = "Cancel"
        '
        'c1Command4
        '
        Me.c1Command4.Image = CType(resources.GetObject("c1Command4.Image"), System.Drawing.Image)
        Me.c1Command4.Name = "c1Command4"
        Me.c1Command4.ShortcutText = ""
        Me.c1Command4.Text = "Cancel"
        '
        'cmdAcceptChange
        '
        Me.cmdAcceptChange.Category = "Closing"
        Me.cmdAcceptChange.Image = CType(resources.GetObject("cmdAcceptChange.Image"), System.Drawing.Image)
        Me.cmdAcceptChange.Name = "cmdAcceptChange"
        Me.cmdAcceptChange.ShortcutText = ""
        Me.cmdAcceptChange.Text = "&Close"
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.ShortcutText = ""
        Me.cmdCancel.Text = "&Open"
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(377, 218)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabDialog)
        ThemeController.SetTheme(Me.C1Ribbon1, "(default)")
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.LargeImage = CType(resources.GetObject("RibbonApplicationMenu1.LargeImage"), System.Drawing.Image)
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.SmallImage = CType(resources.GetObject("RibbonApplicationMenu1.SmallImage"), System.Drawing.Image)
        Me.RibbonApplicationMenu1.Text = "Zeichenattribute"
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
        Me.ribtabDialog.Groups.Add(Me.RibbonGroup1)
        Me.ribtabDialog.Groups.Add(Me.RibbonGroup2)
        Me.ribtabDialog.Name = "ribtabDialog"
        Me.ribtabDialog.Text = "Dialog"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.ribbutReset)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "Dialog"
        '
        'ribbutReset
        '
        Me.ribbutReset.LargeImage = CType(resources.GetObject("ribbutReset.LargeImage"), System.Drawing.Image)
        Me.ribbutReset.Name = "ribbutReset"
        Me.ribbutReset.SmallImage = CType(resources.GetObject("ribbutReset.SmallImage"), System.Drawing.Image)
        Me.ribbutReset.Text = "Auf Startwert zurücksetzen"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Items.Add(Me.ribbutCancel)
        Me.RibbonGroup2.Items.Add(Me.ribbutAccept)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Text = "Schließen"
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
        Me.ribbutAccept.Text = "Übernehmen"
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
        Me.conMain.HeaderLineWidth = 1
        Me.conMain.Location = New System.Drawing.Point(0, 218)
        Me.conMain.Name = "conMain"
        Me.conMain.Panels.Add(Me.panContent)
        Me.conMain.Size = New System.Drawing.Size(377, 848)
        Me.conMain.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.conMain.SplitterMovingColor = System.Drawing.Color.Black
        Me.conMain.TabIndex = 2
        ThemeController.SetTheme(Me.conMain, "(default)")
        Me.conMain.UseParentVisualStyle = False
        '
        'panContent
        '
        Me.panContent.Controls.Add(Me.inppanel)
        Me.panContent.Height = 848
        Me.panContent.Location = New System.Drawing.Point(0, 0)
        Me.panContent.MinHeight = 34
        Me.panContent.MinWidth = 34
        Me.panContent.Name = "panContent"
        Me.panContent.Size = New System.Drawing.Size(377, 848)
        Me.panContent.SizeRatio = 99.0R
        Me.panContent.TabIndex = 1
        Me.panContent.Width = 377
        '
        'inppanel
        '
        Me.inppanel.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.inppanel.DesignScaleFactor = 1.5!
        Me.inppanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inppanel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.inppanel.Items.Add(Me.inpgrpResult)
        Me.inppanel.Items.Add(Me.inpimgResult)
        Me.inppanel.Items.Add(Me.inpgrpHatchStyle)
        Me.inppanel.Items.Add(Me.inplblFillmode)
        Me.inppanel.Items.Add(Me.inpimgHatch)
        Me.inppanel.Items.Add(Me.inpbutHatch)
        Me.inppanel.Items.Add(Me.inplblFillColor)
        Me.inppanel.Items.Add(Me.inpimgHatchForeColor)
        Me.inppanel.Items.Add(Me.inpbutHatchForeColor)
        Me.inppanel.Items.Add(Me.inplblBackground)
        Me.inppanel.Items.Add(Me.inpimgHatchBackground)
        Me.inppanel.Items.Add(Me.inpbutHatchBackgroundColor)
        Me.inppanel.Items.Add(Me.InputGroupHeader1)
        Me.inppanel.Items.Add(Me.InputLabel4)
        Me.inppanel.Items.Add(Me.inpimgPenColor)
        Me.inppanel.Items.Add(Me.inpbutPenColor)
        Me.inppanel.Items.Add(Me.InputLabel5)
        Me.inppanel.Items.Add(Me.inpimgPenThickness)
        Me.inppanel.Items.Add(Me.inpbutPenThickness)
        Me.inppanel.Items.Add(Me.InputLabel6)
        Me.inppanel.Items.Add(Me.inpimgPenDashStyle)
        Me.inppanel.Items.Add(Me.inpbutDashStyle)
        Me.inppanel.Items.Add(Me.inpgrpText)
        Me.inppanel.Location = New System.Drawing.Point(0, 0)
        Me.inppanel.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.inppanel.Name = "inppanel"
        Me.inppanel.Size = New System.Drawing.Size(377, 848)
        Me.inppanel.TabIndex = 0
        ThemeController.SetTheme(Me.inppanel, "(default)")
        Me.inppanel.VisualStyle = C1.Win.C1InputPanel.VisualStyle.Custom
        '
        'inpgrpResult
        '
        Me.inpgrpResult.Name = "inpgrpResult"
        Me.inpgrpResult.Text = "Darstellungsergebnis"
        '
        'inpimgResult
        '
        Me.inpimgResult.Height = 200
        Me.inpimgResult.Image = CType(resources.GetObject("inpimgResult.Image"), System.Drawing.Image)
        Me.inpimgResult.Name = "inpimgResult"
        Me.inpimgResult.Width = 229
        '
        'inpgrpHatchStyle
        '
        Me.inpgrpHatchStyle.Collapsible = True
        Me.inpgrpHatchStyle.Name = "inpgrpHatchStyle"
        Me.inpgrpHatchStyle.Text = "Fläche"
        '
        'inplblFillmode
        '
        Me.inplblFillmode.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inplblFillmode.Name = "inplblFillmode"
        Me.inplblFillmode.Text = "Füllart (Schraffur)"
        Me.inplblFillmode.Width = 100
        '
        'inpimgHatch
        '
        Me.inpimgHatch.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgHatch.Height = 64
        Me.inpimgHatch.Image = CType(resources.GetObject("inpimgHatch.Image"), System.Drawing.Image)
        Me.inpimgHatch.Name = "inpimgHatch"
        Me.inpimgHatch.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgHatch.Width = 64
        '
        'inpbutHatch
        '
        Me.inpbutHatch.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutHatch.Name = "inpbutHatch"
        Me.inpbutHatch.Text = "..."
        '
        'inplblFillColor
        '
        Me.inplblFillColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inplblFillColor.Name = "inplblFillColor"
        Me.inplblFillColor.Text = "Füllfarbe"
        Me.inplblFillColor.Width = 100
        '
        'inpimgHatchForeColor
        '
        Me.inpimgHatchForeColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgHatchForeColor.Height = 20
        Me.inpimgHatchForeColor.Name = "inpimgHatchForeColor"
        Me.inpimgHatchForeColor.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgHatchForeColor.Width = 64
        '
        'inpbutHatchForeColor
        '
        Me.inpbutHatchForeColor.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutHatchForeColor.Name = "inpbutHatchForeColor"
        Me.inpbutHatchForeColor.Text = "..."
        '
        'inplblBackground
        '
        Me.inplblBackground.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inplblBackground.Name = "inplblBackground"
        Me.inplblBackground.Text = "Hintergrundfarbe"
        Me.inplblBackground.Width = 100
        '
        'inpimgHatchBackground
        '
        Me.inpimgHatchBackground.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgHatchBackground.Height = 20
        Me.inpimgHatchBackground.Name = "inpimgHatchBackground"
        Me.inpimgHatchBackground.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgHatchBackground.Width = 64
        '
        'inpbutHatchBackgroundColor
        '
        Me.inpbutHatchBackgroundColor.Name = "inpbutHatchBackgroundColor"
        Me.inpbutHatchBackgroundColor.Text = "..."
        '
        'InputGroupHeader1
        '
        Me.InputGroupHeader1.Collapsible = True
        Me.InputGroupHeader1.Name = "InputGroupHeader1"
        Me.InputGroupHeader1.Text = "Umrandung"
        '
        'InputLabel4
        '
        Me.InputLabel4.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel4.Name = "InputLabel4"
        Me.InputLabel4.Text = "Farbe"
        Me.InputLabel4.Width = 100
        '
        'inpimgPenColor
        '
        Me.inpimgPenColor.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgPenColor.Height = 20
        Me.inpimgPenColor.Name = "inpimgPenColor"
        Me.inpimgPenColor.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgPenColor.Width = 64
        '
        'inpbutPenColor
        '
        Me.inpbutPenColor.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutPenColor.Name = "inpbutPenColor"
        Me.inpbutPenColor.Text = "..."
        '
        'InputLabel5
        '
        Me.InputLabel5.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel5.Name = "InputLabel5"
        Me.InputLabel5.Text = "Stiftdicke"
        Me.InputLabel5.Width = 100
        '
        'inpimgPenThickness
        '
        Me.inpimgPenThickness.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgPenThickness.Height = 20
        Me.inpimgPenThickness.Name = "inpimgPenThickness"
        Me.inpimgPenThickness.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgPenThickness.Width = 64
        '
        'inpbutPenThickness
        '
        Me.inpbutPenThickness.Break = C1.Win.C1InputPanel.BreakType.Group
        Me.inpbutPenThickness.Name = "inpbutPenThickness"
        Me.inpbutPenThickness.Text = "..."
        '
        'InputLabel6
        '
        Me.InputLabel6.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.InputLabel6.Name = "InputLabel6"
        Me.InputLabel6.Text = "Linienart"
        Me.InputLabel6.Width = 100
        '
        'inpimgPenDashStyle
        '
        Me.inpimgPenDashStyle.Break = C1.Win.C1InputPanel.BreakType.Column
        Me.inpimgPenDashStyle.Height = 20
        Me.inpimgPenDashStyle.Name = "inpimgPenDashStyle"
        Me.inpimgPenDashStyle.Padding = New System.Windows.Forms.Padding(0)
        Me.inpimgPenDashStyle.Width = 64
        '
        'inpbutDashStyle
        '
        Me.inpbutDashStyle.Name = "inpbutDashStyle"
        Me.inpbutDashStyle.Text = "..."
        '
        'inpgrpText
        '
        Me.inpgrpText.Collapsible = True
        Me.inpgrpText.Name = "inpgrpText"
        Me.inpgrpText.Text = "Text"
        '
        'DrawStyleEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(377, 1066)
        Me.Controls.Add(Me.conMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(72, 33, 72, 33)
        Me.Name = "DrawStyleEditor"
        Me.Text = "AreaStyleEditor"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMain.ResumeLayout(False)
        Me.panContent.ResumeLayout(False)
        CType(Me.inppanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents cmdAccept As C1.Win.C1Command.C1Command
    Friend WithEvents cmdReset As C1.Win.C1Command.C1Command
    Friend WithEvents c1Command2 As C1.Win.C1Command.C1Command
    Friend WithEvents c1Command3 As C1.Win.C1Command.C1Command
    Friend WithEvents c1Command4 As C1.Win.C1Command.C1Command
    Friend WithEvents cmdAcceptChange As C1.Win.C1Command.C1Command
    Friend WithEvents cmdlnkReset As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdlnkAccept As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmdlnkCancel As C1.Win.C1Command.C1CommandLink
    Private WithEvents imglstItem As System.Windows.Forms.ImageList
    Friend WithEvents tolDummy As C1.Win.C1Command.C1ToolBar
    Friend WithEvents cmdCancel As C1.Win.C1Command.C1Command
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panContent As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanel As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpResult As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpimgResult As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpgrpHatchStyle As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inplblFillmode As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgHatch As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutHatch As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inplblFillColor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgHatchForeColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutHatchForeColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inplblBackground As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgHatchBackground As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutHatchBackgroundColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgPenColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutPenColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgPenThickness As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutPenThickness As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgPenDashStyle As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutDashStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpgrpText As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents ribtabDialog As C1.Win.Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutReset As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutCancel As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAccept As C1.Win.Ribbon.RibbonButton
End Class
End Namespace
