' Registers help-topic names for the controls of this ribbon form, through a single method that
' calls MyRTFFiles.Add once per control name. Each key is a control name (tab, button, grid, input
' field, label, panel or container), and each value is a topic name in one of two forms: a dotted
' area-and-topic name that related controls share, or "HelpOn" followed by the control's own name.
' The entries are grouped by ribbon tab, then by grid, input panel and frame element. The method
' only adds entries and reads nothing back, so a lookup by control name can find these topics only
' after it has run.
Partial Public Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm

    ''' <summary>
    ''' Fills MyRTFFiles with control-name and topic-name pairs. It neither clears the collection
    ''' first nor checks whether a name is already present, so every call adds the full set again on
    ''' top of whatever MyRTFFiles already holds.
    ''' </summary>
    Private Sub SetRTFHelpFiles()

        ' Most ribbon tabs map to an overview topic ending in "InZenviTia" (tabStart, ribtabEvent,
        ' ribtabVenue, ribtabMarker, ribtabEXIFInfo, ribtabOutput). The Start tab and its first
        ' group share that topic.
        MyRTFFiles.Add("tabStart", "BilderInZenviTia")

        MyRTFFiles.Add("ribgrpStart", "BilderInZenviTia")
        ' The close button has its own dotted topic. The Start-tab entries that follow point to
        ' topics under the Bilder.Ribbon prefix unless they use the HelpOn form.
        MyRTFFiles.Add("ribbutClose", "Bilder.Ribbon.Beenden")
        ' The folder button, the label next to it, the folder-history combo and the re-read button
        ' all pass the same string, "Bilder.Ribbon.Arbeisverzeichnis", so help on any of the four
        ' resolves to one topic. To move one of them to another topic, edit only its own line.
        MyRTFFiles.Add("ribbutFolderSelection", "Bilder.Ribbon.Arbeisverzeichnis")
        MyRTFFiles.Add("RibbonLabel2", "Bilder.Ribbon.Arbeisverzeichnis")
        MyRTFFiles.Add("ribcmbFolderHistory", "Bilder.Ribbon.Arbeisverzeichnis")
        MyRTFFiles.Add("ribbutStartReReadFolder", "Bilder.Ribbon.Arbeisverzeichnis")
        MyRTFFiles.Add("ribbutShowImageExtern", "Bilder.Ribbon.ExternViewer")
        ' A control without a shared topic gets "HelpOn" plus its own control name. Here
        ' ribbutExportClipboard becomes "HelpOnribbutExportClipboard", and each HelpOn value below
        ' is built the same way.
        MyRTFFiles.Add("ribbutExportClipboard", "HelpOnribbutExportClipboard")
        MyRTFFiles.Add("ribbutReloadPicture", "Bilder.Ribbon.BildZurücksetzen")
        ' Each of the four toolbars gets a distinct topic, HelpOnRibbonToolBar1 through
        ' HelpOnRibbonToolBar4, rather than one shared name.
        MyRTFFiles.Add("RibbonToolBar1", "HelpOnRibbonToolBar1")
        MyRTFFiles.Add("RibbonToolBar2", "HelpOnRibbonToolBar2")
        MyRTFFiles.Add("RibbonToolBar3", "HelpOnRibbonToolBar3")
        MyRTFFiles.Add("RibbonToolBar4", "HelpOnRibbonToolBar4")
        ' The save button and both date toggles (historic date and today's date) share
        ' "Bilder.Ribbon.BildSpeichern", so neither toggle has a topic of its own.
        MyRTFFiles.Add("ribbutStartSavePicture", "Bilder.Ribbon.BildSpeichern")
        MyRTFFiles.Add("ribtogSaveDateHistoric", "Bilder.Ribbon.BildSpeichern")
        MyRTFFiles.Add("ribtogSaveDateToday", "Bilder.Ribbon.BildSpeichern")
        MyRTFFiles.Add("ribbutDeleteUserComment", "Bilder.Ribbon.HiTagLöschen")

        ' The ten ribchk check boxes each get their own HelpOn topic, one per area: picture list,
        ' location, current marker, picture, map, EXIF, search, help, event and notes.
        MyRTFFiles.Add("ribchkPictureList", "HelpOnribchkPictureList")
        MyRTFFiles.Add("ribchkLocation", "HelpOnribchkLocation")
        MyRTFFiles.Add("ribchkCurrentmarker", "HelpOnribchkCurrentmarker")
        MyRTFFiles.Add("ribchkPicture", "HelpOnribchkPicture")
        MyRTFFiles.Add("ribchkMap", "HelpOnribchkMap")
        MyRTFFiles.Add("ribchkExifInformation", "HelpOnribchkExifInformation")
        MyRTFFiles.Add("ribchkSearch", "HelpOnribchkSearch")
        MyRTFFiles.Add("ribchkHelp", "HelpOnribchkHelp")
        MyRTFFiles.Add("ribchkEvent", "HelpOnribchkEvent")
        MyRTFFiles.Add("ribchkNotes", "HelpOnribchkNotes")
        ' "Bildanzeige" is also the topic of panPicture and picPicture near the end, so this
        ' toggle and the picture display itself open the same help.
        MyRTFFiles.Add("ribtogPictureVisible", "Bildanzeige")
        ' These two Start-tab marker toggles use "Bilder.Ribbon.MarkerAnzeigen". That string
        ' differs from the "Marker.Ribbon.MarkerAnzeigen" used on the Marker tab, so the two sets
        ' resolve to separate topics despite the similar wording.
        MyRTFFiles.Add("ribtogStartViewMarkerSymbol", "Bilder.Ribbon.MarkerAnzeigen")
        MyRTFFiles.Add("ribtogStartMarkerLabelsShow", "Bilder.Ribbon.MarkerAnzeigen")

        MyRTFFiles.Add("ribtabEvent", "EreignisInZenviTia")
        ' The group and its button share one topic. Further down, each plural variant shares its
        ' topic with the single-picture entry: RenamePictureFiles with RenamePictureFile, and
        ' SetFileDates with SetFileDate.
        MyRTFFiles.Add("ribgrpEventAssignEventFromList", "Ereignis.Ribbon.ÜbertragenAusListe")
        MyRTFFiles.Add("ribbutEventAssignEventFromList", "Ereignis.Ribbon.ÜbertragenAusListe")
        MyRTFFiles.Add("ribbutEventRenamePictureFile", "Ereignis.Ribbon.BilddateiUmbenennen")
        MyRTFFiles.Add("ribbutEventSetFileDate", "Ereignis.Ribbon.SetzenDesSpeicherdatum")
        MyRTFFiles.Add("ribbutEventDetachEvent", "Ereignis.Ribbon.ZuordungLöschen")
        MyRTFFiles.Add("ribbutEventAssignToAllinList", "Ereignis.Ribbon.ÜbertragenAufAlleBilder")
        MyRTFFiles.Add("ribbutEventRenamePictureFiles", "Ereignis.Ribbon.BilddateiUmbenennen")
        MyRTFFiles.Add("ribbutEventSetFileDates", "Ereignis.Ribbon.SetzenDesSpeicherdatum")

        MyRTFFiles.Add("ribtabVenue", "OrtInZenviTia")
        ' The location tab follows the event tab's layout: assign from list, detach and assign to
        ' all, each mapped to an Ort.Ribbon topic named like its Ereignis.Ribbon counterpart. It
        ' adds GPS-from-EXIF and map-selection entries that have no event counterpart.
        MyRTFFiles.Add("ribbutLocationAssignLocationFromList", "Ort.Ribbon.ÜbertragenAusListe")
        MyRTFFiles.Add("ribbutLocationDetachLocation", "Ort.Ribbon.ZuordungLöschen")
        MyRTFFiles.Add("ribbutLocationAssignLocationFromEXIF", "Ort.Ribbon.GPSKoordinatenÜbernehmen")
        MyRTFFiles.Add("ribbutLocationAssignToAllinList", "Ort.Ribbon.ÜbertragenAufAlleBilder")
        MyRTFFiles.Add("ribcmbLocationMapSelect", "Ort.Ribbon.Kartenwerk")

        MyRTFFiles.Add("ribtabMarker", "MarkerInZenviTia")
        MyRTFFiles.Add("ribbutNewMarker", "Marker.Ribbon.NeuerMarker")
        MyRTFFiles.Add("ribbutDeleteMarker", "Marker.Ribbon.MarkerLöschen")
        MyRTFFiles.Add("ribbutApplyPositionToMarker", "Marker.Ribbon.AufPositionInKarte")
        ' ribchkHiTagShow and the two marker visibility toggles below it share
        ' "Marker.Ribbon.MarkerAnzeigen".
        MyRTFFiles.Add("ribchkHiTagShow", "Marker.Ribbon.MarkerAnzeigen")

        MyRTFFiles.Add("ribtogMarkerTextVisible", "Marker.Ribbon.MarkerAnzeigen")
        MyRTFFiles.Add("ribtogMarkerSymbolVisible", "Marker.Ribbon.MarkerAnzeigen")
        ' The numbering toggle and the symbol-text toggle share one numbering topic.
        MyRTFFiles.Add("ribtogMarkerNumbers", "Marker.Ribbon.MarkerNummerierung")
        MyRTFFiles.Add("ribtogMarkerSymbolText", "Marker.Ribbon.MarkerNummerierung")
        MyRTFFiles.Add("ribtogMarkerShowLegend", "Marker.Ribbon.LegendeAnzeigen")
        ' All six legend layout controls (row count, left, top, font, font size and font colour)
        ' point at "Marker.Ribbon.LegendeFormatieren". The show-legend toggle above has a topic of
        ' its own.
        MyRTFFiles.Add("ribnumMarkerRowCount", "Marker.Ribbon.LegendeFormatieren")
        MyRTFFiles.Add("ribnumMarkerLeft", "Marker.Ribbon.LegendeFormatieren")
        MyRTFFiles.Add("ribnumMarkerTop", "Marker.Ribbon.LegendeFormatieren")
        MyRTFFiles.Add("ribfonMarkerLegendFont", "Marker.Ribbon.LegendeFormatieren")
        MyRTFFiles.Add("ribnumMarkerFontSize", "Marker.Ribbon.LegendeFormatieren")
        MyRTFFiles.Add("ribcmbMarkerFontColor", "Marker.Ribbon.LegendeFormatieren")

        MyRTFFiles.Add("ribtabEXIFInfo", "EXIFInZenviTia")
        ' Both copy buttons, EXIF and XML, share the clipboard topic. Each single-picture EXIF
        ' write below shares its topic with its "All" variant: GPS with GPS-all, and date with
        ' date-all.
        MyRTFFiles.Add("ribbutEXIFCopy", "EXIF.Ribbon.InZwischenablegeKopieren")
        MyRTFFiles.Add("ribbutXMLCopy", "EXIF.Ribbon.InZwischenablegeKopieren")
        MyRTFFiles.Add("ribbutEXIFSaveLocoationInEXIFGPS", "EXIF.Ribbon.EintragenInKoordinantefelderEXIF")
        MyRTFFiles.Add("ribbutEXIFApplyDateToPicture", "EXIF.Ribbon.EintragenInDatumsfeldEXIF")
        MyRTFFiles.Add("ribbutEXIFSaveLocoationInEXIFGPSAll", "EXIF.Ribbon.EintragenInKoordinantefelderEXIF")
        MyRTFFiles.Add("ribbutEXIFApplyDateToPictureAll", "EXIF.Ribbon.EintragenInDatumsfeldEXIF")

        ' The help tab uses the HelpOn form, giving "HelpOntabHelp", rather than an overview topic
        ' like the tabs listed at the start.
        MyRTFFiles.Add("tabHelp", "HelpOntabHelp")

        MyRTFFiles.Add("ribtabOutput", "AusgabenInZenviTia")
        ' Fourteen controls, from ribbutToWord through ribtogStartWord, all share "Ausgaben.WORD".
        ' These include RibbonLabel1, the content checks, the "now" check and the header text.
        ' Because each line repeats the string, moving this group to another topic means editing
        ' every one of them.
        MyRTFFiles.Add("ribbutToWord", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowFilename", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowPicturename", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowLocation", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowEvent", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowPicture", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowMarkername", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowRemark", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowMarker", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkWordShowDate", "Ausgaben.WORD")
        MyRTFFiles.Add("RibbonLabel1", "Ausgaben.WORD")
        MyRTFFiles.Add("ribchkNow", "Ausgaben.WORD")
        MyRTFFiles.Add("ribtxtWordHeader", "Ausgaben.WORD")
        MyRTFFiles.Add("ribtogStartWord", "Ausgaben.WORD")
        ' Generating pictures with markers is the only Output control, apart from the tab, with a
        ' separate topic.
        MyRTFFiles.Add("ribbutGeneratePicturesWithMarker", "Ausgaben.BilderMitMarkernErzeugen")

        ' The search tab maps to "Suchen", the same word that prefixes each search topic below,
        ' rather than to an overview topic.
        MyRTFFiles.Add("ribtabSearch", "Suchen")
        ' The folder button, the folder text field and the include-subdirectories check all share
        ' "Suchen.VerzeichnisWählen", even though they are not listed next to each other.
        MyRTFFiles.Add("ribbutFindFolderSelection", "Suchen.VerzeichnisWählen")
        MyRTFFiles.Add("ribbutResetSearch", "Suchen.Zurücksetzen")
        MyRTFFiles.Add("ribbutDoSearch", "Suchen.Suchen")
        MyRTFFiles.Add("ribbutApplySearchList", "Suchen.Anwenden")
        MyRTFFiles.Add("ribtxtSearchfolder", "Suchen.VerzeichnisWählen")
        MyRTFFiles.Add("ribchkIncludeSubDirs", "Suchen.VerzeichnisWählen")

        ' The three file-type checks (BMP, JPG, PNG) and the six text criteria (marker name,
        ' location, event, file name, date and picture name) all share "Suchen.Bedingungen".
        MyRTFFiles.Add("ribchkBMP", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribchkJPG", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribchkPNG", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSMarkername", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSLocation", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSEvent", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSFilename", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSDatum", "Suchen.Bedingungen")
        MyRTFFiles.Add("ribtxtSPicturename", "Suchen.Bedingungen")

        ' Each grid maps to a topic of the area whose list it shows. grdSearch is the only grid
        ' that uses the HelpOn form.
        MyRTFFiles.Add("grdPictureList", "Bilder.Bilderliste")
        MyRTFFiles.Add("grdSearch", "HelpOngrdSearch")
        MyRTFFiles.Add("grdEXIF", "EXIF.EXIF.Informationen")
        MyRTFFiles.Add("grdEvents", "Ereignis.Liste.ListeBekannterEreignisse")
        MyRTFFiles.Add("grdMarkerList", "Marker.Liste.ListeBekannterMarker")
        MyRTFFiles.Add("grdLocation", "Ort.Liste.ListeBekannterOrte")
        MyRTFFiles.Add("grdMarkerCurrentPicture", "Marker.Liste.ListeMarkerDesBildes")

        MyRTFFiles.Add("inppanMarker", "HelpOninppanMarker")
        ' In the marker panel, a caption label shares its field's topic. For example,
        ' InputGroupHeader2, InputLabel2 and inptxtMarkerName all give
        ' "Marker.Eigenschaften.BeschriftungDesMarker".
        MyRTFFiles.Add("InputGroupHeader2", "Marker.Eigenschaften.BeschriftungDesMarker")
        MyRTFFiles.Add("InputLabel2", "Marker.Eigenschaften.BeschriftungDesMarker")
        MyRTFFiles.Add("inptxtMarkerName", "Marker.Eigenschaften.BeschriftungDesMarker")
        ' InputLabel3 with inpnumLeft, and InputLabel4 with inpnumTop, share the symbol-position
        ' topic.
        MyRTFFiles.Add("InputLabel3", "Marker.Eigenschaften.LageDesMarkersymbols")
        MyRTFFiles.Add("inpnumLeft", "Marker.Eigenschaften.LageDesMarkersymbols")
        MyRTFFiles.Add("InputLabel4", "Marker.Eigenschaften.LageDesMarkersymbols")
        MyRTFFiles.Add("inpnumTop", "Marker.Eigenschaften.LageDesMarkersymbols")
        ' "GrößeDesMarkersymbols" covers the width field here, the height field with InputLabel22
        ' further down, and inpbutIsometrisch. All three size controls therefore open one topic.
        MyRTFFiles.Add("InputLabel5", "Marker.Eigenschaften.GrößeDesMarkersymbols")
        MyRTFFiles.Add("inpnumMarkerWidth", "Marker.Eigenschaften.GrößeDesMarkersymbols")
        ' The colour combo and the draw-width field, each with its label, share
        ' "UmrandungDesMarkersymbols".
        MyRTFFiles.Add("InputLabel7", "Marker.Eigenschaften.UmrandungDesMarkersymbols")
        MyRTFFiles.Add("inpcmbColor", "Marker.Eigenschaften.UmrandungDesMarkersymbols")
        MyRTFFiles.Add("InputLabel21", "Marker.Eigenschaften.UmrandungDesMarkersymbols")
        MyRTFFiles.Add("inpnumDrawWidth", "Marker.Eigenschaften.UmrandungDesMarkersymbols")
        MyRTFFiles.Add("InputLabel22", "Marker.Eigenschaften.GrößeDesMarkersymbols")
        MyRTFFiles.Add("inpnumMarkerHeight", "Marker.Eigenschaften.GrößeDesMarkersymbols")
        ' Every symbol choice maps to "Marker.Eigenschaften.SymbolDesMarker", though the entries
        ' are spread over this block: the two triangle buttons, plus, the four arrows, circle,
        ' rectangle and diamond.
        MyRTFFiles.Add("inpbutTriangleD", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptPlus", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptArrowrl", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptArrowlr", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptArrowtd", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptArrowut", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpbutIsometrisch", "Marker.Eigenschaften.GrößeDesMarkersymbols")
        MyRTFFiles.Add("inpchkFillShape", "Marker.Eigenschaften.FlächeDesMarkersymbols")
        ' The bottom, top, right and centre text options here, and the four corner options (UL,
        ' UR, LL, LR) further down, share "Marker.Eigenschaften.PositionDesMarker".
        MyRTFFiles.Add("inpoptTextBottom", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextTop", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextRight", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextCenter", "Marker.Eigenschaften.PositionDesMarker")
        ' InputLabel25, the font-size field and the font-family combo share
        ' "Marker.Eigenschaften.SchriftDesMarker".
        MyRTFFiles.Add("InputLabel25", "Marker.Eigenschaften.SchriftDesMarker")
        MyRTFFiles.Add("inpnumFontsize", "Marker.Eigenschaften.SchriftDesMarker")
        MyRTFFiles.Add("inpbutTriangleU", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptCircle", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptRectangle", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptDiamond", "Marker.Eigenschaften.SymbolDesMarker")
        MyRTFFiles.Add("inpoptTextLeft", "HelpOninpoptTextLeft")
        MyRTFFiles.Add("inpcmbFontFamily", "Marker.Eigenschaften.SchriftDesMarker")

        MyRTFFiles.Add("inppanEvent", "HelpOninppanEvent")
        ' In the event panel, the header, label and text box for the name share one topic.
        MyRTFFiles.Add("InputGroupHeader8", "Ereignis.Eigenschaften.Name")
        MyRTFFiles.Add("inplblEventname", "Ereignis.Eigenschaften.Name")
        MyRTFFiles.Add("inptxtEventname", "Ereignis.Eigenschaften.Name")
        ' Year, month and day, each a label plus a number field, all open
        ' "Ereignis.Eigenschaften.JahrMonatTag", which makes six entries.
        MyRTFFiles.Add("inplblEventYear", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("inpnumEventYear", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("inplblEventMonth", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("inpnumEventMonth", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("inplblEventDay", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("inpnumEventDay", "Ereignis.Eigenschaften.JahrMonatTag")
        MyRTFFiles.Add("InputGroupHeader10", "Ereignis.Eigenschaften.Anzeige")
        MyRTFFiles.Add("inplblEventNameInList", "Ereignis.Eigenschaften.Anzeige")
        MyRTFFiles.Add("inptxtEventNameInList", "Ereignis.Eigenschaften.Anzeige")

        ' The rename group's header, the four rename labels, the four options and InputLabel27 to
        ' InputLabel29 share "Ereignis.Eigenschaften.UmbenennenDerBilddatei". InputLabel18 and the
        ' three separators each get a HelpOn topic instead.
        MyRTFFiles.Add("InputGroupHeader9", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inplblEventRename1", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("InputLabel18", "HelpOnInputLabel18")
        MyRTFFiles.Add("InputSeparator3", "HelpOnInputSeparator3")
        MyRTFFiles.Add("InputLabel27", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inplblEventRename2", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("InputSeparator4", "HelpOnInputSeparator4")
        MyRTFFiles.Add("InputLabel28", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inplblEventRename3", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("InputSeparator5", "HelpOnInputSeparator5")
        MyRTFFiles.Add("InputLabel29", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inplblEventRename4", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inpoptEventRename1", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inpoptEventRename2", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inpoptEventRename3", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")
        MyRTFFiles.Add("inpoptEventRename4", "Ereignis.Eigenschaften.UmbenennenDerBilddatei")

        ' The new-file-date header and the date field share a topic, while InputLabel30 has its
        ' own HelpOn topic.
        MyRTFFiles.Add("InputGroupHeader11", "Ereignis.Eigenschaften.NeuesDatumDerDatei")
        MyRTFFiles.Add("inpdatEventFile", "Ereignis.Eigenschaften.NeuesDatumDerDatei")
        MyRTFFiles.Add("InputLabel30", "HelpOnInputLabel30")

        ' In the location panel, the name header, label and text field share
        ' "Ort.Eigenschaften.Name".
        MyRTFFiles.Add("inppanLocation", "HelpOninppanLocation")
        MyRTFFiles.Add("InputGroupHeader12", "Ort.Eigenschaften.Name")
        MyRTFFiles.Add("inplblLocationName", "Ort.Eigenschaften.Name")
        MyRTFFiles.Add("inptxtLocationName", "Ort.Eigenschaften.Name")
        ' The header, both coordinate labels and the latitude field are added here. The longitude
        ' number field is added further down, among the picture-panel entries. It carries the same
        ' topic string, which is all that ties it to this group.
        MyRTFFiles.Add("InputGroupHeader13", "Ort.Eigenschaften.GeoreferenzierteLage")
        MyRTFFiles.Add("inplblLocationLongitude", "Ort.Eigenschaften.GeoreferenzierteLage")
        MyRTFFiles.Add("inplblLocationLatitude", "Ort.Eigenschaften.GeoreferenzierteLage")
        MyRTFFiles.Add("inpnumLocationLatitude", "Ort.Eigenschaften.GeoreferenzierteLage")

        MyRTFFiles.Add("InputGroupHeader14", "Ort.Eigenschaften.Anzeige")
        MyRTFFiles.Add("inplblLocationListname", "Ort.Eigenschaften.Anzeige")
        MyRTFFiles.Add("inptxtLocationListname", "Ort.Eigenschaften.Anzeige")


        ' The picture-title field here and inplblTitel below share "Bilder.Eigenschaften.Titel".
        MyRTFFiles.Add("inppanPicture", "HelpOninppanPicture")
        MyRTFFiles.Add("inptxtPicturename", "Bilder.Eigenschaften.Titel")
        ' All map to "Bilder.Eigenschaften.Größe": the four size fields (height and width with O
        ' and C suffixes), their four labels and InputGroupHeader5.
        MyRTFFiles.Add("inptxtHeightO", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inptxtHeightC", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inptxtWidthO", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inptxtWidthC", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inpnumLocationLongitude", "Ort.Eigenschaften.GeoreferenzierteLage")
        MyRTFFiles.Add("InputGroupHeader4", "HelpOnInputGroupHeader4")
        MyRTFFiles.Add("inplblTitel", "Bilder.Eigenschaften.Titel")
        MyRTFFiles.Add("InputGroupHeader5", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inplblHeightO", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inplblWidthO", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inplblHeightC", "Bilder.Eigenschaften.Größe")
        MyRTFFiles.Add("inplblWidthC", "Bilder.Eigenschaften.Größe")

        ' The header, labels and text fields for change author and change date share
        ' "Bilder.Eigenschaften.Nachverfolgung".
        MyRTFFiles.Add("InputGroupHeader7", "Bilder.Eigenschaften.Nachverfolgung")
        MyRTFFiles.Add("inplblChangeAuthor", "Bilder.Eigenschaften.Nachverfolgung")
        MyRTFFiles.Add("inptxtChangeAuthor", "Bilder.Eigenschaften.Nachverfolgung")
        MyRTFFiles.Add("inplblChangeDate", "Bilder.Eigenschaften.Nachverfolgung")
        MyRTFFiles.Add("inptxtChangeDate", "Bilder.Eigenschaften.Nachverfolgung")

        ' Most group headers here have no shared topic and use HelpOn names. Between them, the
        ' four corner text-position options map back to the marker position topic.
        MyRTFFiles.Add("InputLabel1", "HelpOnInputLabel1")
        MyRTFFiles.Add("InputGroupHeader1", "HelpOnInputGroupHeader1")
        MyRTFFiles.Add("InputGroupHeader3", "HelpOnInputGroupHeader3")
        MyRTFFiles.Add("InputGroupHeader6", "HelpOnInputGroupHeader6")
        MyRTFFiles.Add("InputGroupHeader15", "HelpOnInputGroupHeader15")
        MyRTFFiles.Add("inpoptTextUL", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextUR", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextLL", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("inpoptTextLR", "Marker.Eigenschaften.PositionDesMarker")
        MyRTFFiles.Add("InputGroupHeader17", "HelpOnInputGroupHeader17")
        MyRTFFiles.Add("InputGroupHeader16", "HelpOnInputGroupHeader16")
        MyRTFFiles.Add("InputGroupHeader18", "HelpOnInputGroupHeader18")
        MyRTFFiles.Add("inpoptNone", "HelpOninpoptNone")

        ' GPS values shown from EXIF use the location-area topic
        ' "Ort.Eigenschaften.KoordinatenInExif" rather than an EXIF one. The header, two labels
        ' and two text fields all share it.
        MyRTFFiles.Add("InputGroupHeader19", "Ort.Eigenschaften.KoordinatenInExif")
        MyRTFFiles.Add("inplblGPSLongitude", "Ort.Eigenschaften.KoordinatenInExif")
        MyRTFFiles.Add("inptxtGPSLongitude", "Ort.Eigenschaften.KoordinatenInExif")
        MyRTFFiles.Add("inplblGPSLatitude", "Ort.Eigenschaften.KoordinatenInExif")
        MyRTFFiles.Add("inptxtGPSLatitude", "Ort.Eigenschaften.KoordinatenInExif")
        ' The file date and file length fields, their labels and the header share
        ' "Bilder.Eigenschaften.InformationenZurDatei".
        MyRTFFiles.Add("InputGroupHeader21", "Bilder.Eigenschaften.InformationenZurDatei")
        MyRTFFiles.Add("inplblFileDate", "Bilder.Eigenschaften.InformationenZurDatei")
        MyRTFFiles.Add("inptxtFileDate", "Bilder.Eigenschaften.InformationenZurDatei")
        MyRTFFiles.Add("inplblFileLength", "Bilder.Eigenschaften.InformationenZurDatei")
        MyRTFFiles.Add("inptxtFileLength", "Bilder.Eigenschaften.InformationenZurDatei")
        ' InputGroupHeader20 gets a HelpOn topic, while the EXIF date label and field after it
        ' share "Bilder.Eigenschaften.EXIFInformationen".
        MyRTFFiles.Add("InputGroupHeader20", "HelpOnInputGroupHeader20")
        MyRTFFiles.Add("inplblEXIFDate", "Bilder.Eigenschaften.EXIFInformationen")
        MyRTFFiles.Add("inptxtEXIFDate", "Bilder.Eigenschaften.EXIFInformationen")

        ' Frame elements such as the ribbon, menus, toolbars, containers and panels mostly use
        ' HelpOn names. The exceptions share area topics, noted below.
        MyRTFFiles.Add("C1Ribbon1", "HelpOnC1Ribbon1")
        MyRTFFiles.Add("RibbonApplicationMenu1", "HelpOnRibbonApplicationMenu1")
        MyRTFFiles.Add("RibbonBottomToolBar1", "HelpOnRibbonBottomToolBar1")
        MyRTFFiles.Add("RibbonConfigToolBar1", "HelpOnRibbonConfigToolBar1")
        MyRTFFiles.Add("RibbonQat1", "HelpOnRibbonQat1")
        MyRTFFiles.Add("RibbonTopToolBar1", "HelpOnRibbonTopToolBar1")
        MyRTFFiles.Add("conMain", "HelpOnconMain")
        MyRTFFiles.Add("panPictureList", "HelpOnpanPictureList")
        MyRTFFiles.Add("panPicture", "Bildanzeige")
        MyRTFFiles.Add("picPicture", "Bildanzeige")
        MyRTFFiles.Add("panMarker", "HelpOnpanMarker")
        MyRTFFiles.Add("conMarker", "HelpOnconMarker")
        MyRTFFiles.Add("panCurrentMarker", "HelpOnpanCurrentMarker")
        MyRTFFiles.Add("panLocation", "HelpOnpanLocation")
        MyRTFFiles.Add("conLocation", "HelpOnconLocation")
        MyRTFFiles.Add("panLocationList", "HelpOnpanLocationList")
        MyRTFFiles.Add("panLocationProperties", "HelpOnpanLocationProperties")
        MyRTFFiles.Add("conHelp", "HelpOnconHelp")
        MyRTFFiles.Add("panHelp", "HelpOnpanHelp")
        MyRTFFiles.Add("suplblHelp", "HelpOnsuplblHelp")
        MyRTFFiles.Add("ribbutHelp", "HelpOnribbutHelp")
        MyRTFFiles.Add("ribbutInfo", "HelpOnribbutInfo")
        ' Six status-bar controls share "Statuszeile": the bar, the left button, the status text,
        ' the progress control, the left label and the file-status label. riblblCurrentFilename
        ' and ribbutSettings, listed among them, each keep their own HelpOn topic.
        MyRTFFiles.Add("barStatus", "Statuszeile")
        MyRTFFiles.Add("riblblCurrentFilename", "HelpOnriblblCurrentFilename")
        MyRTFFiles.Add("ribbutStatusLeft", "Statuszeile")
        MyRTFFiles.Add("ribtxtStatus", "Statuszeile")
        MyRTFFiles.Add("ribproStatus", "Statuszeile")
        MyRTFFiles.Add("riblblStatusLeft", "Statuszeile")
        MyRTFFiles.Add("ribbutSettings", "HelpOnribbutSettings")
        MyRTFFiles.Add("riblblFileStatus", "Statuszeile")
        MyRTFFiles.Add("panEXIFInformationen", "HelpOnpanEXIFInformationen")
        MyRTFFiles.Add("panHiTag", "HelpOnpanHiTag")
        MyRTFFiles.Add("conXML", "HelpOnconXML")
        ' Each XML panel shares a topic with its text box: panStoredHiTag with txtStoredXML, and
        ' panCurrentHitag with txtXMLCurrent.
        MyRTFFiles.Add("panStoredHiTag", "EXIF.XML.GespeicherteHiTag")
        MyRTFFiles.Add("txtStoredXML", "EXIF.XML.GespeicherteHiTag")
        MyRTFFiles.Add("panCurrentHitag", "EXIF.XML.AktuellerHiTag")
        MyRTFFiles.Add("txtXMLCurrent", "EXIF.XML.AktuellerHiTag")
        MyRTFFiles.Add("panEXIF", "HelpOnpanEXIF")
        MyRTFFiles.Add("conInfomation", "HelpOnconInfomation")
        MyRTFFiles.Add("panSearch", "HelpOnpanSearch")
        MyRTFFiles.Add("panHelpOfConMain", "HelpOnpanHelpOfConMain")
        MyRTFFiles.Add("panEvent", "HelpOnpanEvent")
        ' panNotes, txtNotes and panPictureNotes all map to "Bilder.Notizen", so every notes
        ' surface opens the same topic.
        MyRTFFiles.Add("panNotes", "Bilder.Notizen")
        MyRTFFiles.Add("conEvent", "HelpOnconEvent")
        MyRTFFiles.Add("panEventList", "HelpOnpanEventList")
        MyRTFFiles.Add("panEventProperties", "HelpOnpanEventProperties")
        MyRTFFiles.Add("suplblDeepHelp", "HelpOnsuplblDeepHelp")
        MyRTFFiles.Add("txtNotes", "Bilder.Notizen")
        MyRTFFiles.Add("ediHelp", "HelpOnediHelp")
        MyRTFFiles.Add("panLocationMap", "HelpOnpanLocationMap")
        MyRTFFiles.Add("panListOfAllPictures", "HelpOnpanListOfAllPictures")
        MyRTFFiles.Add("conPictureSettings", "HelpOnconPictureSettings")
        MyRTFFiles.Add("panPictureProperties", "HelpOnpanPictureProperties")
        MyRTFFiles.Add("panPictureNotes", "Bilder.Notizen")
        MyRTFFiles.Add("panListOfCurrentPicture", "HelpOnpanListOfCurrentPicture")
        ' The map control opens "Ort.Karte", the location area's map topic. panLocationMap, added
        ' a few entries earlier, keeps its own HelpOn topic.
        MyRTFFiles.Add("gmapPicture", "Ort.Karte")

    End Sub


End Class
