Namespace ccGMAP
Partial Class MapLabelEditor
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    Friend WithEvents inpimgBoxTextColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputLabel12 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpcmbBoxShape As C1.Win.C1InputPanel.InputComboBox
    Friend WithEvents InputLabel13 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel14 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputGroupHeader9 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpoptVertAlingTop As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptVertAlingCenter As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptVertAlingBottom As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputLabel15 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpoptHorzLeft As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptHorzCenter As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptHorzRight As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents InputGroupHeader10 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inplblSymbolCharacter As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inplblCharacter As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumSymbolSize As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader11 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents inpimgSymbolFillColor As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputLabel20 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutSymbolFillColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpimgSymbolOutline As C1.Win.C1InputPanel.InputImage
    Friend WithEvents InputLabel21 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutSymbolOutlineColor As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel22 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutSymbolOutlineWidth As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputLabel23 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpbutSymbolLineDash As C1.Win.C1InputPanel.InputButton
    Friend WithEvents InputGroupHeader12 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputGroupHeader13 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel16 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumSymbolRotation As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpchkDoFillsymbol As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpchhDoOutlineSymbol As C1.Win.C1InputPanel.InputCheckBox
    Friend WithEvents inpbutSelector As C1.Win.C1InputPanel.InputButton
    Friend WithEvents inpnumFontTextSize As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
    Friend WithEvents InputLabel18 As C1.Win.C1InputPanel.InputLabel
    Friend WithEvents inpnumShift As C1.Win.C1InputPanel.InputNumericBox
    Friend WithEvents inpoptNW As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptN As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptNO As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptW As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptC As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptO As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptSW As C1.Win.C1InputPanel.InputRadioButton
    Friend WithEvents inpoptS As C1.Win.C1InputPanel.InputRadioButton
End Class
End Namespace
