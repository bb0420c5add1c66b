' Sets up the ribbon's graphics and tooltip help for the PictureMarker form. SetIcons pairs each
' ribbon command with a resource image and renders it as a PNG in two sizes, while the tabs get
' only the small size. SetTooltips runs the help-text pipeline: Res stores German help text under
' a control name in MyHelp, and SetToolTippsFromSmartDocumenter later reads that text back by the
' control's Name. Res must therefore run before the tooltips are assigned.
Imports System.Collections.Generic

Imports C1.Win.C1Ribbon
Imports Elribex.Foundation.Supplies
Partial Public Class PictureMarker
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm



    ''' <summary>
    ''' Assigns every command button and toggle its large and small image from one source picture,
    ''' so both sizes always show the same icon.
    ''' </summary>
    Private Sub SetIcons()

        ' tIS renders at the form's small icon width and tIL at a fixed 32 pixels. If
        ' SmallIconSize.Width is 16, each item gets a 32-pixel large image and a 16-pixel small
        ' one.
        Dim tIS As IconingSettings = New IconingSettings(SmallIconSize.Width)
        Dim tIL As IconingSettings = New IconingSettings(32)
        ' The ribbon items are the keys, so each item may be added only once, because
        ' Dictionary.Add throws on a duplicate key. The same resource image may serve several
        ' items.
        Dim dicRWIcon As New Dictionary(Of RibbonItem, Object)
        Dim dicRTab As New Dictionary(Of RibbonItem, Object)
        Dim dicRGroup As New Dictionary(Of RibbonItem, Object)

        dicRWIcon.Add(ribbutReloadPicture, (My.Resources.ZenviTia_Bild_zrücksetzen))
        dicRWIcon.Add(ribbutStartSavePicture, (My.Resources.ZenviTia_speichern))
        dicRWIcon.Add(ribbutClose, (My.Resources.ZenviTia_Beenden))

        dicRWIcon.Add(ribbutFolderSelection, (My.Resources.ZenviTia_Verzeichnis_Wählen))
        dicRWIcon.Add(ribbutStartReReadFolder, (My.Resources.ZenviTia_Verzeichnis_neu_lesen))

        dicRWIcon.Add(ribtogPictureVisible, (My.Resources.ZenviTia_Bild_anzeigen))
        dicRWIcon.Add(ribtogStartMarkerLabelsShow, (My.Resources.ZenviTia_Marker_Text_anzeigen))
        dicRWIcon.Add(ribtogStartViewMarkerSymbol, (My.Resources.ZenviTia_Marker_Symbol_anzeigen))
        dicRWIcon.Add(ribbutShowImageExtern, (My.Resources.Zenvitia_ExternBildbetrachter))

        dicRWIcon.Add(ribtogSaveDateHistoric, (My.Resources.Zenvitia_Speicherdatum_Bild))
        dicRWIcon.Add(ribtogSaveDateToday, (My.Resources.Zenvitia_Speicherdatum_Jetzt))
        dicRWIcon.Add(ribbutDeleteUserComment, (My.Resources.ZenviTia_ZenviTiaEintragLöschen))


        dicRWIcon.Add(ribbutLocationAssignLocationFromList, (My.Resources.ZenviTia_Element_dem_Bild_zuordnen))
        dicRWIcon.Add(ribbutLocationDetachLocation, (My.Resources.ZenviTia_Zuordnung_Ort_Bild_aufheben))
        dicRWIcon.Add(ribbutLocationAssignToAllinList, (My.Resources.ZenviTia_Ort_allen_Bildern_zuordnen))
        dicRWIcon.Add(ribbutLocationAssignLocationFromEXIF, (My.Resources.ZenviTia_GPS_übernehmen))


        ' This reuses the same image as the location "assign from list" button. Only the key has
        ' to be unique.
        dicRWIcon.Add(ribbutEventAssignEventFromList, (My.Resources.ZenviTia_Element_dem_Bild_zuordnen))
        dicRWIcon.Add(ribbutEventAssignToAllinList, (My.Resources.ZenviTia_Ereignis_allen_Bildern_zuordnen))
        dicRWIcon.Add(ribbutEventDetachEvent, (My.Resources.ZenviTia_Zuordnung_des_Ereignisses_zum_Bild_aufheben))
        dicRWIcon.Add(ribbutEventRenamePictureFile, (My.Resources.ZenviTia_Datei_umbenennen))
        dicRWIcon.Add(ribbutEventRenamePictureFiles, (My.Resources.ZenviTia_Dateien_umbenennen))
        dicRWIcon.Add(ribbutEventSetFileDate, (My.Resources.ZenviTia_Dateindatum_setzen))
        dicRWIcon.Add(ribbutEventSetFileDates, (My.Resources.ZenviTia_Dateindatum_setzen_multiple))


        dicRWIcon.Add(ribbutNewMarker, (My.Resources.ZenviTia_Marker_neu))
        dicRWIcon.Add(ribbutDeleteMarker, (My.Resources.ZenviTia_Marker_löschen))
        dicRWIcon.Add(ribbutApplyPositionToMarker, (My.Resources.ZenviTia_Marker_auf_Ort_setzen))
        dicRWIcon.Add(ribtogMarkerNumbers, My.Resources.ZenviTia_Nummerierung)
        dicRWIcon.Add(ribtogMarkerSymbolText, My.Resources.ZenviTia_Marker_Symbol_und_Text)

        dicRWIcon.Add(ribtogMarkerTextVisible, (My.Resources.ZenviTia_Marker_Text_anzeigen))
        dicRWIcon.Add(ribtogMarkerSymbolVisible, (My.Resources.ZenviTia_Marker_Symbol_anzeigen))
        dicRWIcon.Add(ribtogMarkerShowLegend, (My.Resources.ZenviTia_Legende))

        dicRWIcon.Add(ribbutEXIFSaveLocoationInEXIFGPS, (My.Resources.ZenviTia_Ort_in_EXIF_speichern))
        dicRWIcon.Add(ribbutEXIFSaveLocoationInEXIFGPSAll, (My.Resources.ZenviTia_Ort_in_EXIF_speichern_multiple))
        dicRWIcon.Add(ribbutEXIFApplyDateToPicture, (My.Resources.ZenviTia_Datum_in_EXIF_speichern))
        dicRWIcon.Add(ribbutEXIFApplyDateToPictureAll, (My.Resources.ZenviTia_Datum_in_EXIF_speichern_multiple))
        dicRWIcon.Add(ribbutEXIFCopy, (My.Resources.ZenviTia_EXIF_in_Zwischenablage_kopieren))

        dicRWIcon.Add(ribbutGeneratePicturesWithMarker, (My.Resources.ZenviTia_Bilder_mit_Marker_erzeugen))

        dicRWIcon.Add(ribbutToWord, (My.Resources.ZenviTia_Ausgabe_Word))
        dicRWIcon.Add(ribtogStartWord, (My.Resources.ZenviTia_Word_Starten))

        dicRWIcon.Add(ribbutFindFolderSelection, (My.Resources.ZenviTia_Suchverzeichnis))
        dicRWIcon.Add(ribbutApplySearchList, (My.Resources.ZenviTia_Suchen_Anwenden))
        dicRWIcon.Add(ribbutDoSearch, (My.Resources.ZenviTia_Suchen))
        dicRWIcon.Add(ribbutResetSearch, (My.Resources.ZenviTia_Suchen_reset))


        ' Tabs get just the small-size image. They are set directly rather than through the
        ' dictionary loop, because they have no large image.
        ribtabEvent.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Ereignis, tIS)
        ribtabVenue.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Ort, tIS)
        ribtabMarker.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Marker, tIS)
        ribtabOutput.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Ausgabe, tIS)
        ribtabSearch.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Suchen, tIS)
        tabStart.Image = Iconing.GetImageAsPNG(My.Resources.Zenvitia_Bild, tIS)
        ribtabEXIFInfo.Image = Iconing.GetImageAsPNG(My.Resources.ZenviTia_Exif, tIS)

        ' Image scaling is switched off so the ribbon shows the pre-rendered PNGs at their own
        ' sizes.
        For Each t As C1.Win.C1Ribbon.RibbonItem In dicRWIcon.Keys
            t.AllowImageScaling = False
            t.LargeImage = Iconing.GetImageAsPNG(dicRWIcon(t), tIL)
            t.SmallImage = Iconing.GetImageAsPNG(dicRWIcon(t), tIS)
        Next t


    End Sub

    ''' <summary>
    ''' Assigns the tooltips. The label shares the text box's help entry, so both show the same
    ''' text.
    ''' </summary>
    Private Sub SetToolTippsFromSmartDocumenter()
        SetToolTip(tabStart, "Register mit Befehlen zur Bearbeitung eines Bildes")

        ' The lookup key is the control's Name property, and it must match the literal key Res
        ' uses. If the control is renamed, this lookup no longer finds its entry.
        SetToolTip(inptxtEventname, MyHelp(inptxtEventname.Name))
        SetToolTip(inplblEventname, MyHelp(inptxtEventname.Name))
    End Sub

    ''' <summary>
    ''' The order matters here: Res fills MyHelp before SetToolTippsFromSmartDocumenter reads from
    ''' it.
    ''' </summary>
    Private Sub SetTooltips()

        GenerateHelpFiles()
        Res()
        SetRTFHelpFiles()

        ' ToolTipsActive is held False while the tooltips are assigned and is set back to True
        ' only once all of them are set.
        ToolTipsActive = False
        SetToolTippsFromSmartDocumenter()
        ToolTipsActive = True
    End Sub

    ''' <summary>
    ''' Builds the help text for the event-name field and registers it in MyHelp.
    ''' </summary>
    Private Sub Res()
        Dim myRTF As String = ""
        Dim tName As String = ""

        myRTF = ""
        ' The key has to equal inptxtEventname.Name for the tooltip lookup to succeed.
        tName = "inptxtEventname"
        ' The text is laid out as a title line, a blank line, the HDel separator, and then body
        ' lines that each end with vbCrLf.
        myRTF &= "Name des Anlasses" & vbCrLf & vbCrLf
        myRTF &= HDel
        myRTF &= "Das 'Anlass' in ZenviTia beschreibt die Gelegenheit oder das Ereignis, zu denen das Bild gehört. Der Anlass hat einen Namen und einen Zeitpunkt (Zeitraum)." & vbCrLf
        myRTF &= "Hier wird der Name des Anlasses für das aktuelle Bild angezeigt." & vbCrLf
        myRTF &= "Der Name kann z. B. sein: '12. Geburtstag von Greta', 'Tour de France in Würselen', 'Abriss Autobahnbrücke Merzbrück'" & vbCrLf
        myRTF &= "Sie können diesen Namen hier eingeben und bearbeiten." & vbCrLf

        ' Stores the finished text under the control name.
        MyHelp.Add(tName, myRTF)
    End Sub

End Class
