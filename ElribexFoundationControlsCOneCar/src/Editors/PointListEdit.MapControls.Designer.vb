Namespace Editors
Partial Class PointListEdit
    Inherits ccBaseRibbonForm
    Friend WithEvents ribbutShiftAllPoints As C1.Win.Ribbon.RibbonButton
    Friend WithEvents panOSMMap As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents ribtogGMapOSM As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents gmapOSMTileMap As COne.Cartographics.ccGMAP.ccGMAPControl
    Friend WithEvents ribtabOSMMap As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpMapView As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtogMarkerVisible As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogMarkerTags As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtogGeoReference As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpMapSettings As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribchkLineJoinPointgroups As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ributLocateGeoreferenceInOpenStreetmap1 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribgrpMapCurrentCoordinates As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtLongitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtLatitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribgrpMapHitterpoint As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtHitterLongitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtHitterLatitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonSeparator3 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribbutDeleteHitter As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpSaveTileMap As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutTileToClipboard As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutSaveTileMapToFile As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutLoadTileMapFromFile As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator4 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtogInput As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribtabgrpCurrentPoint As C1.Win.Ribbon.RibbonContextualTabGroup
    Friend WithEvents ribtabMarkers As C1.Win.Ribbon.RibbonTab
    Friend WithEvents riblblCurrentPointName As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribgrpCurrentPointFont As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribfntMarkerFont As C1.Win.Ribbon.RibbonFontComboBox
    Friend WithEvents ribnumMarkerFontSize As C1.Win.Ribbon.RibbonNumericBox
    Friend WithEvents ribtabCurrentPointForeColor As C1.Win.Ribbon.RibbonColorPicker
    Friend WithEvents RibbonSeparator5 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribbutCurrentPointBackColor As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpCurrentPointOffset As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutCurrentPointOffsetUL As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetCL As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetLL As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetUC As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetCC As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetLC As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetUR As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointOffsetCR As C1.Win.Ribbon.RibbonButton
End Class
End Namespace
