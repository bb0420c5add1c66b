' Declares the fields of a ribbon form: the picture and marker currently being worked on, helper
' windows, a mapping from splitter panels to ribbon check boxes, and ribbon and grid controls
' declared WithEvents so their events can be handled.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    Private CurrentPicture As HiTag
    Private CurrentMarker As HiMarker
    Private Splash As ZenviTiaSplashScreen
    Private HistoryFolders As String()
    Private HelpViewer As webMapPicture.HelpViewer
    ''' <summary>
    ''' Each splitter panel is a unique key, so it maps to at most one ribbon check box.
    ''' </summary>
    Private BoxOfPanel As Dictionary(Of C1.Win.C1SplitContainer.C1SplitterPanel, C1.Win.C1Ribbon.RibbonCheckBox)

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on this form attach to these controls' events.
    ''' </summary>
    Friend WithEvents ribtogMarkerTextVisible As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribgrpPictureSaveMode As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents ribtogSaveDateToday As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSaveDateHistoric As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator6 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents panSearch As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents grdSearch As C1.Win.C1FlexGrid.C1FlexGrid

End Class
