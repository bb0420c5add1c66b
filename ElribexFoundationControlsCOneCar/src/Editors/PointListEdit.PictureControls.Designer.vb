Imports C1.Win

Namespace Editors
Partial Class PointListEdit
    Inherits ccBaseRibbonForm

    Friend WithEvents ribbutCurrentPointOffsetLR As Ribbon.RibbonButton
    Friend WithEvents ribtxtCurrentPointGruppe As Ribbon.RibbonTextBox
    Friend WithEvents ribtxtCurrentPointName As Ribbon.RibbonTextBox
    Friend WithEvents ribgrpCurrentPointApply As Ribbon.RibbonGroup
    Friend WithEvents ribbutCurrentPointApplyAll As Ribbon.RibbonButton
    Friend WithEvents ribbutCurrentPointApplyGroup As Ribbon.RibbonButton
    Friend WithEvents ribnumCurrentPointShift As Ribbon.RibbonNumericBox
    Friend WithEvents ribgrpCurrentPointMarker As Ribbon.RibbonGroup
    Friend WithEvents ribcmbCurrentPointMarkerFromEnum As Ribbon.RibbonComboBox
    Friend WithEvents ribcmbCurrentPointMarkerFromImage As Ribbon.RibbonComboBox
    Friend WithEvents ribchkShowScale As Ribbon.RibbonCheckBox
    Friend WithEvents ribcmbTooltipForm As Ribbon.RibbonComboBox
    Friend WithEvents ribchkUseElribexMarker As Ribbon.RibbonCheckBox
    Friend WithEvents ribgrpLegend As Ribbon.RibbonGroup
    Friend WithEvents ribchkShowTitle As Ribbon.RibbonCheckBox
    Friend WithEvents ribchkMaptitleSouth As Ribbon.RibbonCheckBox
    Friend WithEvents ribTabPictures As Ribbon.RibbonTab
    Friend WithEvents ribgrpCurrentPictureSizing As Ribbon.RibbonGroup
    Friend WithEvents RibbonSeparator6 As Ribbon.RibbonSeparator
    Friend WithEvents ribnumOverlayPictureWidth As Ribbon.RibbonNumericBox
    Friend WithEvents ribnumOverlayPictureHeight As Ribbon.RibbonNumericBox
    Friend WithEvents ribbutOverlayPictureResetToOrigin As Ribbon.RibbonButton
    Friend WithEvents ribnumOverlayPictureRotation As Ribbon.RibbonNumericBox
    Friend WithEvents ribchkOverlayPictureKeepRatio As Ribbon.RibbonCheckBox
    Friend WithEvents RibbonSeparator7 As Ribbon.RibbonSeparator
    Friend WithEvents ribnumOverlayPicturesLon As Ribbon.RibbonNumericBox
    Friend WithEvents ribnumOverlayPicturesLat As Ribbon.RibbonNumericBox
    Friend WithEvents ribbutOverlayPictureResetToStandard As Ribbon.RibbonButton
    Friend WithEvents ribtxtOverlayPicturesFilename As Ribbon.RibbonTextBox
    Friend WithEvents ribtxtOverlayPicturesName As Ribbon.RibbonTextBox
    Friend WithEvents ribchkOverlaysMarkerVisible As Ribbon.RibbonCheckBox
    Friend WithEvents ribchkOverlaysShader As Ribbon.RibbonCheckBox
    Friend WithEvents ribchkOverlaysPictures As Ribbon.RibbonCheckBox
    Friend WithEvents ribgrpImages As Ribbon.RibbonGroup
    Friend WithEvents ribbutOverlayAddPicture As Ribbon.RibbonButton
    Friend WithEvents ribgrpOverlaysShader As Ribbon.RibbonGroup
    Friend WithEvents ribtrcShader As Ribbon.RibbonTrackBar
    Friend WithEvents ribchkOSMTileMapGrey As Ribbon.RibbonCheckBox
    Friend WithEvents ribgrpCurrentPictureNaming As Ribbon.RibbonGroup
    Friend WithEvents ribgrpCurrentPicturePosition As Ribbon.RibbonGroup
    Friend WithEvents ribgrpCurrentPictureCommands As Ribbon.RibbonGroup
    Friend WithEvents ribbutCurrentPictureDelete As Ribbon.RibbonButton
    Friend WithEvents ribgrpCurrentPictureTransparency As Ribbon.RibbonGroup
    Friend WithEvents ribbutCurrentPictureTransperencyColor As Ribbon.RibbonButton
    Friend WithEvents ribchkCurrentPictureApplyTransparency As Ribbon.RibbonCheckBox
End Class
End Namespace
