' Prepares the chart settings dialog: it attaches German help texts to the ribbon controls and
' sets up those controls before the dialog is first used. SetTooltips gives a help text to each
' listed ribbon tab, group, button, toggle, combo box, label and numeric field. InitializeControl
' runs the base initialisation and assigns images and the close entry. It then loads enum values
' into the combo boxes, builds the data series selection list from CurrentSettings.Series, and
' derives step sizes for the axis range fields from the current axis limits. Control names with no
' suffix, suffix 1 and suffix 2 are set up from the axis settings read with the keys "X", "Y" and
' Y2.
Imports Elribex.Foundation.Basics.Drawing
Imports C1.Win.C1Chart

Imports Elribex.Foundation.Acoustics


Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

#Region "Tooltips"

    ''' <summary>
    ''' Declared Shadows, so a call made through a base-class reference reaches the base member, not
    ''' this one; being Private, it can only be called from inside ChartDialog.
    ''' </summary>
    Private Shadows Sub SetTooltips()

        ' The first axis group has controls with no suffix; the step sizes set in
        ' InitializeControl for its numeric fields come from the "X" axis setting.
        SetToolTip(ribtabAxis, "Einstellungen für die X-Achse")

        SetToolTip(ribtogAxesVisible, "Ein-/Ausschalten der Anzeige der Achse")
        SetToolTip(ribfonAxisFont, "Name der Schrift für Achsenbeschriftung und Ticks")
        SetToolTip(ribnumAxisFontSize, "Größe der Schrift in Punkt")
        SetToolTip(ribcolAxis, "Farbe der Achsenbeschriftung")
        SetToolTip(ribtxtAxisText, "Beschriftung der Achse")
        SetToolTip(ribtogAxisTitleVisible, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")
        SetToolTip(ribnumAxisMax, "Maximalwert der Skalierung der Achse")
        SetToolTip(ribnumAxisMin, "Minimalwert der Skalierung der Achse")
        SetToolTip(ribbutAxisCalcScaling, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")
        SetToolTip(ribcmbAxisMajorTicks, "Darstellung der Ticks des Hauptgitters für die Achse")
        SetToolTip(ribcmbAxisMinorTicks, "Darstellung der Ticks des Nebengitters für die Achse")
        SetToolTip(ribcmbAxisLabels, "Ort der Tickbeschriftung")
        SetToolTip(ribchkAxisGridMajorVisible, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        SetToolTip(ribchkAxisGridMinorVisible, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        SetToolTip(ribcolAxisMajorGrid, "Farbe des Hauptgitters")
        SetToolTip(ribcolAxisMinorGrid, "Farbe des Nebengitters")

        ' Controls with suffix 1 mirror the first group one for one, and their numeric step sizes
        ' come from the "Y" axis setting.
        SetToolTip(ribtabAxis1, "Einstellungen für die Y-Achse")

        SetToolTip(ribtogAxesVisible1, "Ein-/Ausschalten der Anzeige der Achse")
        SetToolTip(ribfonAxisFont1, "Name der Schrift für Achsenbeschriftung und Ticks")
        SetToolTip(ribnumAxisFontSize1, "Größe der Schrift in Punkt")
        SetToolTip(ribcolAxis1, "Farbe der Achsenbeschriftung")
        SetToolTip(ribtxtAxisText1, "Beschriftung der Achse")
        SetToolTip(ribtogAxisTitleVisible1, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")
        SetToolTip(ribnumAxisMax1, "Maximalwert der Skalierung der Achse")
        SetToolTip(ribnumAxisMin1, "Minimalwert der Skalierung der Achse")
        SetToolTip(ribbutAxisCalcScaling1, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")
        SetToolTip(ribcmbAxisMajorTicks1, "Darstellung der Ticks des Hauptgitters für die Achse")
        SetToolTip(ribcmbAxisMinorTicks1, "Darstellung der Ticks des Nebengitters für die Achse")
        SetToolTip(ribcmbAxisLabels1, "Ort der Tickbeschriftung")
        SetToolTip(ribchkAxisGridMajorVisible1, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        SetToolTip(ribchkAxisGridMinorVisible1, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        SetToolTip(ribcolAxisMajorGrid1, "Farbe des Hauptgitters")
        SetToolTip(ribcolAxisMinorGrid1, "Farbe des Nebengitters")

        ' Controls with suffix 2 repeat the same set once more, and their numeric step sizes are
        ' taken from AxesSetting(Y2).
        SetToolTip(ribtabAxis2, "Einstellungen für die Y-Achse")

        SetToolTip(ribtogAxesVisible2, "Ein-/Ausschalten der Anzeige der Achse")
        SetToolTip(ribfonAxisFont2, "Name der Schrift für Achsenbeschriftung und Ticks")
        SetToolTip(ribnumAxisFontSize2, "Größe der Schrift in Punkt")
        SetToolTip(ribcolAxis2, "Farbe der Achsenbeschriftung")
        SetToolTip(ribtxtAxisText2, "Beschriftung der Achse")
        SetToolTip(ribtogAxisTitleVisible2, "Ein-/Ausschalten der Anzeige der Beschriftung der Achse")
        SetToolTip(ribnumAxisMax2, "Maximalwert der Skalierung der Achse")
        SetToolTip(ribnumAxisMin2, "Minimalwert der Skalierung der Achse")
        SetToolTip(ribbutAxisCalcScaling2, "Berechnen und Einstellungen der Skalierung der Achse aus den darzustellenden Kurven")
        SetToolTip(ribcmbAxisMajorTicks2, "Darstellung der Ticks des Hauptgitters für die Achse")
        SetToolTip(ribcmbAxisMinorTicks2, "Darstellung der Ticks des Nebengitters für die Achse")
        SetToolTip(ribcmbAxisLabels2, "Ort der Tickbeschriftung")
        SetToolTip(ribchkAxisGridMajorVisible2, "Ein-/Ausschalten der Achsen-Ticks des Hauptgitters")
        SetToolTip(ribchkAxisGridMinorVisible2, "Ein-/Ausschalten der Achsen-Ticks des Nebengitters")
        SetToolTip(ribcolAxisMajorGrid2, "Farbe des Hauptgitters")
        SetToolTip(ribcolAxisMinorGrid2, "Farbe des Nebengitters")

        ' The chart area tab pairs each colour with three controls: an editor button that opens a
        ' colour dialog, an image button that shows the colour, and a label holding its name.
        SetToolTip(ribtabChartArea, "Einstellungen der Zeichenfläche (Fläche des Koordinantensystems")
        SetToolTip(ribbutAreaForeColorEditor, "Ruft den Dialog zur Auswahl der Vordergrundfarbe auf")
        SetToolTip(ribbutAreaBackColorEditor, "Ruft den Dialog zur Auswahl der ersten Hintergrundfarbe auf")
        SetToolTip(ribbutAreaBackColor2Editor, "Ruft den Dialog zur Auswahl der zweiten Hintergrundfarbe auf")
        SetToolTip(ribbutAreaForeColorImage, "Anzeige der Vordergrundfarbe")
        SetToolTip(ribbutAreaBackColorImage, "Anzeige der ersten Hintergrundfarbe")
        SetToolTip(ribbutAreaBackColor2Image, "Anzeige der zweiten Hintergrundfarbe")

        SetToolTip(riblblAreaForeColor, "Name der Vordergrundfarbe")
        SetToolTip(riblblAreaBackColor, "Name der ersten Hintergrundfarbe")
        SetToolTip(riblblAreaBack2Color, "Name der zweiten Hintergrundfarbe")

        SetToolTip(ribbutAreaHatchEditor, "Ruft den Dialog zur Auswahl der Schraffur aus (Zur Anzeige der Schraffur müssen die Hintergrundfarben definiert sein)")
        SetToolTip(ribchkAreaApplyHatch, "Ein-/Ausschalten der Schraffur")
        SetToolTip(ribchkAreaBoxed, "Ein-/Ausschalten des Rahmens um die Zeichenfläche")
        SetToolTip(ribcmbAreaColorGeneration, "Auswahl des Farbsystems für die Darstellung der Funktionsserien")
        SetToolTip(ribtogLegendVisible, "Ein-/Ausschalten der Anzeige der Legende")
        SetToolTip(ribfonLegend, "Name der Schrift für die Legende")
        SetToolTip(ribnumLegendFontSize, "Größe der Schrift in Punkt der Legende")
        SetToolTip(ribcolLegend, "Farbe der Legendenbeschriftung")
        SetToolTip(ribtogLegendTop, "Position der Legende oben")
        SetToolTip(ribtogLegendLeft, "Position der Legende links")
        SetToolTip(ribtogLegendBottom, "Position der Legende unten")
        SetToolTip(ribtogLegendRight, "Position der Legende rechts")
        SetToolTip(ribtogLegendReversed, "Die Reihenfolge der Legendeneinträge umkehren")

        ' The diagram tab covers header, footer and background colour, each with its own
        ' visibility toggle, text, font, size and colour controls.
        SetToolTip(ribtabDiagram, "Einstellungen zum Diagramm")

        SetToolTip(ribtogHeaderVisible, "Ein-/Ausschalten der Überschrift")
        SetToolTip(ribtxtHeader, "Text der als Überschrift über das Diagramm gesetzt wird")
        SetToolTip(ribfonHeader, "Name der Schrift für die Überschrift")
        SetToolTip(ribnumHeaderFontSize, "Größe der Schrift in Punkt der Überschrift")
        SetToolTip(ribcolHeader, "Farbe der Überschrift")
        SetToolTip(ribtogFooterVisible, "Ein-/Ausschalten der Unterschrift")
        SetToolTip(ribtxtFooter, "Text der als Unterschrift unter das Diagramm gesetzt wird")
        SetToolTip(ribfonFooter, "Name der Schrift für die Unterschrift")
        SetToolTip(ribnumFooterFontSize, "Größe der Schrift in Punkt der Unterschrift")
        SetToolTip(ribcolFooter, "Farbe der Unterschrift")

        SetToolTip(riblblDiagramBackcolor, "Name der Hintergrundfarbe des Diagramms")
        SetToolTip(ribbutDiagramColorSelect, "Aufruf des Farbauswahldialogs der Diagramm-Hintergrundfarbe")
        SetToolTip(ribbutDiagramBackcolor, "Anzeige der Diagramm-Hintergrundfarbe")

        ' The layout tab's commands save, load, apply to the original, reset, or switch to
        ' predefined layouts.
        SetToolTip(ribtabLayout, "Einstellungen zu Layout")

        SetToolTip(ribbutLayoutSaveFile, "Speichert das gerade eingestellte Layout in eine Datei")
        SetToolTip(ribbutLayoutApplyToOriginal, "Überträgt die neuen Einstellungen auf das Original")
        SetToolTip(ribbutLayoutLoad, "Lädt eine Layout-Datei und wendet die Einstellungen an")
        SetToolTip(ribbutLayoutPowerPointElribex, "Wendet ein Layout an, um optimale Farben und Größen für den Export in Elribex Farben für eine PowerPoint-Folie zu erhalten")
        SetToolTip(ribbutLayoutWordStandard, "Wendet ein Layout an, um optimale Farben und Größen für den Export in WORD zu erhalten")
        SetToolTip(ribbutLayoutPowerPointStandard, "Standard-Layout für PowerPoint")
        SetToolTip(ribbutLayoutReset, "Setzt das Layout auf das zurück, das beim Aufruf des Dialogs gültig war")

        ' The export tab holds the image output commands plus the file name controls.
        SetToolTip(ribtabFileExport, "Befehle und Einstellungen zur Export des Diagramms")
        SetToolTip(ribbutOutputToFile, "Diagramm als Bild in eine Datei speichern (PNG-Format")
        SetToolTip(ribbutOutputToClipboard, "Diagramm als Bild in die Zwischenablage übertragen")
        SetToolTip(ribbutOutputSelectFilename, "Auswahl des Dateinamens, sofern nicht die automatischen Namenserzeugung eingeschaltet ist")
        SetToolTip(ribtxtOutputFilename, "Dateiname der Ausgabedatei")
        SetToolTip(ribchkFilenameSelection, "Ein-/Ausschalten der automatischen Dateinamenerzeugung")

        ' The resolution, width and format toggles form three groups of options for the exported
        ' image.
        SetToolTip(ribtog300dpi, "Einstellung für eine Ausgabe mit 300 dpi")
        SetToolTip(ribtog600dpi, "Einstellung für eine Ausgabe mit 600 dpi")
        SetToolTip(ribtog96dpi, "Einstellung für eine Ausgabe mit 96 dpi")
        SetToolTip(ribtogOutputSize8, "Einstellung für eine Ausgabe mit eine Bildbreite von 8 cm")
        SetToolTip(ribtogOutputSize16, "Einstellung für eine Ausgabe mit eine Bildbreite von 16 cm")
        SetToolTip(ribtogOutputSize24, "Einstellung für eine Ausgabe mit eine Bildbreite von 22 cm")
        SetToolTip(ribtogOutputFormatLandscape, "Einstellung für Querformat")
        SetToolTip(ribtogOutputFormatPortrait, "Einstellung für Hochformat")
        SetToolTip(ribtogOutputFormatSquare, "Einstellung für quadratisches Format")

        ' This call passes a third argument, unlike every other call in this method.
        SetToolTip(ribgrpFile, "Befehle für den Dateinnamen (mit Aufrufmöglichkeit des Dialogs zur Festlegung der Bildungsregeln für den Dateinamen)", "")

        ' The data series controls follow the same editor, image and label pattern as the chart
        ' area colours, applied to area, line and symbol colour.
        SetToolTip(ribbutDataSeriesAreaColor, "Darstellung der Flächenfarbe")
        SetToolTip(ribbutDataSeriesLineColor, "Darstellung der Linienfarbe")
        SetToolTip(ribbutDataSeriesSymbolColor, "Darstellung der Symbolfarbe")
        SetToolTip(ribbutDataSeriesAreaColorEditor, "Ruft den Dialog zur Auswahl der Farbe bei flächigen Darstellungen der Datenreihe auf")
        SetToolTip(ribbutDataSeriesSymbolColorEditor, "Ruft den Dialog zur Auswahl der Farbe des Symbols auf")
        SetToolTip(ribbutDataSeriesLineColorEditor, "Ruft den Dialog zur Auswahl der Farbe der Linie auf")

        SetToolTip(riblblDataSeriesAreaColor, "Name der Flächenfarbe")
        SetToolTip(riblblDataSeriesLineColor, "Name der Linienfarbe")
        SetToolTip(riblblDataSeriesSymbolColor, "Name der Symbolfarbe")
        SetToolTip(ribtogDataSeriesSeriesVisible, "Ein/Ausschalten der Darstellung der Datenreihe")


        ' This combo box selects which series the remaining data series controls edit;
        ' InitializeControl fills it.
        SetToolTip(ribcmbDataSeriesSelect, "Auswahl der Datenreihe, für die die Eigenschaften angezeigt werden und geändert werden können")
        SetToolTip(ribtogViewCurrentSeries, "Ein-/Ausschalten der Animation der gewählten Datenreihe im Diagramm")
        SetToolTip(ribtxtDataSeriesLegendLabel, "Eingabe des Legendeneintrags für die Datenreihe")
        SetToolTip(ribchkDataSeriesLegendVisible, "Ein-/Ausschalten der Legende für die Datenreihe")
        SetToolTip(ribnumDataseriesLineWidth, "Einstellung der Linienbreite der Datenreihe")
        SetToolTip(ribnumDataseriesSymbolsize, "Einstellung der Größe des Symbols für die Datenreihe")
        SetToolTip(ribbutDataSeriesLinePatternEditor, "Ruft den Dialog zur Auswahl des Linienmusters auf")
        SetToolTip(ribcmbDataSeriesSymbol, "Auswahl des Symbols der Datenreihe")

    End Sub

#End Region

#Region "Initialisierung"

    ''' <summary>
    ''' The base initialisation runs first, so everything set below overrides whatever the base form
    ''' already configured on shared members.
    ''' </summary>
    Private Shadows Sub InitializeControl()
        MyBase.InitializeControl()
        ' InternalCall stays True while the combo boxes, series list and numeric ranges are
        ' filled, and is cleared only before the settings are applied to the chart and the
        ' controls refreshed.
        InternalCall = True

        Me.Text = "Ausgabe eines Diagramms"

        ' These size values are set on BMP_Settings, but the logo images are requested with pixel
        ' sizes passed directly.
        Dim BMP_Settings As New Bitmaps.BitmapGenerationSettings(Elribex.Foundation.Basics.Drawing.PredefinedColorThemeNames.Office_Standard)

        panPreview.Visible = False

        ' The large ribbon image is requested at 48 and the small one at 24.
        ribbutLayoutPowerPointElribex.LargeImage = Bitmaps.ElribexLogo.GetDesignedBMP_ElribexLogo(48)
        BMP_Settings.Height = 16
        BMP_Settings.Width = 16
        ribbutLayoutPowerPointElribex.SmallImage = Bitmaps.ElribexLogo.GetDesignedBMP_ElribexLogo(24)

        butPreview.Enabled = True
        butPreview.ImageAlign = ContentAlignment.TopLeft

        ' A new ribbon button is created here and added to the left pane of the application menu,
        ' so the dialog's close entry appears in the ribbon's application menu.
        CloseButton = New C1.Win.Ribbon.RibbonButton
        CloseButton.Text = "Schließen"

        Dim s As New Bitmaps.BitmapGenerationSettings(Elribex.Foundation.Basics.Drawing.PredefinedColorThemeNames.Office_Standard)
        s.Height = 16
        s.Width = 16
        s.FormRotation = 270.0F
        ' The image comes from GetDesignedBMP_CCWithArrow with size 24 and angle 0.0F; the
        ' settings object s, with its rotation, is not passed to it.
        CloseButton.SmallImage = Bitmaps.ElribexLogo.GetDesignedBMP_CCWithArrow(24, 0.0F)
        C1Ribbon1.ApplicationMenu.LeftPaneItems.Add(CloseButton)

        ' Each axis group gets the same ChartAxisTicks enum for major and minor ticks and
        ' ChartAxisTickLabels for label placement, so the three axis tabs offer identical choices.
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMajorTicks, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMinorTicks, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisLabels, GetType(ChartAxisTickLabels), False, False, False, Nothing, Nothing)

        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMajorTicks1, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMinorTicks1, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisLabels1, GetType(ChartAxisTickLabels), False, False, False, Nothing, Nothing)

        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMajorTicks2, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisMinorTicks2, GetType(ChartAxisTicks), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbAxisLabels2, GetType(ChartAxisTickLabels), False, False, False, Nothing, Nothing)

        ' The colour scheme and symbol combo boxes are filled from the ColorGeneration and
        ' SymbolShapeEnum enums.
        RibbonTools.FillComboBoxWithEnum(ribcmbAreaColorGeneration, GetType(ColorGeneration), False, False, False, Nothing, Nothing)
        RibbonTools.FillComboBoxWithEnum(ribcmbDataSeriesSymbol, GetType(SymbolShapeEnum), False, False, False, Nothing, Nothing)

        ' After the series list is refreshed, the first key of CurrentSettings.Series becomes the
        ' current series.
        RefreshSeriesList()
        If CurrentSettings.Series.Count > 0 Then
            CurrentSeriesSettingsIndex = CurrentSettings.Series.Keys.First
        Else
            ' Integer.MinValue marks that no series is selected when the series collection is
            ' empty.
            CurrentSeriesSettingsIndex = Integer.MinValue
        End If

        Dim k As Integer
        Dim Header As String
        ' The selection list is rebuilt only when series exist; with no series, its items are left
        ' untouched.
        If CurrentSettings.Series.Keys.Count > 0 Then
            With ribcmbDataSeriesSelect
                .Items.Clear()
                ' DropDownList prevents free text, so the user can only choose one of the entries
                ' built below.
                .DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
                ' Keys are visited in the order the Series collection yields them, so list order
                ' and the first selection both follow that order.
                For Each k In CurrentSettings.Series.Keys
                    Header = "Datenreihe "
                    ' A negative key marks a series drawn against the second Y axis, and the
                    ' number shown is -k + 1: key -1 shows as "Datenreihe 2 gegen Y2-Achse", key
                    ' -2 as "Datenreihe 3". A key of 0 or above is shown unchanged, for example
                    ' key 3 as "Datenreihe 3 gegen Y-Achse".
                    If k < 0 Then
                        Header &= (-k + 1).ToString & " gegen Y2-Achse Legende: """ & CurrentSettings.Series(k).LegendLabel & """"
                    Else
                        Header &= k.ToString & " gegen Y-Achse Legende: """ & CurrentSettings.Series(k).LegendLabel & """"
                    End If
                    ' The item's Tag stores the raw key, including its sign, so a selected entry
                    ' maps straight back to CurrentSettings.Series without parsing the header
                    ' text.
                    .Items.Add(Header).Tag = k
                Next
            End With
            ' The first key is assigned again here once the list exists, so the current index
            ' matches the list's first entry.
            CurrentSeriesSettingsIndex = CurrentSettings.Series.Keys.First
        Else
            CurrentSeriesSettingsIndex = Integer.MinValue
        End If
        ' The numeric fields accept the full Decimal range, so any axis limit can be entered
        ' without being clamped by the control.
        With ribnumAxisMax
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            ' The step is one tenth of the current axis span: with Min 0 and Max 50 each step
            ' moves the value by 5. If Max equals Min, the step is zero.
            .Increment = CDec((CurrentSettings.Axes.AxesSetting("X").Max - CurrentSettings.Axes.AxesSetting("X").Min) / 10)
        End With
        With ribnumAxisMin
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            .Increment = CDec((CurrentSettings.Axes.AxesSetting("X").Max - CurrentSettings.Axes.AxesSetting("X").Min) / 10)
        End With
        ' The fields with suffix 1 take their step from the "Y" axis span, using the same
        ' one-tenth rule.
        With ribnumAxisMax1
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            .Increment = CDec((CurrentSettings.Axes.AxesSetting("Y").Max - CurrentSettings.Axes.AxesSetting("Y").Min) / 10)
        End With
        With ribnumAxisMin1
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            .Increment = CDec((CurrentSettings.Axes.AxesSetting("Y").Max - CurrentSettings.Axes.AxesSetting("Y").Min) / 10)
        End With

        ' The fields with suffix 2 take their step from the span of AxesSetting(Y2), using the
        ' same one-tenth rule.
        With ribnumAxisMax2
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            .Increment = CDec((CurrentSettings.Axes.AxesSetting(Y2).Max - CurrentSettings.Axes.AxesSetting(Y2).Min) / 10)
        End With
        With ribnumAxisMin2
            .Minimum = Decimal.MinValue
            .Maximum = Decimal.MaxValue
            .Increment = CDec((CurrentSettings.Axes.AxesSetting(Y2).Max - CurrentSettings.Axes.AxesSetting(Y2).Min) / 10)
        End With

        ' The flag is cleared before the next calls, so applying the settings and refreshing the
        ' controls run with InternalCall False.
        InternalCall = False
        ' CurrentSettings is pushed to the chart only after all controls and the series selection
        ' are prepared.
        ApplySettingsToChart(CurrentSettings)
        ' The dialog opens on the layout tab, not on the first axis tab.
        Ribbon.SelectedTab = ribtabLayout

        ' The refresh comes last, after the chart has received the settings, so the controls show
        ' the values of the finished setup.
        RefreshControls()
    End Sub

#End Region


End Class
