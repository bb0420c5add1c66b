Imports Elribex.Foundation.Cartographics

Namespace ccGMAP
Partial Class MapLabelEditor
    Inherits ccBaseRibbonForm

    Friend WithEvents inpoptSO As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel19 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumSymbolShiftX As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel24 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumSymbolShiftY As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkDoFillBox As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel25 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkDoOutlineBox As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel26 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel17 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel27 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel28 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel29 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel30 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkTextFontStrikeout As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkDoJoin As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents panPictureDesign As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanPicture As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader14 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel31 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel33 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPictureSizeX As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel32 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPictureSizeY As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkShowPicture As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel38 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPictureSelect As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inptxtPictureFilename As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents InputLabel34 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel35 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPictureShiftX As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel36 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPictureShiftY As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkApplyTransparency As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel37 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutTransparentColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpimgTransparentColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputLabel40 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader15 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader16 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel39 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumPictureRotation As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputLabel41 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpchkPictureKeepRatio As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpbutPictureKeepRatio As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader17 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkPictureDoOutline As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel42 As C1.Win.C1InputPanel.InputLabel
End Class
End Namespace
