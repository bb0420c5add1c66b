Namespace Editors
Partial Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

    Friend WithEvents inpcmbGradientColor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblGradientAngle As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumGradientAngle As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblDeckGradient As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumOpaqueGradientColor As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblFRight As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumFShiftX As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpbutFResetShift As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblFDown As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumFShiftY As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader10 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblFSize As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumFSize As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpbutFResetSize As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblHeightFactor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumHeightFactor As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpbutResetHeightFactor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblFRotation As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumFRotation As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpbutResetFRotation As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader11 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkFlipX As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkFlipY As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents panSettings2 As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanIcon As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkBackgroundTransparent As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblBackground As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbBackColor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblDeckHintergrund As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumOpaqueBackColor As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkBApplyGradient As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblBGradient As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgBGradient As C1.Win.C1InputPanel.InputImage
    Friend WithEvents lblBGradientColor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbBGradientColor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblBGradientAngle As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumBGradientAngle As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblBGradientOpaqueness As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumBGradientOpaqueness As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader7 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkNotStretchedY As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkAutomaticSize As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblWidth As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumWidth As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblHeight As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumHeight As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader8 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblColorScheme As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbColorTheme As C1.Win.C1InputPanel.InputComboBox
End Class
End Namespace
