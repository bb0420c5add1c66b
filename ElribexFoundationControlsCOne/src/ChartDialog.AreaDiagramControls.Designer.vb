Imports C1.Win.Ribbon

Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

    Friend WithEvents ribgrpAreaBackground As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribgrpAreaFrame As C1.Win.Ribbon.RibbonGroup

    Friend WithEvents ribchkAreaBoxed As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonToolBar2 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribbutAreaHatchPicture As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaHatchEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribchkAreaApplyHatch As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribgrpAreaColors As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonLabel1 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel2 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel3 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribbutAreaForeColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColorImage As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColor2Image As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaForeColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColorEditor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutAreaBackColor2Editor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents riblblAreaForeColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblAreaBackColor As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents riblblAreaBack2Color As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribgrpAreaGeneral As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogAreaPlotAreaVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpAreaColorSystem As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribcmbAreaColorGeneration As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents ribtabDiagram As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpHeader As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtolAxisNaming3 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribfonHeader As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribcolHeader As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribnumHeaderFontSize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribtxtHeader As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonToolBar13 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents RibbonSeparator13 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogHeaderVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpFooter As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtolAxisNaming31 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents ribfonFooter As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribcolFooter As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents ribnumFooterFontSize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribtxtFooter As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonToolBar131 As C1.Win.Ribbon.RibbonToolBar
    Friend WithEvents RibbonSeparator131 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogFooterVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpExportFormat As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents panPreview As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents ribgrpResolution As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribgrpFile As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribchkFilenameSelection As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribtog96dpi As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtog300dpi As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtog600dpi As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogOutputFormatPortrait As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogOutputFormatSquare As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogOutputFormatLandscape As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpOutputCommand As C1.Win.Ribbon.RibbonGroup
End Class
