Namespace Editors
    Partial Class BitmapEnhancedEditor
        Inherits ccBaseRibbonForm

        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
        Friend WithEvents Button6 As System.Windows.Forms.Button
        Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
        Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
        Friend WithEvents Button7 As System.Windows.Forms.Button
        Friend WithEvents Button8 As System.Windows.Forms.Button
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents InputGroupHeader2 As C1.Win.C1InputPanel.InputGroupHeader
        Friend WithEvents inpgrpDesignColor As C1.Win.C1InputPanel.InputGroupHeader
        Friend WithEvents InputGroupHeader5 As C1.Win.C1InputPanel.InputGroupHeader
        Friend WithEvents InputSeparator1 As C1.Win.C1InputPanel.InputSeparator
        Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
        Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
        Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
        Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
        Friend WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
        Friend WithEvents ribtabIcon As C1.Win.Ribbon.RibbonTab
        Friend WithEvents ribgrpAddChildDefinition As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
        Friend WithEvents ribbutAddForm As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutAddCharacter As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpView As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtogViewComposit As C1.Win.Ribbon.RibbonToggleButton
        Friend WithEvents ribgrpSelection As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribgrpOrder As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutOrderTop As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutOrderBack As C1.Win.Ribbon.RibbonButton
        Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents ribbutOrderOneUp As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutOrderOneDown As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribtabStart As C1.Win.Ribbon.RibbonTab
        Friend WithEvents ribgrpXMLFile As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutIconLoad As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutSaveAsXML As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpExportClipboard As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutExportXMLToClipboard As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutExportImageToClipboard As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpDelete As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutDeleteCurrentForm As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutLoadXMLFromClipboard As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutAddFromResource As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutLoadFromResource As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpSave As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutSaveAsPNG As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutDuplicateChild As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribbutNew As C1.Win.Ribbon.RibbonButton
        Friend WithEvents conSuper As C1.Win.C1SplitContainer.C1SplitContainer
        Friend WithEvents panSuperContent As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents conMain As C1.Win.C1SplitContainer.C1SplitContainer
        Friend WithEvents panView As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents conPictures As C1.Win.C1SplitContainer.C1SplitContainer
        Friend WithEvents panIcons As C1.Win.C1SplitContainer.C1SplitterPanel
        Friend WithEvents pic24 As C1.Win.C1Input.C1PictureBox
    End Class
End Namespace
