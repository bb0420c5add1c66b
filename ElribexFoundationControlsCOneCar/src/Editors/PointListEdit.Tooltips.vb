' Assigns the German tooltip texts of the point-list editor's ribbon commands, map and measurement
' fields, input panel and containers, and releases the form's designer components on disposal.
' SetTooltips is the entry point: it turns the form's tooltip flag on and then runs the long list
' of SetToolTip calls in SetToolTippsFromSmartDocumenter. Every text is a literal passed straight
' to SetToolTip, which this file does not define. Dispose keeps the usual Windows Forms order:
' free the designer components first, then always hand over to the base form. Option Strict On
' rejects implicit narrowing conversions and late binding throughout the file.
Option Strict On
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.Readers
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports System.Windows.Forms
Imports C1.Win.C1Themes
Imports C1.Win.C1SplitContainer

Namespace Editors
Partial Public Class PointListEdit
    Inherits ccBaseRibbonForm

#Region "Smartdocumenter"

    ''' <summary>
    ''' Makes one SetToolTip call per control, grouped roughly in ribbon order: the start tab, the
    ''' map tab, the marker tab, the picture tab, then the plain form controls. It holds no state
    ''' and checks no condition, so calling it again simply reassigns the same texts.
    ''' </summary>
    Private Sub SetToolTippsFromSmartDocumenter()
        ' Two-argument calls pass a control and its text; every ribbon group (names starting with
        ' ribgrp) and riblblCurrentPointName use a three-argument form whose last argument here is
        ' always an empty string.
        SetToolTip(Me.ribtabStart, "Öffnet die Registerkarte zur Bearbeitung der Punkteliste")
        ' The group text says it ends the point-list program, while ribbutCancel and ribbutConfirm
        ' below tell closing without and with taking over the list apart.
        SetToolTip(Me.ribgrpFormHandling, "Beendet das Programm Punkteliste", "")
        SetToolTip(Me.ribbutCancel, "Schließen des Fensters ohne Übernahme der Punkteliste")
        SetToolTip(Me.ribbutConfirm, "Schließen des Fensters mit Übernahme der Punkteliste")
        SetToolTip(Me.ribbutClose, "Beendet das Programm Punkteliste, ohne zu speichern, wenn nötig vorher speichern")
        SetToolTip(Me.ribgrpLoadSave, "Laden oder Speichern einer Datei", "")
        SetToolTip(Me.ribbutLoadList, "Laden einer Punkteliste aus einer Datei (*.PointList)")
        SetToolTip(Me.ribbutSaveList, "Speichern der aktuellen Punkteliste in einer Datei (*.PointList), die zuvor auf dem PC eingerichtet werden muss.")
        SetToolTip(Me.ribgrpPoints, "Bearbeiten der Punkteliste", "")
        SetToolTip(Me.ribbutNewPoint, "Einen neuen Punkt an die Liste der Punkte anhängen")
        ' "Delete points" clears the whole list and carries on with an empty one, so it is not a
        ' delete of the selected point; the per-row delete is inpbutDel1 further down.
        SetToolTip(Me.ribbutDeletePoints, "Alle Punkte der Liste löschen und mit einer leeren Liste fortfahren")
        ' Duplicates are defined in the text as points with identical x, y and z coordinates.
        SetToolTip(Me.ribbutDeleteDoublings, "Löschen aller doppelten Punkte (Punkte mit denselben x,y,z Koordinaten) aus der Liste")
        SetToolTip(Me.ribbutShiftAllPoints, "Alle Punkte gleichzeitig verschieben")
        SetToolTip(Me.ribgrpGraph, "Änderung der graphischen Darstellung", "")
        SetToolTip(Me.ribcmbView, "Auswahl der Darstellungsebene der Punkte")
        SetToolTip(Me.ribchkJoinPoints, "Verbindet die Punkte in der Graphik entsprechend ihrer Reihenfolge in der Liste")
        SetToolTip(Me.ribbutResetScaling, "Zoom und eingestellte horizontale und oder vertikale Verschiebungen zurücksetzen.")
        ' Several controls, like this one, get an empty text, yet each is still passed to
        ' SetToolTip, so every control listed here goes through the same call.
        SetToolTip(Me.ribbutMap, "")
        SetToolTip(Me.riblblZoom, "Vergrößern oder verkleinern")
        SetToolTip(Me.riblblXShift, "Verschiebung in X-Richtung")
        SetToolTip(Me.riblblYShift, "Verschiebung in Y-Richtung")
        SetToolTip(Me.ribtrcScale, "Vergrößern oder verkleinern der graphischen Anzeige. (Zoom) ")
        ' Both shift texts state that panning is only possible when, under georeferencing, the X
        ' axis points east.
        SetToolTip(Me.ribtrcShiftX, "Horizontale Verschiebung der graphischen Anzeige. Dies ist nur möglich, wenn bei Georeferenzierung die X-Achse mit der Ostrichtung zusammenfällt.")
        SetToolTip(Me.ribtrcShiftY, " Vertikale Verschiebung der graphischen Anzeige. Dies ist nur möglich, wenn bei Georeferenzierung die X-Achse mit der Ostrichtung zusammenfällt.")
        SetToolTip(Me.ribgrpBackgroundMap, "Öffnet den Dialog zur Eingabe von Einstellungen zur Hintergrundkarte. Die Einstellungen werden bei Schließen des Dialoges in die Hintergrundkarte übernommen.", "")
        SetToolTip(Me.ribbutLoadMap, "Über diesen Befehl kann die zuletzt benutzte Karte wieder geladen werden.")
        ' The text ties the background map to the xy view: the map is shown only when the xy plane
        ' is selected in ribcmbView.
        SetToolTip(Me.ribtogBackgroundMap, "Blendet die geladene Karte ein oder aus. Eine Karte wird nur angezeigt, wenn die Darstellung der xy Ebene ausgewählt ist.")
        SetToolTip(Me.ribgrpView, "Wechsel der Ansichten(einzeln oder gleichzeitig)", "")
        SetToolTip(Me.ribtogInput, "Blendet die Verwaltung der Liste ein oder aus")
        SetToolTip(Me.ribtogTable, "Blendet die Tabellenansicht ein oder aus")
        SetToolTip(Me.ribtogGraph, "Blendet die graphische Ansicht ein oder aus")
        ' The OSM toggle text says the map needs an internet connection, shows the area set in the
        ' graphic, and that its marker marks the list's georeference.
        SetToolTip(Me.ribtogGMapOSM, "Falls Verbindung zum Internet besteht, wird eine OpenStreetMap-Karte des in der Graphik eingestellten Ausschnitt dargestellt. Der Marker kennzeichnet die Georeferenzierung der Punkteliste.")
        ' ributLocateGeoreferenceInOpenStreetmap and ributLocateGeoreferenceInOpenStreetmap1 carry
        ' almost the same text (one has a hyphen), as the same refresh command appears on two
        ' tabs.
        SetToolTip(Me.ributLocateGeoreferenceInOpenStreetmap, "Aktualisierung der OpenStreetMap-Karte und des gesamten Fensters.")
        SetToolTip(Me.ribtabOSMMap, "Öffnet die Registerkarte zur Bearbeitung der OpenStreetMap Karte")
        SetToolTip(Me.ribgrpMapView, "Veränderung der Ansicht", "")
        SetToolTip(Me.ributLocateGeoreferenceInOpenStreetmap1, "Aktualisierung der OpenStreetMap Karte und des gesamten Fensters")
        SetToolTip(Me.ribtogMarkerVisible, "Blendet die Markierung der Punkte ein oder aus")
        ' Tags and the georeference marker both depend on the marker display being switched on, as
        ' their texts tell the user.
        SetToolTip(Me.ribtogMarkerTags, "Ordnet den Punkten ihre Namen zu, dazu muss die Markierung eingeblendet sein. ")
        SetToolTip(Me.ribtogGeoReference, "Markiert die Georeferenzierung des Nullpunktes, dazu muss die Markierung eingeblendet sein")
        SetToolTip(Me.ribchkOverlaysMarkerVisible, "Bei eingeblendeter Markeransicht können hier die Marker ein- oder ausgeblendet werden")
        SetToolTip(Me.ribchkOverlaysShader, "Blendet die eingestellte Graustufe ein oder aus")
        SetToolTip(Me.ribchkOverlaysPictures, "Blendet das geladene Bild ein oder aus")
        SetToolTip(Me.ribgrpMapSettings, "Verändert die Darstellung der Punkte", "")
        SetToolTip(Me.ribchkLineJoinPointgroups, "Verbindet die Punkte bei eingeblendeter Markierung")
        SetToolTip(Me.ribchkShowScale, "Blendet den Maßstab oben links in der Karte ein")
        SetToolTip(Me.ribcmbSelectMapProvider, "Auswahl unterschiedlicher Kartenanbieter")
        ' This group text doubles as the usage note for the map: a red cross marks the zoom
        ' centre, and the map is dragged by holding the right mouse button.
        SetToolTip(Me.ribgrpMapCurrentCoordinates, "Koordinaten der aktuellen Position des Cursors. Der Mittelpunkt der OSM beim Zoom ist durch ein rotes Kreuz gekennzeichnet. Verschieben der Karte durch Drücken und Festhalten der rechten Maustaste", "")
        ' Coordinate fields are labelled as WGS84 east longitude and north latitude, matching the
        ' GMap.NET map they belong to.
        SetToolTip(Me.ribtxtLongitude, "östliche Länge (WGS84)")
        SetToolTip(Me.ribtxtLatitude, "nördliche Breite (WGS84)")
        SetToolTip(Me.ribgrpMapHitterpoint, "Koordinaten der markierten Punkte", "")
        SetToolTip(Me.ribtxtHitterLongitude, "östliche Länge des markierten Punktes (WGS84)")
        SetToolTip(Me.ribtxtHitterLatitude, "nördliche Länge des markierten  Punktes (WGS84)")
        SetToolTip(Me.ribbutDeleteHitter, "Entfernt die Markierung des Punktes, Koordinaten bleiben erhalten")
        SetToolTip(Me.ribgrpSaveTileMap, "Speichern oder laden einer Datei", "")
        SetToolTip(Me.ribbutTileToClipboard, "Speichern der Datei in der Zwischenablage")
        SetToolTip(Me.ribbutSaveTileMapToFile, "Speichern in einer eingerichteten Datei auf dem PC")
        SetToolTip(Me.ribbutLoadTileMapFromFile, "Laden aus einer eingerichteten  Datei")
        SetToolTip(Me.ribgrpLegend, "", "")
        SetToolTip(Me.ribchkShowTitle, "Blendet den Namen der Karte oben ein")
        SetToolTip(Me.ribchkMaptitleSouth, "Verschiebt den Namen der Karte nach unten")
        SetToolTip(Me.ribgrpImages, "", "")
        SetToolTip(Me.ribbutOverlayAddPicture, "Blendet ein Bild aus einer ausgewählten Datei in der Karte ein")
        SetToolTip(Me.ribgrpOverlaysShader, "", "")
        ' The shader slider changes the grey level only when shading is switched on in the view
        ' settings, which ribchkOverlaysShader toggles.
        SetToolTip(Me.ribtrcShader, "Bei aktiviertem Schumern (Ansicht) KANN HIER DIE Graustufe verändert werden")
        SetToolTip(Me.ribchkOSMTileMapGrey, "Blendet bei einer OSM Karte die Graustufe ein")
        SetToolTip(Me.ribtabMarkers, "")
        SetToolTip(Me.riblblCurrentPointName, "", "")
        SetToolTip(Me.ribtxtCurrentPointGruppe, "Name der aktuellen Gruppe")
        SetToolTip(Me.ribtxtCurrentPointName, "Name des aktivierten Punktes")
        SetToolTip(Me.ribgrpCurrentPointFont, "Schriftbearbeitung für den aktivierten Punkt", "")
        SetToolTip(Me.ribfntMarkerFont, "Verändern der Schriftart")
        SetToolTip(Me.ribnumMarkerFontSize, "Verändern der Schriftgröße")
        SetToolTip(Me.ribtabCurrentPointForeColor, "Verändern der Schriftfarbe")
        SetToolTip(Me.ribbutCurrentPointBackColor, "Verändern der Hintergrundfarbe")
        SetToolTip(Me.ribgrpCurrentPointOffset, "Bearbeitung des aktivierten Tags", "")
        ' The nine offset buttons cover a 3 by 3 grid of tag positions relative to the marker:
        ' upper, centre and lower rows times left, centre and right columns, with
        ' ribnumCurrentPointShift giving the distance.
        SetToolTip(Me.ribbutCurrentPointOffsetUL, "Verschiebt den Tag nach oben links")
        SetToolTip(Me.ribbutCurrentPointOffsetCL, "Verschiebt den Tag nach central links")
        SetToolTip(Me.ribbutCurrentPointOffsetLL, "Verschiebt den Tag nach unten links")
        SetToolTip(Me.ribbutCurrentPointOffsetUC, "Verschiebt den Tag nach oben central")
        SetToolTip(Me.ribbutCurrentPointOffsetCC, "Verschiebt den Tag nach central")
        SetToolTip(Me.ribbutCurrentPointOffsetLC, "Verschiebt den Tag nach unten central")
        SetToolTip(Me.ribbutCurrentPointOffsetUR, "Verschiebt den Tag nach oben rechts")
        SetToolTip(Me.ribbutCurrentPointOffsetCR, "Verschiebt den Tag nach central rechts")
        SetToolTip(Me.ribbutCurrentPointOffsetLR, "Verschiebt den Tag nach unten rechts")
        SetToolTip(Me.ribnumCurrentPointShift, "Verändert die Entfernung des Tags zum Marker")
        SetToolTip(Me.ribcmbTooltipForm, "Auswahl für die Form des Tags")
        SetToolTip(Me.ribgrpCurrentPointMarker, "Markerauswahl für aktivierten Punkt", "")
        SetToolTip(Me.ribcmbCurrentPointMarkerFromEnum, "Auswahl des Markers")
        SetToolTip(Me.ribcmbCurrentPointMarkerFromImage, "Auswahl des Markers aus Bildern")
        ' The check box switches the current point between an image marker from
        ' ribcmbCurrentPointMarkerFromImage and a simple one from
        ' ribcmbCurrentPointMarkerFromEnum.
        SetToolTip(Me.ribchkUseElribexMarker, "Wechsel zwischen Bild oder einfachem Marker")
        SetToolTip(Me.ribgrpCurrentPointApply, "", "")
        SetToolTip(Me.ribbutCurrentPointApplyAll, "Bearbeitung des aktivierten Punktes auf alle Punkte anwenden")
        SetToolTip(Me.ribbutCurrentPointApplyGroup, "Bearbeitung des aktivierten Punktes auf die Gruppe anwenden")
        SetToolTip(Me.ribTabPictures, "")
        SetToolTip(Me.ribgrpCurrentPictureCommands, "", "")
        SetToolTip(Me.ribbutCurrentPictureDelete, "Löschen des aktuellen Bildes")
        SetToolTip(Me.ribgrpCurrentPictureSizing, "Verändern der Bildgröße", "")
        SetToolTip(Me.ribnumOverlayPictureWidth, "Verändern der Bildweite")
        SetToolTip(Me.ribnumOverlayPictureHeight, "Verändern der Bildhöhe")
        SetToolTip(Me.ribnumOverlayPictureRotation, "Drehung des Bildes")
        ' With the ratio kept, the text says only the width can be changed, so the height follows
        ' from it.
        SetToolTip(Me.ribchkOverlayPictureKeepRatio, "Seitenverhältnis wird beibehalten – nur Bildweite kann verändert werden")
        SetToolTip(Me.ribbutOverlayPictureResetToStandard, "Bild auf Standardgröße zurücksetzen")
        SetToolTip(Me.ribbutOverlayPictureResetToOrigin, "Bild auf Originalgröße setzen")
        SetToolTip(Me.ribgrpCurrentPictureNaming, "", "")
        SetToolTip(Me.ribtxtOverlayPicturesFilename, "Anzeigen des Speicherortes")
        SetToolTip(Me.ribtxtOverlayPicturesName, "Name des Bildes")
        SetToolTip(Me.ribchkCurrentPictureShowName, "Name des Bildes ein- oder ausblenden")
        SetToolTip(Me.ribgrpCurrentPicturePosition, "", "")
        SetToolTip(Me.ribnumOverlayPicturesLon, "östliche Länge des Bildes (WGS84")
        SetToolTip(Me.ribnumOverlayPicturesLat, "nördliche Breite de Bildes (WGS84")
        SetToolTip(Me.ribbutCurrentPictureCenterMap, "Karte wird auf das Bild zentriert")
        SetToolTip(Me.ribgrpCurrentPictureTransparency, "", "")
        SetToolTip(Me.ribbutCurrentPictureTransperencyColor, "")
        SetToolTip(Me.ribchkCurrentPictureApplyTransparency, "")
        SetToolTip(Me.ribgrpCurrentPictureIsMap, "", "")
        SetToolTip(Me.ribnumCurrentPictureMaterWidth, "")
        SetToolTip(Me.ribchkCurrentPictureIsMap, "")
        ' From here on the calls cover the ordinary form controls outside the ribbon: grid, chart,
        ' input panel fields and layout containers.
        SetToolTip(Me.grdPoints, "Tabelle der Punkte mit ihren Koordinaten")
        SetToolTip(Me.chtLocation, "Graphische Anzeige mit Lage der Punkte")
        SetToolTip(Me.inppanPointList, "")
        SetToolTip(Me.InputLabel3, "")
        ' The input fields give point coordinates in metres, unlike the WGS84 degrees used on the
        ' map tab.
        SetToolTip(Me.inpnumX1, "x-Koordinate des Punktes in Meter")
        SetToolTip(Me.InputLabel2, "")
        SetToolTip(Me.inpnumY1, "y-Koordinate des Punktes in Meter")
        SetToolTip(Me.InputLabel1, "")
        SetToolTip(Me.inpnumZ1, "z-Koordinate des Punktes in Meter")
        SetToolTip(Me.inpbutDel1, "löscht diesen Punkt aus der Liste")
        SetToolTip(Me.InputSeparator1, "")
        SetToolTip(Me.InputGroupHeader1, "")
        SetToolTip(Me.InputLabel4, "")
        SetToolTip(Me.txtListName, "")
        SetToolTip(Me.txtRemark, "")
        ' The ribbon itself, its menus, toolbars and the layout panels get empty texts.
        SetToolTip(Me.C1Ribbon1, "")
        SetToolTip(Me.RibbonApplicationMenu1, "")
        SetToolTip(Me.RibbonConfigToolBar1, "")
        SetToolTip(Me.RibbonQat1, "")
        SetToolTip(Me.conMain, "")
        SetToolTip(Me.panGraphics, "")
        SetToolTip(Me.panInput, "")
        SetToolTip(Me.RibbonBottomToolBar1, "")
        SetToolTip(Me.RibbonTopToolBar1, "")
        SetToolTip(Me.panBrowser, "")
        SetToolTip(Me.panTable, "")
        SetToolTip(Me.panOSMMap, "")
        ' The reference point of the measurement is set by double-clicking with the left mouse
        ' button and the target by double-clicking with the right, as the following texts
        ' describe.
        SetToolTip(Me.ribtxtMeasureRefrenceLat, "Breitengrad des Referenzpunktes. Einstellen des Referenzpunktes durch Doppelklicken mit linker Maustaste")
        SetToolTip(Me.ribtxtMeasureRefrenceLon, "Längengrad des Referenzpunktes. Einstellen des Referenzpunktes durch Doppelklicken mit linker Maustaste")
        SetToolTip(Me.ribtxtMeasureTargetLat, "Breitengrad des Zielpunktes. Einstellen des Referenzpunktes durch Doppelklicken mit rechten Maustaste")
        SetToolTip(Me.ribtxtMeasureTargetLon, "Längengrad des Zielpunktes. Einstellen des Referenzpunktes durch Doppelklicken mit rechten Maustaste")
        ' The results cover the direction angle of the target seen from the reference and the
        ' straight distance between the two points.
        SetToolTip(Me.ribtxtMeasureResultDirection, "Aspektwinkel des Zielpunktes relativ zum Referenzpunkt")
        SetToolTip(Me.ribtxtMeasureResultDistance, "Abstand zwischen Zielpunkt und Referenzpunkt")
        ' The delta-metre fields split the distance into a north-south part along a meridian and
        ' an east-west part along a circle of latitude; the two delta fields after them give the
        ' raw degree differences.
        SetToolTip(Me.ribtxtMeasureResultLatDeltaMeter, "Abstand zwischen Zielpunkt und Referenzpunkt auf einem Längenkreis")
        SetToolTip(Me.ribtxtMeasureResultLonDeltaMeter, "Abstand zwischen Zielpunkt und Referenzpunkt auf einem Breitenkreis")
        SetToolTip(Me.ribtxtMeasureResultLanDelta, "Differenz der nördliche Breite der beiden Punkte")
        SetToolTip(Me.ribtxtMeasureResultLonDelta, "Differenz der östlichen Länge der beiden Punkte")
        ' The last three commands export GPX lines as HPGL for CAD programs and import GPX data,
        ' either from the clipboard or from a file.
        SetToolTip(Me.ribbutExportHPGL, "Export von GPX Linien in einem HPGL Format zum Import in CAD Programme")
        SetToolTip(Me.ribbutImportGPX, "Import von GPX Dateien aus Zwischenablage (TIM Online)")
        SetToolTip(Me.ribbutImportGPXFromFile, "Import einer GPX Datei")
    End Sub

#End Region

#Region "Tooltipps"

    ''' <summary>
    ''' Enables tooltips on the form and then fills in all texts; this is the only caller of
    ''' SetToolTippsFromSmartDocumenter.
    ''' </summary>
    Private Sub SetTooltips()
        ' The flag is switched on before any text is assigned, so every SetToolTip call runs with
        ' tooltips already active.
        Me.ToolTipsActive = True
        SetToolTippsFromSmartDocumenter()
    End Sub

#End Region

#Region "Dispose"

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default, as it does for
    ''' designer-generated code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if freeing the components throws.
        Try
            ' Components are freed only on an explicit Dispose (disposing True) and only if the
            ' designer created the container; on the finalizer path (disposing False) only the
            ' base call runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last and in every case, so the base form releases its own resources after this
            ' class's components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region


End Class ' PointListEdit

End Namespace ' Elribex.Foundation.Controls.COne.Cartographics.Editors
