Namespace Editors
Partial Class RoseEditor
    Inherits ccEditorBase

    Friend WithEvents RibbonBottomToolBar11 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribgrpRibTabRoseGraphColors As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar12 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar12 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribcmbColorSystem As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents RibbonTopToolBar13 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar13 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar14 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar14 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribnumColorMin As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumColorMax As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribnumColorStep As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribchkColorAutoScale As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonTopToolBar15 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar15 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar16 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar16 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar17 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar17 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribtogDataRose As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonTopToolBar18 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar18 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar19 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar19 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribtogRoseSettings As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonTopToolBar20 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar20 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar21 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar21 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribgrpRibTabRoseGraphOptions As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribcmbRoseLegend As C1.Win.Ribbon.RibbonComboBox
    Friend WithEvents RibbonTopToolBar22 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar22 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar23 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar23 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribchkQualityOutput As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribchkSectorRingLimits As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonTopToolBar24 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar24 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar25 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar25 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribgrpRibTabRoseLegend As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribchkLegendHeader As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribtxtLegendHeader As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonTopToolBar26 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar26 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents ribgrpRibTabRoseTitle As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtDiagramTitle As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribchkDiagramTitle As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents RibbonTopToolBar27 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar27 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar28 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar28 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar29 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonBottomToolBar29 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar30 As C1.Win.Ribbon.RibbonTopToolBar
End Class
End Namespace
