Namespace Editors
Partial Class BitmapEnhancedEditor
    Inherits ccBaseRibbonForm

    Friend WithEvents lbl24 As C1.Win.C1Input.C1Label
    Friend WithEvents lbl96 As C1.Win.C1Input.C1Label
    Friend WithEvents pic96 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents lbl48 As C1.Win.C1Input.C1Label
    Friend WithEvents pic48 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents lbl128 As C1.Win.C1Input.C1Label
    Friend WithEvents lbl256 As C1.Win.C1Input.C1Label
    Friend WithEvents lbl64 As C1.Win.C1Input.C1Label
    Friend WithEvents lbl32 As C1.Win.C1Input.C1Label
    Friend WithEvents lbl16 As C1.Win.C1Input.C1Label
    Friend WithEvents pic16 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents pic32 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents pic64 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents pic128 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents pic256 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents panDevelop As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents picResizable As C1.Win.C1Input.C1PictureBox
    Friend WithEvents panSettings1 As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanSettings As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpSelection As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents lblListForms As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbForm As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblFont As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inptxtFontFamily As C1.Win.C1InputPanel.InputTextBox
    Friend WithEvents inpbutFontEditor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents lblCode As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumCharacterCode As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblResolutionFrom As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumResolutionFrom As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblResolutionUpTo As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumResolutionUpTo As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader6 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkOutlineForm As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblFOutlineColor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbFOutlineColor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblDeckUmriss As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumOpaqueLineColor As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblLineThickness As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumLineThickness As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents lblLineStyle As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgLineStyle As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutLineStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpchkFillForm As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblFFillColor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbFFillColor As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents lblDeckFuellung As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumOpaqueFillColor As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkApplyHatch As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblFillStyle As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgFillStyle As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpbutFillStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpchkApplyGradient As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents lblGradient As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpimgGradient As C1.Win.C1InputPanel.InputImage
    Friend WithEvents lblGradientColor As C1.Win.C1InputPanel.InputLabel
End Class
End Namespace
