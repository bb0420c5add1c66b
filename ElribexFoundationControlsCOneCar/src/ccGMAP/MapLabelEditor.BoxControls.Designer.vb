Namespace ccGMAP
Partial Class MapLabelEditor
    Inherits ccBaseRibbonForm

    Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panSymbol As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents grdFont1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdFont2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panBox As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents conTextbox As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panLabelbox As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanLabelbox As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpHatchStyle As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inplblFillmode As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutHatch As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inplblFillColor As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutHatchForeColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inplblBackground As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutHatchBackgroundColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader3 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPenColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel5 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutPenThickness As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel6 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutDashStyle As C1.Win.C1InputPanel.InputButton
    Friend WithEvents panTextDesign As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanBoxtext As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpgrpLabeltext As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpgrpFont As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents conSymbol As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panSymbolDesign As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents inppanSymbol As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents inpimgBrush As C1.Win.C1InputPanel.InputImage
    Friend WithEvents inpimgPen As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputGroupHeader4 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumRadius As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inppanText As C1.Win.C1InputPanel.C1InputPanel
    Friend WithEvents InputGroupHeader7 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel8 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader8 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel9 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbTextFont As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents inpchkTextFontItalic As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkTextFontBold As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchkTextFontUnderline As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel7 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbFontText As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputGroupHeader6 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputCheckBox1 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputCheckBox2 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputCheckBox3 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputCheckBox4 As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents InputRadioButton1 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputRadioButton2 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputRadioButton3 As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel10 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel11 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutTextFontColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inptxtTextInBox As C1.Win.C1InputPanel.InputTextBox
End Class
End Namespace
