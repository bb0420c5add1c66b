' Gives the chart dialog's ribbon tabs, groups, commands and container panels their German help
' texts in one private routine made of SetToolTip calls. The calls follow the order of the ribbon
' tabs: file export, three axis tabs, data series, chart area, diagram and layout. After those
' come the chart, the ribbon frame parts and the panels, and then a block of font, color, legend
' and preview controls. Tabs and ordinary controls use the overload that takes one text, and every
' ribgrp group uses the overload that takes two. The routine only reads the control fields, so it
' has to run after the designer code has assigned them, because until then each field is Nothing.
Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

#Region "Help"

    ''' <summary>
    ''' Setzt die Hilfetexte für die Steuerelemente.
    ''' </summary>
    Private Sub SetToolTippsFromSmartDocumenter()

        ' Each block starts with its tab or group and then lists that group's controls. A tooltip
        ' for a new control belongs after its own group's call, so the list keeps matching the
        ' ribbon layout. The first two buttons export the chart as a picture, either to a file or
        ' to the clipboard.
        Me.SetToolTip(Me.ribtabFileExport, "Befehle und Einstellungen zum Export des Diagramms")
        ' Groups get the two-text overload. Here, as for almost every group, both texts are empty
        ' strings. ribgrpFile is the only group in this routine whose first text is filled in.
        Me.SetToolTip(Me.ribgrpOutputCommand, "", "")
        Me.SetToolTip(Me.ribbutOutputToFile, "Diagramm als Bild in eine Datei speichern (PNG-Format")
        Me.SetToolTip(Me.ribbutOutputToClipboard, "Diagramm als Bild in die Zwischenablage übertragen")

        ' Width presets for the exported picture, one toggle per width. Each toggle's text states
        ' its picture width in centimetres.
        Me.SetToolTip(Me.ribgrpExportSize, "", "")
        Me.SetToolTip(Me.ribtogOutputSize8, "Einstellung für eine Ausgabe mit eine Bildbreite von 8 cm")
        Me.SetToolTip(Me.ribtogOutputSize16, "Einstellung für eine Ausgabe mit eine Bildbreite von 16 cm")
        Me.SetToolTip(Me.ribtogOutputSize24, "Einstellung für eine Ausgabe mit eine Bildbreite von 22 cm")

        ' Resolution presets, one toggle per dpi value. If the dpi values offered by the dialog
        ' change, these three texts have to be edited by hand, because nothing here derives them
        ' from the toggles.
        Me.SetToolTip(Me.ribgrpResolution, "", "")
        Me.SetToolTip(Me.ribtog96dpi, "Einstellung für eine Ausgabe mit 96 dpi")
        Me.SetToolTip(Me.ribtog300dpi, "Einstellung für eine Ausgabe mit 300 dpi")
        Me.SetToolTip(Me.ribtog600dpi, "Einstellung für eine Ausgabe mit 600 dpi")

        ' Aspect presets for the export: portrait, square and landscape, one toggle each.
        Me.SetToolTip(Me.ribgrpExportFormat, "", "")
        Me.SetToolTip(Me.ribtogOutputFormatPortrait, "Einstellung für Hochformat")
        Me.SetToolTip(Me.ribtogOutputFormatSquare, "Einstellung für quadratisches Format")
        Me.SetToolTip(Me.ribtogOutputFormatLandscape, "Einstellung für Querformat")

        ' ribgrpFile gets a real first text that covers the file-name commands and the dialog for
        ' the naming rules. The checkbox switches automatic name generation on or off. The select
        ' button's text says it applies only while automatic naming is off.
        Me.SetToolTip(Me.ribgrpFile, "Befehle für den Dateinnamen (mit Aufrufmöglichkeit des Dialogs zur Festlegung der Bildungsregeln für den Dateinamen)", "")
        Me.SetToolTip(Me.ribchkFilenameSelection, "Ein-/Ausschalten der automatischen Dateinamenerzeugung")
        Me.SetToolTip(Me.ribbutOutputSelectFilename, "Auswahl des Dateinamens, sofern nicht die automatischen Namenserzeugung eingeschaltet ist")
        Me.SetToolTip(Me.ribtxtOutputFilename, "Dateiname der Ausgabedatei")

        ' First axis tab, described as the X axis. The same set of controls repeats for two more
        ' axis tabs, whose names end in 1 and 2. A text changed for one axis therefore usually
        ' needs the same change in the two blocks that follow.
        Me.SetToolTip(Me.ribtabAxis, "Einstellungen für die X-Achse")
        Me.SetToolTip(Me.ribgrpAxesView, "", "")
        Me.SetToolTip(Me.ribtogAxesVisible, "Ein-/Ausschalten der Anzeige der Achse")

        Me.SetToolTip(Me.ribgrpAxisNaming, "", "")
        ' Inside the naming group, the tool container and the toolbar get empty texts. The caption
        ' text box and the title toggle carry real descriptions.
        Me.SetToolTip(Me.ribtolAxisNaming, "")
        Me.SetToolTip(Me.ribtxtAxisText, "Beschriftung der Achse")
        Me.SetToolTip(Me.RibbonToolBar1, "")
        Me.SetToolTip(Me.ribtogAxisTitleVisible, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")

        Me.SetToolTip(Me.ribgrpAxisScaling, "", "")
        ' The minimum and maximum boxes set the axis range. The calculate button's text says it
        ' works out that range from the curves being drawn.
        Me.SetToolTip(Me.ribnumAxisMin, "Minimalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribnumAxisMax, "Maximalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribbutAxisCalcScaling, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")

        ' The major grid and minor grid blocks mirror each other. Each has a tick style combo, a
        ' visibility checkbox and a grid color control.
        Me.SetToolTip(Me.ribgrpAxisMajorGrid, "", "")
        Me.SetToolTip(Me.ribcmbAxisMajorTicks, "Darstellung der Ticks des Hauptgitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMajorVisible, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        Me.SetToolTip(Me.ribcolAxisMajorGrid, "Farbe des Hauptgitters")

        Me.SetToolTip(Me.ribgrpAxisGridMinor, "", "")
        Me.SetToolTip(Me.ribcmbAxisMinorTicks, "Darstellung der Ticks des Nebengitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMinorVisible, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        Me.SetToolTip(Me.ribcolAxisMinorGrid, "Farbe des Nebengitters")

        ' The label group holds only the combo that places the tick labels.
        Me.SetToolTip(Me.ribgrpAxisLabel, "", "")
        Me.SetToolTip(Me.ribcmbAxisLabels, "Ort der Tickbeschriftung")

        ' Second axis block, with names ending in 1. It matches the X-axis block control for
        ' control, and only the tab text differs.
        Me.SetToolTip(Me.ribtabAxis1, "Einstellungen für die Y-Achse")
        Me.SetToolTip(Me.ribgrpAxesView1, "", "")
        Me.SetToolTip(Me.ribtogAxesVisible1, "Ein-/Ausschalten der Anzeige der Achse")

        Me.SetToolTip(Me.ribgrpAxisNaming1, "", "")
        Me.SetToolTip(Me.ribtolAxisNaming1, "")
        Me.SetToolTip(Me.ribtxtAxisText1, "Beschriftung der Achse")
        Me.SetToolTip(Me.RibbonToolBar11, "")
        Me.SetToolTip(Me.ribtogAxisTitleVisible1, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")

        Me.SetToolTip(Me.ribgrpAxisScaling1, "", "")
        Me.SetToolTip(Me.ribnumAxisMin1, "Minimalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribnumAxisMax1, "Maximalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribbutAxisCalcScaling1, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")

        Me.SetToolTip(Me.ribgrpAxisMajorGrid1, "", "")
        Me.SetToolTip(Me.ribcmbAxisMajorTicks1, "Darstellung der Ticks des Hauptgitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMajorVisible1, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        Me.SetToolTip(Me.ribcolAxisMajorGrid1, "Farbe des Hauptgitters")

        Me.SetToolTip(Me.ribgrpAxisGridMinor1, "", "")
        Me.SetToolTip(Me.ribcmbAxisMinorTicks1, "Darstellung der Ticks des Nebengitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMinorVisible1, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        Me.SetToolTip(Me.ribcolAxisMinorGrid1, "Farbe des Nebengitters")

        Me.SetToolTip(Me.ribgrpAxisLabel1, "", "")
        Me.SetToolTip(Me.ribcmbAxisLabels1, "Ort der Tickbeschriftung")

        ' Third axis block, with names ending in 2. Its texts are the same as those of the block
        ' ending in 1, including the tab text.
        Me.SetToolTip(Me.ribtabAxis2, "Einstellungen für die Y-Achse")
        Me.SetToolTip(Me.ribgrpAxesView2, "", "")
        Me.SetToolTip(Me.ribtogAxesVisible2, "Ein-/Ausschalten der Anzeige der Achse")

        Me.SetToolTip(Me.ribgrpAxisNaming2, "", "")
        Me.SetToolTip(Me.ribtolAxisNaming2, "")
        Me.SetToolTip(Me.ribtxtAxisText2, "Beschriftung der Achse")
        Me.SetToolTip(Me.RibbonToolBar12, "")
        Me.SetToolTip(Me.ribtogAxisTitleVisible2, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")

        Me.SetToolTip(Me.ribgrpAxisScaling2, "", "")
        Me.SetToolTip(Me.ribnumAxisMin2, "Minimalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribnumAxisMax2, "Maximalwert der Skalierung der Achse")
        Me.SetToolTip(Me.ribbutAxisCalcScaling2, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")

        Me.SetToolTip(Me.ribgrpAxisMajorGrid2, "", "")
        Me.SetToolTip(Me.ribcmbAxisMajorTicks2, "Darstellung der Ticks des Hauptgitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMajorVisible2, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        Me.SetToolTip(Me.ribcolAxisMajorGrid2, "Farbe des Hauptgitters")

        Me.SetToolTip(Me.ribgrpAxisGridMinor2, "", "")
        Me.SetToolTip(Me.ribcmbAxisMinorTicks2, "Darstellung der Ticks des Nebengitters für die Achse")
        Me.SetToolTip(Me.ribchkAxisGridMinorVisible2, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        Me.SetToolTip(Me.ribcolAxisMinorGrid2, "Farbe des Nebengitters")

        Me.SetToolTip(Me.ribgrpAxisLabel2, "", "")
        Me.SetToolTip(Me.ribcmbAxisLabels2, "Ort der Tickbeschriftung")

        ' Series tab. The tab text itself is empty. The selection combo chooses the data series
        ' that all the series controls below display and edit. The toggle next to it switches on
        ' animation of the chosen series in the chart.
        Me.SetToolTip(Me.ribtabSeries, "")
        Me.SetToolTip(Me.ribgrpDataSeriesSelection, "", "")
        Me.SetToolTip(Me.ribcmbDataSeriesSelect, "Auswahl der Datenreihe, für die die Eigenschaften angezeigt werden und geändert werden können")
        Me.SetToolTip(Me.ribtogViewCurrentSeries, "Ein-/Ausschalten der Animation der gewählten Datenreihe im Diagramm")

        Me.SetToolTip(Me.ribgrpDataSeriesCurrent, "", "")
        ' Properties of the selected series: whether it is drawn, its legend entry text, and
        ' whether that legend entry is shown.
        Me.SetToolTip(Me.ribtogDataSeriesSeriesVisible, "Ein/Ausschalten der Darstellung der Datenreihe")
        Me.SetToolTip(Me.ribtxtDataSeriesLegendLabel, "Eingabe des Legendeneintrags für die Datenreihe")
        Me.SetToolTip(Me.ribchkDataSeriesLegendVisible, "Ein-/Ausschalten der Legende für die Datenreihe")

        ' The toolbars and plain labels that hold the series color and line controls are passed
        ' empty texts.
        Me.SetToolTip(Me.RibbonToolBar5, "")

        Me.SetToolTip(Me.RibbonToolBar51, "")
        Me.SetToolTip(Me.RibbonToolBar52, "")
        Me.SetToolTip(Me.RibbonLabel4, "")
        Me.SetToolTip(Me.RibbonLabel41, "")
        Me.SetToolTip(Me.RibbonLabel42, "")

        ' Series colors come in threes, for line, symbol and area. Each has a button showing the
        ' color, a label with the color name and, further down, an editor button that opens the
        ' color dialog.
        Me.SetToolTip(Me.ribbutDataSeriesLineColor, "Darstellung der Linienfarbe")
        Me.SetToolTip(Me.ribbutDataSeriesSymbolColor, "Darstellung der Symbolfarbe")
        Me.SetToolTip(Me.ribbutDataSeriesAreaColor, "Darstellung der Flächenfarbe")
        Me.SetToolTip(Me.riblblDataSeriesLineColor, "Name der Linienfarbe")
        Me.SetToolTip(Me.riblblDataSeriesSymbolColor, "Name der Symbolfarbe")
        Me.SetToolTip(Me.riblblDataSeriesAreaColor, "Name der Flächenfarbe")

        Me.SetToolTip(Me.ribbutDataSeriesLineColorEditor, "Ruft den Dialog zur Auswahl der Farbe der Linie auf")
        Me.SetToolTip(Me.ribbutDataSeriesSymbolColorEditor, "Ruft den Dialog zur Auswahl der Farbe des Symbols auf")
        Me.SetToolTip(Me.ribbutDataSeriesAreaColorEditor, "Ruft den Dialog zur Auswahl der Farbe bei flächigen Darstellungen der Datenreihe auf")

        ' Three more labels with empty texts, followed by line width, the line pattern label and
        ' editor, symbol size and symbol choice.
        Me.SetToolTip(Me.RibbonLabel5, "")
        Me.SetToolTip(Me.RibbonLabel6, "")
        Me.SetToolTip(Me.RibbonLabel7, "")
        Me.SetToolTip(Me.ribnumDataseriesLineWidth, "Einstellung der Linienbreite der Datenreihe")
        Me.SetToolTip(Me.riblblDataseriesLinePattern, "")

        Me.SetToolTip(Me.ribnumDataseriesSymbolsize, "Einstellung der Größe des Symbols für die Datenreihe")
        Me.SetToolTip(Me.ribbutDataSeriesLinePatternEditor, "Ruft den Dialog zur Auswahl des Linienmusters auf")
        Me.SetToolTip(Me.ribcmbDataSeriesSymbol, "Auswahl des Symbols der Datenreihe")

        ' Chart area tab, covering the plot area of the coordinate system. Its visibility toggle
        ' is the only control in the general group.
        Me.SetToolTip(Me.ribtabChartArea, "Einstellungen der Zeichenfläche (Fläche des Koordinantensystems")
        Me.SetToolTip(Me.ribgrpAreaGeneral, "", "")
        Me.SetToolTip(Me.ribtogAreaPlotAreaVisible, "Ein-/Ausschalten der Anzeige der FlächeÖffnet den Dialog zur Bearbeitung von Kommentaren und Beschritugen auf einem Diagramm")

        ' Background group: the toolbar gets an empty text and the hatch checkbox gets a real one.
        ' The frame checkbox in the next group turns the border around the plot area on or off.
        Me.SetToolTip(Me.ribgrpAreaBackground, "", "")
        Me.SetToolTip(Me.RibbonToolBar2, "")
        Me.SetToolTip(Me.ribchkAreaApplyHatch, "Ein-/Ausschalten der Schraffur")

        Me.SetToolTip(Me.ribgrpAreaFrame, "", "")
        Me.SetToolTip(Me.ribchkAreaBoxed, "Ein-/Ausschalten des Rahmens um die Zeichenfläche")

        ' Area colors use the same three-part pattern as the series colors, here for the
        ' foreground color and the first and second background colors. Each has an image button, a
        ' name label and an editor button.
        Me.SetToolTip(Me.ribgrpAreaColors, "", "")
        Me.SetToolTip(Me.RibbonLabel1, "")
        Me.SetToolTip(Me.RibbonLabel2, "")
        Me.SetToolTip(Me.RibbonLabel3, "")
        Me.SetToolTip(Me.ribbutAreaForeColorImage, "Anzeige der Vordergrundfarbe")
        Me.SetToolTip(Me.ribbutAreaBackColorImage, "Anzeige der ersten Hintergrundfarbe")
        Me.SetToolTip(Me.ribbutAreaBackColor2Image, "Anzeige der zweiten Hintergrundfarbe")

        Me.SetToolTip(Me.riblblAreaForeColor, "Name der Vordergrundfarbe")
        Me.SetToolTip(Me.riblblAreaBackColor, "Name der ersten Hintergrundfarbe")
        Me.SetToolTip(Me.riblblAreaBack2Color, "Name der zweiten Hintergrundfarbe")
        Me.SetToolTip(Me.ribbutAreaForeColorEditor, "Ruft den Dialog zur Auswahl der Vordergrundfarbe auf")
        Me.SetToolTip(Me.ribbutAreaBackColorEditor, "Ruft den Dialog zur Auswahl der ersten Hintergrundfarbe auf")
        Me.SetToolTip(Me.ribbutAreaBackColor2Editor, "Ruft den Dialog zur Auswahl der zweiten Hintergrundfarbe auf")

        Me.SetToolTip(Me.ribgrpAreaColorSystem, "", "")

        ' The color system combo chooses the color scheme used for the function series.
        Me.SetToolTip(Me.ribcmbAreaColorGeneration, "Auswahl des Farbsystems für die Darstellung der Funktionsserien")

        ' ribgrpAxisNaming21 and its tool container and toolbars get empty texts. The legend
        ' visibility toggle follows them.
        Me.SetToolTip(Me.ribgrpAxisNaming21, "", "")
        Me.SetToolTip(Me.ribtolAxisNaming21, "")
        Me.SetToolTip(Me.RibbonToolBar3, "")
        Me.SetToolTip(Me.RibbonToolBar121, "")

        Me.SetToolTip(Me.ribtogLegendVisible, "Ein-/Ausschalten der Anzeige der Legende")

        ' Diagram tab. The header and footer blocks match each other: tool container, text box,
        ' toolbar and visibility toggle.
        Me.SetToolTip(Me.ribtabDiagram, "Einstellungen zum Diagramm")
        Me.SetToolTip(Me.ribgrpHeader, "", "")
        Me.SetToolTip(Me.ribtolAxisNaming3, "")
        Me.SetToolTip(Me.ribtxtHeader, "Text der als Überschrift über das Diagramm gesetzt wird")
        Me.SetToolTip(Me.RibbonToolBar13, "")
        Me.SetToolTip(Me.ribtogHeaderVisible, "Ein-/Ausschalten der Überschrift")

        Me.SetToolTip(Me.ribgrpFooter, "", "")
        Me.SetToolTip(Me.ribtolAxisNaming31, "")
        Me.SetToolTip(Me.ribtxtFooter, "Text der als Unterschrift unter das Diagramm gesetzt wird")
        Me.SetToolTip(Me.RibbonToolBar131, "")
        Me.SetToolTip(Me.ribtogFooterVisible, "Ein-/Ausschalten der Unterschrift")

        Me.SetToolTip(Me.ribgrpDiagramBackground, "", "")
        Me.SetToolTip(Me.RibbonToolBar4, "")

        ' The annotations button opens the dialog for comments and captions on the chart.
        ' ribbutLayoutAnnotiations on the layout tab carries almost the same text, padded with
        ' spaces.
        Me.SetToolTip(Me.ribgrpAnnotations, "", "")
        Me.SetToolTip(Me.ribbutAnnotations, "Öffnet den Dialog zur Bearbeitung von Kommentaren und Beschriftung auf einem Diagramm")

        ' Layout tab. The reset button's text says it returns the layout to the state it had when
        ' the dialog opened. The apply button's text says it copies the new settings to the
        ' original.
        Me.SetToolTip(Me.ribtabLayout, "Einstellungen zu Layout")
        Me.SetToolTip(Me.ribgrpLayoutGeneral, "", "")
        Me.SetToolTip(Me.ribbutLayoutReset, "Setzt das Layout auf das zurück, was beim Aufruf des Dialogs gültig war")
        Me.SetToolTip(Me.ribbutLayoutApplyToOriginal, "Überträgt die neuen Einstellungen auf das Original")
        Me.SetToolTip(Me.ribbutLayoutAnnotiations, " Öffnet den Dialog zur Bearbeitung von Kommentaren und Beschriftung auf einem Diagramm ")

        ' Preset layouts: one tuned for export to Word, a standard layout for PowerPoint, and a
        ' PowerPoint variant in Elribex colors.
        Me.SetToolTip(Me.ribgrpLayoutWord, "", "")
        Me.SetToolTip(Me.ribbutLayoutWordStandard, "Wendet ein Layout an, um optimale Farben und Größen für den Export in WORD zu erhalten")

        Me.SetToolTip(Me.ribgrpLayoutWord1, "", "")
        Me.SetToolTip(Me.ribbutLayoutPowerPointStandard, "Standard-Layout für PowerPoint")
        Me.SetToolTip(Me.ribbutLayoutPowerPointElribex, "Wendet ein Layout an, um optimale Farben und Größen für den Export in Elribex Farben für eine PowerPoint-Folie zu erhalten")

        ' These buttons load a layout file and apply its settings, or save the current layout to a
        ' file.
        Me.SetToolTip(Me.ribgrpLayoutFile, "", "")
        Me.SetToolTip(Me.ribbutLayoutLoad, "Lädt eine Layout-Datei und wendet die Einstellungen an")
        Me.SetToolTip(Me.ribbutLayoutSaveFile, "Speichert das gerade eingestellte Layout in eine Datei")


        ' From here on, the chart, the ribbon and its bars, the containers and the panels are all
        ' passed empty texts.
        Me.SetToolTip(Me.chtChart, "")

        Me.SetToolTip(Me.C1Ribbon1, "")
        Me.SetToolTip(Me.RibbonApplicationMenu1, "")
        Me.SetToolTip(Me.RibbonBottomToolBar1, "")
        Me.SetToolTip(Me.RibbonConfigToolBar1, "")
        Me.SetToolTip(Me.RibbonQat1, "")
        Me.SetToolTip(Me.RibbonTopToolBar1, "")
        Me.SetToolTip(Me.conMain, "")
        Me.SetToolTip(Me.panGraph, "")
        Me.SetToolTip(Me.panProperties, "")
        Me.SetToolTip(Me.conProperties, "")
        Me.SetToolTip(Me.panInputPanel, "")
        Me.SetToolTip(Me.panInfo, "")
        Me.SetToolTip(Me.lblHelp, "")

        ' The font, color and size controls for the axes, header, footer and legend also get empty
        ' texts. So do the hatch picture and editor, the legend position and reverse toggles, the
        ' diagram back color controls and the preview and close buttons. To give one of them help,
        ' replace its empty string here.
        Me.SetToolTip(Me.ribfonAxisFont, "")
        Me.SetToolTip(Me.ribcolAxis, "")
        Me.SetToolTip(Me.ribnumAxisFontSize, "")
        Me.SetToolTip(Me.ribtogAxisTextVisible, "")
        Me.SetToolTip(Me.RibbonToggleButton1, "")
        Me.SetToolTip(Me.ribfonAxisFont2, "")
        Me.SetToolTip(Me.ribcolAxis2, "")
        Me.SetToolTip(Me.ribnumAxisFontSize2, "")
        Me.SetToolTip(Me.ribfonAxisFont1, "")
        Me.SetToolTip(Me.ribcolAxis1, "")
        Me.SetToolTip(Me.ribnumAxisFontSize1, "")
        Me.SetToolTip(Me.ribbutAreaHatchPicture, "")
        Me.SetToolTip(Me.ribbutAreaHatchEditor, "")
        Me.SetToolTip(Me.ribfonHeader, "")
        Me.SetToolTip(Me.ribcolHeader, "")
        Me.SetToolTip(Me.ribnumHeaderFontSize, "")
        Me.SetToolTip(Me.ribfonFooter, "")
        Me.SetToolTip(Me.ribcolFooter, "")
        Me.SetToolTip(Me.ribnumFooterFontSize, "")
        Me.SetToolTip(Me.panPreview, "")
        Me.SetToolTip(Me.ribfonLegend, "")
        Me.SetToolTip(Me.ribcolLegend, "")
        Me.SetToolTip(Me.ribnumLegendFontSize, "")
        Me.SetToolTip(Me.ribtogLegendLeft, "")
        Me.SetToolTip(Me.ribtogLegendTop, "")
        Me.SetToolTip(Me.ribtogLegendBottom, "")
        Me.SetToolTip(Me.ribtogLegendRight, "")
        Me.SetToolTip(Me.RibbonSeparator4, "")
        Me.SetToolTip(Me.ribtogLegendReversed, "")
        Me.SetToolTip(Me.ribbutDiagramBackcolor, "")
        Me.SetToolTip(Me.riblblDiagramBackcolor, "")
        Me.SetToolTip(Me.ribbutDiagramColorSelect, "")
        Me.SetToolTip(Me.butPreview, "")
        Me.SetToolTip(Me.CloseButton, "")

    End Sub


#End Region

End Class
