<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChartAnnotiations
    Inherits ccBaseRibbonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChartAnnotiations))
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.ribtabComments = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpLabelsComments = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLabelDeleteAll = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutNewLabel = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpLabelsSelection = New C1.Win.Ribbon.RibbonGroup()
        Me.ribcmbLabelSelectLabel = New C1.Win.Ribbon.RibbonComboBox()
        Me.ribgrpLabelSelectedLabel = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLabelsDeleteCurrent = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtogLabelsSelectedVisible = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtLabelText = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtolAxisNaming21 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribfonLegend = New C1.Win.Ribbon.RibbonFontComboBox()
        Me.ribnumLegendFontSize = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator3 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel1 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel2 = New C1.Win.Ribbon.RibbonLabel()
        Me.RibbonLabel3 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutAreaForeColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColor2Image = New C1.Win.Ribbon.RibbonButton()
        Me.riblblAreaForeColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblAreaBackColor = New C1.Win.Ribbon.RibbonLabel()
        Me.riblblAreaBack2Color = New C1.Win.Ribbon.RibbonLabel()
        Me.ribbutAreaForeColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaBackColor2Editor = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonSeparator4 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel4 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribnumPosX = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumPosY = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator6 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutLabelImageRemove = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabImage = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLabelLoadImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutInsertImageFromClipboard = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLabelImageRemove1 = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpImageSize = New C1.Win.Ribbon.RibbonGroup()
        Me.ribnumImageWidth = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumImageHeight = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribchkLockImageRatio = New C1.Win.Ribbon.RibbonCheckBox()
        Me.RibbonSeparator5 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutResetImageSize = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup2 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutLabelCCLogo = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutLabelPRGLogo = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutIconEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribtabShapes = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpLabelsComments1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutSpapeDeleteAll = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutNewShape = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup3 = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonLabel5 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribnumShapePosX = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumShapePosY = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator7 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel6 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribnumShapeSizeX = New C1.Win.Ribbon.RibbonNumericBox()
        Me.ribnumShapeSizeY = New C1.Win.Ribbon.RibbonNumericBox()
        Me.RibbonSeparator8 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribbutShapeMoveToFront = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutShapeMoveToBack = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup4 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtogShapeCircle = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogShapeCircle1 = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribtogShapeTriangle = New C1.Win.Ribbon.RibbonToggleButton()
        Me.RibbonGroup5 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutShapeForeColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutShapeForeColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.RibbonGroup6 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutShapeBackColorImage = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutShapeBackColorEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpAreaBackground = New C1.Win.Ribbon.RibbonGroup()
        Me.RibbonToolBar2 = New C1.Win.Ribbon.RibbonToolBar()
        Me.ribbutAreaHatchPicture = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutAreaHatchEditor = New C1.Win.Ribbon.RibbonButton()
        Me.ribchkAreaApplyHatch = New C1.Win.Ribbon.RibbonCheckBox()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.chtChart = New C1.Win.C1Chart.C1Chart()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chtChart, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.C1Ribbon1.Size = New System.Drawing.Size(1924, 218)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabComments)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabImage)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabShapes)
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
        'ribtabComments
        '
        Me.ribtabComments.Groups.Add(Me.ribgrpLabelsComments)
        Me.ribtabComments.Groups.Add(Me.ribgrpLabelsSelection)
        Me.ribtabComments.Groups.Add(Me.ribgrpLabelSelectedLabel)
        Me.ribtabComments.Name = "ribtabComments"
        Me.ribtabComments.Text = "Beschriftungen"
        '
        'ribgrpLabelsComments
        '
        Me.ribgrpLabelsComments.Items.Add(Me.ribbutLabelDeleteAll)
        Me.ribgrpLabelsComments.Items.Add(Me.ribbutNewLabel)
        Me.ribgrpLabelsComments.Name = "ribgrpLabelsComments"
        Me.ribgrpLabelsComments.Text = "Kommentare"
        '
        'ribbutLabelDeleteAll
        '
        Me.ribbutLabelDeleteAll.LargeImage = CType(resources.GetObject("ribbutLabelDeleteAll.LargeImage"), System.Drawing.Image)
        Me.ribbutLabelDeleteAll.Name = "ribbutLabelDeleteAll"
        Me.ribbutLabelDeleteAll.SmallImage = CType(resources.GetObject("ribbutLabelDeleteAll.SmallImage"), System.Drawing.Image)
        Me.ribbutLabelDeleteAll.Text = "alle löschen"
        '
        'ribbutNewLabel
        '
        Me.ribbutNewLabel.LargeImage = CType(resources.GetObject("ribbutNewLabel.LargeImage"), System.Drawing.Image)
        Me.ribbutNewLabel.Name = "ribbutNewLabel"
        Me.ribbutNewLabel.SmallImage = CType(resources.GetObject("ribbutNewLabel.SmallImage"), System.Drawing.Image)
        Me.ribbutNewLabel.Text = "Neu"
        '
        'ribgrpLabelsSelection
        '
        Me.ribgrpLabelsSelection.Items.Add(Me.ribcmbLabelSelectLabel)
        Me.ribgrpLabelsSelection.Name = "ribgrpLabelsSelection"
        Me.ribgrpLabelsSelection.Text = "Auswahl des Kommentars"
        '
        'ribcmbLabelSelectLabel
        '
        Me.ribcmbLabelSelectLabel.DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbLabelSelectLabel.Label = "Kommentar"
        Me.ribcmbLabelSelectLabel.MaxDropDownItems = 20
        Me.ribcmbLabelSelectLabel.Name = "ribcmbLabelSelectLabel"
        Me.ribcmbLabelSelectLabel.TextAreaWidth = 125
        '
        'ribgrpLabelSelectedLabel
        '
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutLabelsDeleteCurrent)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribtogLabelsSelectedVisible)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribtxtLabelText)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribtolAxisNaming21)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonSeparator3)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonLabel1)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonLabel2)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonLabel3)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaForeColorImage)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaBackColorImage)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaBackColor2Image)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.riblblAreaForeColor)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.riblblAreaBackColor)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.riblblAreaBack2Color)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaForeColorEditor)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaBackColorEditor)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutAreaBackColor2Editor)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonSeparator4)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonLabel4)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribnumPosX)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribnumPosY)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.RibbonSeparator6)
        Me.ribgrpLabelSelectedLabel.Items.Add(Me.ribbutLabelImageRemove)
        Me.ribgrpLabelSelectedLabel.Name = "ribgrpLabelSelectedLabel"
        Me.ribgrpLabelSelectedLabel.Text = "Ausgewählter Kommentar"
        '
        'ribbutLabelsDeleteCurrent
        '
        Me.ribbutLabelsDeleteCurrent.LargeImage = CType(resources.GetObject("ribbutLabelsDeleteCurrent.LargeImage"), System.Drawing.Image)
        Me.ribbutLabelsDeleteCurrent.Name = "ribbutLabelsDeleteCurrent"
        Me.ribbutLabelsDeleteCurrent.SmallImage = CType(resources.GetObject("ribbutLabelsDeleteCurrent.SmallImage"), System.Drawing.Image)
        Me.ribbutLabelsDeleteCurrent.Text = "löschen"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribtogLabelsSelectedVisible
        '
        Me.ribtogLabelsSelectedVisible.LargeImage = CType(resources.GetObject("ribtogLabelsSelectedVisible.LargeImage"), System.Drawing.Image)
        Me.ribtogLabelsSelectedVisible.Name = "ribtogLabelsSelectedVisible"
        Me.ribtogLabelsSelectedVisible.SmallImage = CType(resources.GetObject("ribtogLabelsSelectedVisible.SmallImage"), System.Drawing.Image)
        Me.ribtogLabelsSelectedVisible.Text = "anzeigen"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'ribtxtLabelText
        '
        Me.ribtxtLabelText.Label = "Text"
        Me.ribtxtLabelText.Name = "ribtxtLabelText"
        Me.ribtxtLabelText.TextAreaWidth = 215
        '
        'ribtolAxisNaming21
        '
        Me.ribtolAxisNaming21.Items.Add(Me.ribfonLegend)
        Me.ribtolAxisNaming21.Items.Add(Me.ribnumLegendFontSize)
        Me.ribtolAxisNaming21.Name = "ribtolAxisNaming21"
        '
        'ribfonLegend
        '
        Me.ribfonLegend.Label = " "
        Me.ribfonLegend.Name = "ribfonLegend"
        Me.ribfonLegend.SmallImage = CType(resources.GetObject("ribfonLegend.SmallImage"), System.Drawing.Image)
        Me.ribfonLegend.TextAreaWidth = 100
        '
        'ribnumLegendFontSize
        '
        Me.ribnumLegendFontSize.DecimalPlaces = 0
        Me.ribnumLegendFontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.ribnumLegendFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ribnumLegendFontSize.Name = "ribnumLegendFontSize"
        Me.ribnumLegendFontSize.SmallImage = CType(resources.GetObject("ribnumLegendFontSize.SmallImage"), System.Drawing.Image)
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "Vordergrund"
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "Hintergrund 1"
        '
        'RibbonLabel3
        '
        Me.RibbonLabel3.Name = "RibbonLabel3"
        Me.RibbonLabel3.Text = "Hintergrund 2"
        '
        'ribbutAreaForeColorImage
        '
        Me.ribbutAreaForeColorImage.Name = "ribbutAreaForeColorImage"
        Me.ribbutAreaForeColorImage.SmallImage = CType(resources.GetObject("ribbutAreaForeColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColorImage
        '
        Me.ribbutAreaBackColorImage.Name = "ribbutAreaBackColorImage"
        Me.ribbutAreaBackColorImage.SmallImage = CType(resources.GetObject("ribbutAreaBackColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColor2Image
        '
        Me.ribbutAreaBackColor2Image.Name = "ribbutAreaBackColor2Image"
        Me.ribbutAreaBackColor2Image.SmallImage = CType(resources.GetObject("ribbutAreaBackColor2Image.SmallImage"), System.Drawing.Image)
        '
        'riblblAreaForeColor
        '
        Me.riblblAreaForeColor.Name = "riblblAreaForeColor"
        Me.riblblAreaForeColor.Text = "Label"
        '
        'riblblAreaBackColor
        '
        Me.riblblAreaBackColor.Name = "riblblAreaBackColor"
        Me.riblblAreaBackColor.Text = "Label"
        '
        'riblblAreaBack2Color
        '
        Me.riblblAreaBack2Color.Name = "riblblAreaBack2Color"
        Me.riblblAreaBack2Color.Text = "Label"
        '
        'ribbutAreaForeColorEditor
        '
        Me.ribbutAreaForeColorEditor.Name = "ribbutAreaForeColorEditor"
        Me.ribbutAreaForeColorEditor.SmallImage = CType(resources.GetObject("ribbutAreaForeColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColorEditor
        '
        Me.ribbutAreaBackColorEditor.Name = "ribbutAreaBackColorEditor"
        Me.ribbutAreaBackColorEditor.SmallImage = CType(resources.GetObject("ribbutAreaBackColorEditor.SmallImage"), System.Drawing.Image)
        '
        'ribbutAreaBackColor2Editor
        '
        Me.ribbutAreaBackColor2Editor.Name = "ribbutAreaBackColor2Editor"
        Me.ribbutAreaBackColor2Editor.SmallImage = CType(resources.GetObject("ribbutAreaBackColor2Editor.SmallImage"), System.Drawing.Image)
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'RibbonLabel4
        '
        Me.RibbonLabel4.Name = "RibbonLabel4"
        Me.RibbonLabel4.Text = "Postion re. X- und Y- Achse"
        '
        'ribnumPosX
        '
        Me.ribnumPosX.Label = "X"
        Me.ribnumPosX.Name = "ribnumPosX"
        Me.ribnumPosX.TextAreaWidth = 100
        '
        'ribnumPosY
        '
        Me.ribnumPosY.Label = "Y"
        Me.ribnumPosY.Name = "ribnumPosY"
        Me.ribnumPosY.TextAreaWidth = 100
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'ribbutLabelImageRemove
        '
        Me.ribbutLabelImageRemove.LargeImage = CType(resources.GetObject("ribbutLabelImageRemove.LargeImage"), System.Drawing.Image)
        Me.ribbutLabelImageRemove.Name = "ribbutLabelImageRemove"
        Me.ribbutLabelImageRemove.SmallImage = CType(resources.GetObject("ribbutLabelImageRemove.SmallImage"), System.Drawing.Image)
        Me.ribbutLabelImageRemove.Text = "Bild entfernen"
        '
        'ribtabImage
        '
        Me.ribtabImage.Groups.Add(Me.RibbonGroup1)
        Me.ribtabImage.Groups.Add(Me.ribgrpImageSize)
        Me.ribtabImage.Groups.Add(Me.RibbonGroup2)
        Me.ribtabImage.Name = "ribtabImage"
        Me.ribtabImage.Text = "Bild"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.ribbutLabelLoadImage)
        Me.RibbonGroup1.Items.Add(Me.ribbutInsertImageFromClipboard)
        Me.RibbonGroup1.Items.Add(Me.ribbutLabelImageRemove1)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "Bild einfügen"
        '
        'ribbutLabelLoadImage
        '
        Me.ribbutLabelLoadImage.LargeImage = CType(resources.GetObject("ribbutLabelLoadImage.LargeImage"), System.Drawing.Image)
        Me.ribbutLabelLoadImage.Name = "ribbutLabelLoadImage"
        Me.ribbutLabelLoadImage.SupportedGroupSizing = C1.Win.Ribbon.SupportedGroupSizing.LargeOnly
        Me.ribbutLabelLoadImage.Text = "aus Datei "
        '
        'ribbutInsertImageFromClipboard
        '
        Me.ribbutInsertImageFromClipboard.LargeImage = CType(resources.GetObject("ribbutInsertImageFromClipboard.LargeImage"), System.Drawing.Image)
        Me.ribbutInsertImageFromClipboard.Name = "ribbutInsertImageFromClipboard"
        Me.ribbutInsertImageFromClipboard.SmallImage = CType(resources.GetObject("ribbutInsertImageFromClipboard.SmallImage"), System.Drawing.Image)
        Me.ribbutInsertImageFromClipboard.Text = "aus Zischenablage"
        '
        'ribbutLabelImageRemove1
        '
        Me.ribbutLabelImageRemove1.LargeImage = CType(resources.GetObject("ribbutLabelImageRemove1.LargeImage"), System.Drawing.Image)
        Me.ribbutLabelImageRemove1.Name = "ribbutLabelImageRemove1"
        Me.ribbutLabelImageRemove1.SmallImage = CType(resources.GetObject("ribbutLabelImageRemove1.SmallImage"), System.Drawing.Image)
        Me.ribbutLabelImageRemove1.Text = "Bild entfernen"
        '
        'ribgrpImageSize
        '
        Me.ribgrpImageSize.Items.Add(Me.ribnumImageWidth)
        Me.ribgrpImageSize.Items.Add(Me.ribnumImageHeight)
        Me.ribgrpImageSize.Items.Add(Me.ribchkLockImageRatio)
        Me.ribgrpImageSize.Items.Add(Me.RibbonSeparator5)
        Me.ribgrpImageSize.Items.Add(Me.ribbutResetImageSize)
        Me.ribgrpImageSize.Name = "ribgrpImageSize"
        Me.ribgrpImageSize.Text = "Größe"
        '
        'ribnumImageWidth
        '
        Me.ribnumImageWidth.Label = "Breite"
        Me.ribnumImageWidth.LabelWidth = 30
        Me.ribnumImageWidth.Maximum = New Decimal(New Integer() {4000, 0, 0, 0})
        Me.ribnumImageWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ribnumImageWidth.Name = "ribnumImageWidth"
        '
        'ribnumImageHeight
        '
        Me.ribnumImageHeight.Label = "Höhe"
        Me.ribnumImageHeight.LabelWidth = 30
        Me.ribnumImageHeight.Maximum = New Decimal(New Integer() {4000, 0, 0, 0})
        Me.ribnumImageHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ribnumImageHeight.Name = "ribnumImageHeight"
        '
        'ribchkLockImageRatio
        '
        Me.ribchkLockImageRatio.Checked = True
        Me.ribchkLockImageRatio.Name = "ribchkLockImageRatio"
        Me.ribchkLockImageRatio.Text = "Seitenverhältnis beibehalten"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'ribbutResetImageSize
        '
        Me.ribbutResetImageSize.LargeImage = CType(resources.GetObject("ribbutResetImageSize.LargeImage"), System.Drawing.Image)
        Me.ribbutResetImageSize.Name = "ribbutResetImageSize"
        Me.ribbutResetImageSize.SmallImage = CType(resources.GetObject("ribbutResetImageSize.SmallImage"), System.Drawing.Image)
        Me.ribbutResetImageSize.Text = "    zurücksetzen"
        '
        'RibbonGroup2
        '
        Me.RibbonGroup2.Items.Add(Me.ribbutLabelCCLogo)
        Me.RibbonGroup2.Items.Add(Me.ribbutLabelPRGLogo)
        Me.RibbonGroup2.Items.Add(Me.ribbutIconEditor)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Text = "Besondere Bilder"
        '
        'ribbutLabelCCLogo
        '
        Me.ribbutLabelCCLogo.Name = "ribbutLabelCCLogo"
        Me.ribbutLabelCCLogo.SmallImage = CType(resources.GetObject("ribbutLabelCCLogo.SmallImage"), System.Drawing.Image)
        '
        'ribbutLabelPRGLogo
        '
        Me.ribbutLabelPRGLogo.Name = "ribbutLabelPRGLogo"
        Me.ribbutLabelPRGLogo.SmallImage = CType(resources.GetObject("ribbutLabelPRGLogo.SmallImage"), System.Drawing.Image)
        '
        'ribbutIconEditor
        '
        Me.ribbutIconEditor.LargeImage = CType(resources.GetObject("ribbutIconEditor.LargeImage"), System.Drawing.Image)
        Me.ribbutIconEditor.Name = "ribbutIconEditor"
        Me.ribbutIconEditor.SmallImage = CType(resources.GetObject("ribbutIconEditor.SmallImage"), System.Drawing.Image)
        Me.ribbutIconEditor.Text = "Icon Editor"
        '
        'ribtabShapes
        '
        Me.ribtabShapes.Groups.Add(Me.ribgrpLabelsComments1)
        Me.ribtabShapes.Groups.Add(Me.RibbonGroup3)
        Me.ribtabShapes.Groups.Add(Me.RibbonGroup4)
        Me.ribtabShapes.Groups.Add(Me.RibbonGroup5)
        Me.ribtabShapes.Groups.Add(Me.RibbonGroup6)
        Me.ribtabShapes.Groups.Add(Me.ribgrpAreaBackground)
        Me.ribtabShapes.Name = "ribtabShapes"
        Me.ribtabShapes.Text = "Formen"
        '
        'ribgrpLabelsComments1
        '
        Me.ribgrpLabelsComments1.Items.Add(Me.ribbutSpapeDeleteAll)
        Me.ribgrpLabelsComments1.Items.Add(Me.ribbutNewShape)
        Me.ribgrpLabelsComments1.Name = "ribgrpLabelsComments1"
        Me.ribgrpLabelsComments1.Text = "Formen"
        '
        'ribbutSpapeDeleteAll
        '
        Me.ribbutSpapeDeleteAll.LargeImage = CType(resources.GetObject("ribbutSpapeDeleteAll.LargeImage"), System.Drawing.Image)
        Me.ribbutSpapeDeleteAll.Name = "ribbutSpapeDeleteAll"
        Me.ribbutSpapeDeleteAll.SmallImage = CType(resources.GetObject("ribbutSpapeDeleteAll.SmallImage"), System.Drawing.Image)
        Me.ribbutSpapeDeleteAll.Text = "alle löschen"
        '
        'ribbutNewShape
        '
        Me.ribbutNewShape.LargeImage = CType(resources.GetObject("ribbutNewShape.LargeImage"), System.Drawing.Image)
        Me.ribbutNewShape.Name = "ribbutNewShape"
        Me.ribbutNewShape.SmallImage = CType(resources.GetObject("ribbutNewShape.SmallImage"), System.Drawing.Image)
        Me.ribbutNewShape.Text = "Neu"
        '
        'RibbonGroup3
        '
        Me.RibbonGroup3.Items.Add(Me.RibbonLabel5)
        Me.RibbonGroup3.Items.Add(Me.ribnumShapePosX)
        Me.RibbonGroup3.Items.Add(Me.ribnumShapePosY)
        Me.RibbonGroup3.Items.Add(Me.RibbonSeparator7)
        Me.RibbonGroup3.Items.Add(Me.RibbonLabel6)
        Me.RibbonGroup3.Items.Add(Me.ribnumShapeSizeX)
        Me.RibbonGroup3.Items.Add(Me.ribnumShapeSizeY)
        Me.RibbonGroup3.Items.Add(Me.RibbonSeparator8)
        Me.RibbonGroup3.Items.Add(Me.ribbutShapeMoveToFront)
        Me.RibbonGroup3.Items.Add(Me.ribbutShapeMoveToBack)
        Me.RibbonGroup3.Name = "RibbonGroup3"
        Me.RibbonGroup3.Text = "Position und Größe"
        '
        'RibbonLabel5
        '
        Me.RibbonLabel5.Name = "RibbonLabel5"
        Me.RibbonLabel5.Text = "Position"
        '
        'ribnumShapePosX
        '
        Me.ribnumShapePosX.Label = "X"
        Me.ribnumShapePosX.Name = "ribnumShapePosX"
        '
        'ribnumShapePosY
        '
        Me.ribnumShapePosY.Label = "Y"
        Me.ribnumShapePosY.Name = "ribnumShapePosY"
        '
        'RibbonSeparator7
        '
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        '
        'RibbonLabel6
        '
        Me.RibbonLabel6.Name = "RibbonLabel6"
        Me.RibbonLabel6.Text = "Größe"
        '
        'ribnumShapeSizeX
        '
        Me.ribnumShapeSizeX.Label = "X"
        Me.ribnumShapeSizeX.Name = "ribnumShapeSizeX"
        '
        'ribnumShapeSizeY
        '
        Me.ribnumShapeSizeY.Label = "Y"
        Me.ribnumShapeSizeY.Name = "ribnumShapeSizeY"
        '
        'RibbonSeparator8
        '
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        '
        'ribbutShapeMoveToFront
        '
        Me.ribbutShapeMoveToFront.LargeImage = CType(resources.GetObject("ribbutShapeMoveToFront.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeMoveToFront.Name = "ribbutShapeMoveToFront"
        Me.ribbutShapeMoveToFront.SmallImage = CType(resources.GetObject("ribbutShapeMoveToFront.SmallImage"), System.Drawing.Image)
        Me.ribbutShapeMoveToFront.Text = "nach vorn"
        '
        'ribbutShapeMoveToBack
        '
        Me.ribbutShapeMoveToBack.LargeImage = CType(resources.GetObject("ribbutShapeMoveToBack.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeMoveToBack.Name = "ribbutShapeMoveToBack"
        Me.ribbutShapeMoveToBack.SmallImage = CType(resources.GetObject("ribbutShapeMoveToBack.SmallImage"), System.Drawing.Image)
        Me.ribbutShapeMoveToBack.Text = "nach hinten"
        '
        'RibbonGroup4
        '
        Me.RibbonGroup4.Items.Add(Me.ribtogShapeCircle)
        Me.RibbonGroup4.Items.Add(Me.ribtogShapeCircle1)
        Me.RibbonGroup4.Items.Add(Me.ribtogShapeTriangle)
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.RibbonGroup4.Text = "Form"
        '
        'ribtogShapeCircle
        '
        Me.ribtogShapeCircle.LargeImage = CType(resources.GetObject("ribtogShapeCircle.LargeImage"), System.Drawing.Image)
        Me.ribtogShapeCircle.Name = "ribtogShapeCircle"
        Me.ribtogShapeCircle.SmallImage = CType(resources.GetObject("ribtogShapeCircle.SmallImage"), System.Drawing.Image)
        Me.ribtogShapeCircle.Text = "Ellipse"
        Me.ribtogShapeCircle.ToggleGroupName = "Shape"
        '
        'ribtogShapeCircle1
        '
        Me.ribtogShapeCircle1.LargeImage = CType(resources.GetObject("ribtogShapeCircle1.LargeImage"), System.Drawing.Image)
        Me.ribtogShapeCircle1.Name = "ribtogShapeCircle1"
        Me.ribtogShapeCircle1.SmallImage = CType(resources.GetObject("ribtogShapeCircle1.SmallImage"), System.Drawing.Image)
        Me.ribtogShapeCircle1.Text = "Rechteck"
        Me.ribtogShapeCircle1.ToggleGroupName = "Shape"
        '
        'ribtogShapeTriangle
        '
        Me.ribtogShapeTriangle.LargeImage = CType(resources.GetObject("ribtogShapeTriangle.LargeImage"), System.Drawing.Image)
        Me.ribtogShapeTriangle.Name = "ribtogShapeTriangle"
        Me.ribtogShapeTriangle.SmallImage = CType(resources.GetObject("ribtogShapeTriangle.SmallImage"), System.Drawing.Image)
        Me.ribtogShapeTriangle.Text = "Dreieck"
        Me.ribtogShapeTriangle.ToggleGroupName = "Shape"
        Me.ribtogShapeTriangle.Visible = False
        '
        'RibbonGroup5
        '
        Me.RibbonGroup5.Items.Add(Me.ribbutShapeForeColorImage)
        Me.RibbonGroup5.Items.Add(Me.ribbutShapeForeColorEditor)
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.RibbonGroup5.Text = "Vordergrundfarbe"
        '
        'ribbutShapeForeColorImage
        '
        Me.ribbutShapeForeColorImage.LargeImage = CType(resources.GetObject("ribbutShapeForeColorImage.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeForeColorImage.Name = "ribbutShapeForeColorImage"
        Me.ribbutShapeForeColorImage.SmallImage = CType(resources.GetObject("ribbutShapeForeColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutShapeForeColorEditor
        '
        Me.ribbutShapeForeColorEditor.LargeImage = CType(resources.GetObject("ribbutShapeForeColorEditor.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeForeColorEditor.Name = "ribbutShapeForeColorEditor"
        Me.ribbutShapeForeColorEditor.SmallImage = CType(resources.GetObject("ribbutShapeForeColorEditor.SmallImage"), System.Drawing.Image)
        Me.ribbutShapeForeColorEditor.Text = "auswählen"
        '
        'RibbonGroup6
        '
        Me.RibbonGroup6.Items.Add(Me.ribbutShapeBackColorImage)
        Me.RibbonGroup6.Items.Add(Me.ribbutShapeBackColorEditor)
        Me.RibbonGroup6.Name = "RibbonGroup6"
        Me.RibbonGroup6.Text = "Hintergrundfarbe"
        '
        'ribbutShapeBackColorImage
        '
        Me.ribbutShapeBackColorImage.LargeImage = CType(resources.GetObject("ribbutShapeBackColorImage.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeBackColorImage.Name = "ribbutShapeBackColorImage"
        Me.ribbutShapeBackColorImage.SmallImage = CType(resources.GetObject("ribbutShapeBackColorImage.SmallImage"), System.Drawing.Image)
        '
        'ribbutShapeBackColorEditor
        '
        Me.ribbutShapeBackColorEditor.LargeImage = CType(resources.GetObject("ribbutShapeBackColorEditor.LargeImage"), System.Drawing.Image)
        Me.ribbutShapeBackColorEditor.Name = "ribbutShapeBackColorEditor"
        Me.ribbutShapeBackColorEditor.SmallImage = CType(resources.GetObject("ribbutShapeBackColorEditor.SmallImage"), System.Drawing.Image)
        Me.ribbutShapeBackColorEditor.Text = "auswählen"
        '
        'ribgrpAreaBackground
        '
        Me.ribgrpAreaBackground.Items.Add(Me.RibbonToolBar2)
        Me.ribgrpAreaBackground.Items.Add(Me.ribbutAreaHatchPicture)
        Me.ribgrpAreaBackground.Items.Add(Me.ribbutAreaHatchEditor)
        Me.ribgrpAreaBackground.Items.Add(Me.ribchkAreaApplyHatch)
        Me.ribgrpAreaBackground.Name = "ribgrpAreaBackground"
        Me.ribgrpAreaBackground.Text = "Schraffur"
        '
        'RibbonToolBar2
        '
        Me.RibbonToolBar2.Name = "RibbonToolBar2"
        '
        'ribbutAreaHatchPicture
        '
        Me.ribbutAreaHatchPicture.LargeImage = CType(resources.GetObject("ribbutAreaHatchPicture.LargeImage"), System.Drawing.Image)
        Me.ribbutAreaHatchPicture.Name = "ribbutAreaHatchPicture"
        Me.ribbutAreaHatchPicture.SmallImage = CType(resources.GetObject("ribbutAreaHatchPicture.SmallImage"), System.Drawing.Image)
        Me.ribbutAreaHatchPicture.SupportedGroupSizing = C1.Win.Ribbon.SupportedGroupSizing.SmallOnly
        '
        'ribbutAreaHatchEditor
        '
        Me.ribbutAreaHatchEditor.LargeImage = CType(resources.GetObject("ribbutAreaHatchEditor.LargeImage"), System.Drawing.Image)
        Me.ribbutAreaHatchEditor.Name = "ribbutAreaHatchEditor"
        Me.ribbutAreaHatchEditor.SmallImage = CType(resources.GetObject("ribbutAreaHatchEditor.SmallImage"), System.Drawing.Image)
        Me.ribbutAreaHatchEditor.Text = "auswählen"
        '
        'ribchkAreaApplyHatch
        '
        Me.ribchkAreaApplyHatch.Name = "ribchkAreaApplyHatch"
        Me.ribchkAreaApplyHatch.Text = "anzeigen"
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'chtChart
        '
        Me.chtChart.BackColor = System.Drawing.Color.Transparent
        Me.chtChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtChart.ForeColor = System.Drawing.Color.Black
        Me.chtChart.Location = New System.Drawing.Point(0, 218)
        Me.chtChart.Name = "chtChart"
        Me.chtChart.PropBag = resources.GetString("chtChart.PropBag")
        Me.chtChart.Size = New System.Drawing.Size(1924, 838)
        Me.chtChart.TabIndex = 2
        Me.ThemeController.SetTheme(Me.chtChart, "(default)")
        '
        'ChartAnnotiations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1056)
        Me.Controls.Add(Me.chtChart)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ChartAnnotiations"
        Me.Text = "ChartAnnotiations"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chtChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents ribtabComments As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpLabelsSelection As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents chtChart As C1.Win.C1Chart.C1Chart
    Friend WithEvents ribcmbLabelSelectLabel As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ribgrpLabelsComments As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutNewLabel As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpLabelSelectedLabel As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtLabelText As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribbutLabelsDeleteCurrent As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogLabelsSelectedVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribbutLabelDeleteAll As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtolAxisNaming21 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribfonLegend As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribnumLegendFontSize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator3 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel1 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel2 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel3 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribbutAreaForeColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColor2Image As C1.Win.Ribbon.RibbonButton
    Friend WithEvents riblblAreaForeColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblAreaBackColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblAreaBack2Color As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribbutAreaForeColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColor2Editor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator4 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribbutLabelImageRemove As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribtabImage As C1.Win.Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutLabelLoadImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutLabelCCLogo As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutLabelImageRemove1 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutLabelPRGLogo As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutInsertImageFromClipboard As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpImageSize As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribnumImageWidth As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumImageHeight As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribbutResetImageSize As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribchkLockImageRatio As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonSeparator5 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel4 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribnumPosX As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumPosY As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator6 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtabShapes As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpLabelsComments1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutSpapeDeleteAll As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutNewShape As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup3 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonLabel5 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribnumShapePosX As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumShapePosY As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator7 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel6 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribnumShapeSizeX As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumShapeSizeY As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonGroup4 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogShapeCircle As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogShapeCircle1 As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonGroup5 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribgrpAreaBackground As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonToolBar2 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribbutAreaHatchPicture As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaHatchEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribchkAreaApplyHatch As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribbutShapeForeColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutShapeBackColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutShapeBackColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutShapeForeColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup6 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonSeparator8 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribbutShapeMoveToFront As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutShapeMoveToBack As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribtogShapeTriangle As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribbutIconEditor As C1.Win.Ribbon.RibbonButton
End Class
