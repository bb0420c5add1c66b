Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontSymbolSelector
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FontSymbolSelector))
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.C1Label1 = New C1.Win.C1Input.C1Label()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.RibbonTab1 = New C1.Win.Ribbon.RibbonTab()
        Me.Auswa = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutOK = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCancel = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutOpenDialog = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutDelete = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutArial = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutPicture = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtFontname = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtCode = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.doctabMain = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.doctabMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.doctabMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'C1Label1
        '
        Me.C1Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1Label1.ForeColor = System.Drawing.Color.Black
        Me.C1Label1.Location = New System.Drawing.Point(530, 295)
        Me.C1Label1.Name = "C1Label1"
        Me.C1Label1.Size = New System.Drawing.Size(48, 48)
        Me.C1Label1.TabIndex = 5
        Me.C1Label1.Tag = Nothing
        Me.ThemeController.SetTheme(Me.C1Label1, "(default)")
        Me.C1Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Custom
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1061, 218)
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
        Me.RibbonTab1.Groups.Add(Me.Auswa)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup1)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup2)
        Me.RibbonTab1.Name = "RibbonTab1"
        Me.RibbonTab1.Text = "Start"
        '
        'Auswa
        '
        Me.Auswa.Items.Add(Me.ribbutOK)
        Me.Auswa.Items.Add(Me.ribbutCancel)
        Me.Auswa.Name = "Auswa"
        Me.Auswa.Text = "Auswahl"
        '
        'ribbutOK
        '
        Me.ribbutOK.LargeImage = CType(resources.GetObject("ribbutOK.LargeImage"), System.Drawing.Image)
        Me.ribbutOK.Name = "ribbutOK"
        Me.ribbutOK.SmallImage = CType(resources.GetObject("ribbutOK.SmallImage"), System.Drawing.Image)
        Me.ribbutOK.Text = "übernehmen"
        '
        'ribbutCancel
        '
        Me.ribbutCancel.LargeImage = CType(resources.GetObject("ribbutCancel.LargeImage"), System.Drawing.Image)
        Me.ribbutCancel.Name = "ribbutCancel"
        Me.ribbutCancel.SmallImage = CType(resources.GetObject("ribbutCancel.SmallImage"), System.Drawing.Image)
        Me.ribbutCancel.Text = "abbrechen"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.ribbutOpenDialog)
        Me.RibbonGroup1.Items.Add(Me.ribbutDelete)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "benutzerdefinierte Symbole"
        '
        'ribbutOpenDialog
        '
        Me.ribbutOpenDialog.LargeImage = CType(resources.GetObject("ribbutOpenDialog.LargeImage"), System.Drawing.Image)
        Me.ribbutOpenDialog.Name = "ribbutOpenDialog"
        Me.ribbutOpenDialog.SmallImage = CType(resources.GetObject("ribbutOpenDialog.SmallImage"), System.Drawing.Image)
        Me.ribbutOpenDialog.Text = "hinzufügen"
        '
        'ribbutDelete
        '
        Me.ribbutDelete.LargeImage = CType(resources.GetObject("ribbutDelete.LargeImage"), System.Drawing.Image)
        Me.ribbutDelete.Name = "ribbutDelete"
        Me.ribbutDelete.SmallImage = CType(resources.GetObject("ribbutDelete.SmallImage"), System.Drawing.Image)
        Me.ribbutDelete.Text = "entfernen"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Items.Add(Me.ribbutArial)
        Me.RibbonGroup2.Items.Add(Me.ribbutPicture)
        Me.RibbonGroup2.Items.Add(Me.RibbonSeparator1)
        Me.RibbonGroup2.Items.Add(Me.ribtxtFontname)
        Me.RibbonGroup2.Items.Add(Me.ribtxtCode)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Text = "Auswahl"
        '
        'ribbutArial
        '
        Me.ribbutArial.LargeImage = CType(resources.GetObject("ribbutArial.LargeImage"), System.Drawing.Image)
        Me.ribbutArial.Name = "ribbutArial"
        Me.ribbutArial.SmallImage = CType(resources.GetObject("ribbutArial.SmallImage"), System.Drawing.Image)
        Me.ribbutArial.Text = "Schrift Arial"
        '
        'ribbutPicture
        '
        Me.ribbutPicture.AllowImageScaling = False
        Me.ribbutPicture.LargeImage = CType(resources.GetObject("ribbutPicture.LargeImage"), System.Drawing.Image)
        Me.ribbutPicture.Name = "ribbutPicture"
        Me.ribbutPicture.Text = "ausgewählte Schrift"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribtxtFontname
        '
        Me.ribtxtFontname.Label = "Name der Schrift"
        Me.ribtxtFontname.LabelWidth = 100
        Me.ribtxtFontname.Name = "ribtxtFontname"
        Me.ribtxtFontname.ReadOnly = True
        Me.ribtxtFontname.TextAreaWidth = 200
        '
        'ribtxtCode
        '
        Me.ribtxtCode.Label = "ASCII-Zeichen-Code"
        Me.ribtxtCode.LabelWidth = 100
        Me.ribtxtCode.Name = "ribtxtCode"
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'doctabMain
        '
        Me.doctabMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.doctabMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.doctabMain.Controls.Add(Me.C1DockingTabPage1)
        Me.doctabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.doctabMain.HotTrack = True
        Me.doctabMain.Location = New System.Drawing.Point(0, 218)
        Me.doctabMain.Name = "doctabMain"
        Me.doctabMain.Size = New System.Drawing.Size(1061, 232)
        Me.doctabMain.TabIndex = 10
        Me.doctabMain.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.FillToEnd
        Me.doctabMain.TabsShowFocusCues = False
        Me.doctabMain.TabsSpacing = 2
        Me.doctabMain.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.ThemeController.SetTheme(Me.doctabMain, "(default)")
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(1, 30)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(1059, 201)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Page1"
        '
        'FontSymbolSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 450)
        Me.Controls.Add(Me.doctabMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Controls.Add(Me.C1Label1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "FontSymbolSelector"
        Me.Text = "Auswahl eines Symbols als Schriftzeichen"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.doctabMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.doctabMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents C1Label1 As C1.Win.C1Input.C1Label
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents RibbonTab1 As C1.Win.Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutOpenDialog As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutDelete As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents doctabMain As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Auswa As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutOK As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCancel As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutPicture As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtxtFontname As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtCode As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribbutArial As C1.Win.Ribbon.RibbonButton
End Class
End Namespace
