Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Cartographics.GeoOSMMapping
Imports Elribex.Foundation.Drawing

Namespace Editors

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class PointListEdit
        Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

        'Wird von Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' Each control field is declared WithEvents, so Visual Basic re-binds any Handles clause
        ''' naming it whenever the field gets a new instance: assigning another control from code
        ''' detaches the old control's handlers and attaches the new one's.
        ''' </summary>
        Friend WithEvents ribchkCurrentPictureShowName As C1.Win.Ribbon.RibbonCheckBox
        Friend WithEvents ribgrpCurrentPictureIsMap As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribchkCurrentPictureIsMap As C1.Win.Ribbon.RibbonCheckBox
        Friend WithEvents ribnumCurrentPictureMaterWidth As C1.Win.Ribbon.RibbonNumericBox
        Friend WithEvents ribbutCurrentPictureCenterMap As C1.Win.Ribbon.RibbonButton
        ''' <summary>
        ''' If this combo lists the MapProvider values, its item order must match that enum, whose
        ''' values serve as combo indices. GMapProvider.SetGMapProvider sends any value it has no
        ''' Case for, OpenStreetMap included, to the OpenStreetMap tiles.
        ''' </summary>
        Friend WithEvents ribcmbSelectMapProvider As C1.Win.Ribbon.RibbonComboBox
        Friend WithEvents ribTabMeasure As C1.Win.Ribbon.RibbonTab
        Friend WithEvents ribgrpMeasureView As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtogMeasureShow As C1.Win.Ribbon.RibbonToggleButton
        Friend WithEvents ribgrpMeasureReference As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtxtMeasureRefrenceLon As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtMeasureRefrenceLat As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribgrpMeasureTarget As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtxtMeasureTargetLon As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtMeasureTargetLat As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribgrpMeasureResult As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribtxtMeasureResultLonDelta As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtMeasureResultLanDelta As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents RibbonSeparator8 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents ribtxtMeasureResultLonDeltaMeter As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtMeasureResultLatDeltaMeter As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents RibbonSeparator9 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents ribtxtMeasureResultDistance As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtMeasureResultDirection As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents RibbonSeparator10 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents ribtxtMeasureResultCardinalDirection As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents RibbonSeparator11 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents ribtxtEasting As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtxtNorthing As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents RibbonSeparator12 As C1.Win.Ribbon.RibbonSeparator
        Friend WithEvents RibbonLabel1 As C1.Win.Ribbon.RibbonLabel
        Friend WithEvents ribtxtUTMMessage As C1.Win.Ribbon.RibbonTextBox
        Friend WithEvents ribtabExtra As C1.Win.Ribbon.RibbonTab
        Friend WithEvents ribgrpDXF As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutImportGPX As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribgrpExtraExport As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutExportHPGL As C1.Win.Ribbon.RibbonButton
        Friend WithEvents ribnumTitleHorizontalShift As C1.Win.Ribbon.RibbonNumericBox
        Friend WithEvents ribnumTitleVerticalShift As C1.Win.Ribbon.RibbonNumericBox
        Friend WithEvents ribgrpGPX As C1.Win.Ribbon.RibbonGroup
        Friend WithEvents ribbutImportGPXFromFile As C1.Win.Ribbon.RibbonButton

        ''' <summary>
        ''' PresetView and RegionMeter start as Nothing, while RegionGrad is created at once, so
        ''' only RegionGrad can be read before anything assigns the others. PlotAreaRegion.IsEqual
        ''' returns False when given Nothing, so an unassigned region never counts as equal to
        ''' another.
        ''' </summary>
        Private PresetView As PlotAreaRegion
        Private RegionMeter As PlotAreaRegion
        Private RegionGrad As New PlotAreaRegion
        ''' <summary>
        ''' Both OSM fields start as Nothing until something assigns them.
        ''' </summary>
        Private _OSMBounds As OSMBounds
        Private _OSMMap As OSMMap

        Private Mapper As GeoOSMMapper

        ''' <summary>
        ''' A Bitmap holds a GDI image handle that is released by Dispose. A replaced logo keeps its
        ''' handle until it is disposed or finalized.
        ''' </summary>
        Private UserLogo As Bitmap

        ''' <summary>
        ''' CurrentPicture, CurrentPoint and CurrentGmapMarker all start as Nothing, so code that
        ''' reads them has to allow for there being no current item.
        ''' </summary>
        Private CurrentPicture As GMAPOverLayPicture

        Private CurrentPoint As CalculationPoint
        Private CurrentGmapMarker As GMarkerGoogle

        ''' <summary>
        ''' Both measure markers are plain fields, not WithEvents, so no Handles clause can attach
        ''' to their events. They start as Nothing.
        ''' </summary>
        Private MeasureReferenceMarker As GMarkerGoogle
        Private MeasureTargetMarker As GMarkerGoogle

        ''' <summary>
        ''' RaiseEvent on an event with no subscribers does nothing. With subscribers, handlers run
        ''' one after another in subscription order on the raising thread, before RaiseEvent
        ''' returns.
        ''' </summary>
        Public Event NewGPXRoute As NewGPXRouteEventHandler

    End Class

End Namespace
