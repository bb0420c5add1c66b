Namespace Editors
    Partial Class PointListEdit
        Inherits ccBaseRibbonForm

        Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
        Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
        Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
        Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
        Friend WithEvents ribtabStart As C1.Win.Ribbon.RibbonTab
        Friend WithEvents ribgrpPoints As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
        Friend WithEvents panGraphics As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents chtLocation As C1.Win.C1Chart.C1Chart
        Friend WithEvents panInput As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents inppanPointList As C1.Win.C1InputPanel.C1InputPanel
        Friend WithEvents InputLabel3 As C1.Win.C1InputPanel.InputLabel
        Friend WithEvents inpnumX1 As C1.Win.C1InputPanel.InputNumericBox
        Friend WithEvents InputLabel2 As C1.Win.C1InputPanel.InputLabel
        Friend WithEvents inpnumY1 As C1.Win.C1InputPanel.InputNumericBox
        Friend WithEvents InputLabel1 As C1.Win.C1InputPanel.InputLabel
        Friend WithEvents inpnumZ1 As C1.Win.C1InputPanel.InputNumericBox
        Friend WithEvents inpbutDel1 As C1.Win.C1InputPanel.InputButton
        Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
        Friend WithEvents ribbutNewPoint As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutDeletePoints As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpFormHandling As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutCancel As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutConfirm As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpLoadSave As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutLoadList As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutSaveList As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutDeleteDoublings As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpGraph As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribchkJoinPoints As C1.Win.Ribbon.RibbonCheckBox
        Friend WithEvents ribcmbView As C1.Win.Ribbon.RibbonComboBox
        Friend WithEvents ribgrpView As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtogTable As C1.Win.Ribbon.RibbonToggleButton
        Friend WithEvents ribtogGraph As C1.Win.Ribbon.RibbonToggleButton
        Friend WithEvents ribbutClose As C1.Win.Ribbon.RibbonButton
        Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents InputGroupHeader1 As C1.Win.C1InputPanel.InputGroupHeader
        Friend WithEvents InputLabel4 As C1.Win.C1InputPanel.InputLabel
        Friend WithEvents ribbutMap As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ributLocateGeoreferenceInOpenStreetmap As C1.Win.Ribbon.RibbonButton
        Friend WithEvents panBrowser As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents webbrwOSMLive As WebBrowser
        Friend WithEvents panTable As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents grdPoints As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents timRefeshChart As Timer
        Friend WithEvents ribgrpBackgroundMap As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtogBackgroundMap As C1.Win.Ribbon.RibbonToggleButton
        Friend WithEvents ribbutLoadMap As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribtrcScale As C1.Win.Ribbon.RibbonTrackBar
        Friend WithEvents ribtrcShiftX As C1.Win.Ribbon.RibbonTrackBar
        Friend WithEvents ribtrcShiftY As C1.Win.Ribbon.RibbonTrackBar
        Friend WithEvents ribbutResetScaling As C1.Win.Ribbon.RibbonButton
        Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents riblblZoom As C1.Win.Ribbon.RibbonLabel
        Friend WithEvents riblblXShift As C1.Win.Ribbon.RibbonLabel
        Friend WithEvents riblblYShift As C1.Win.Ribbon.RibbonLabel
    End Class
End Namespace
