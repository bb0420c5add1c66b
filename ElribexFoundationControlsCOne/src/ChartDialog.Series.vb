' Edits, highlights and exports the data series of the dialog's chart from the ribbon controls.
' Picking a series in the selection combo sets three shared fields: CurrentSeriesSettingsIndex,
' CurrentSeriesIndex and CurrentChartGroup. The timer tick and every editing handler then read
' those fields, so the selection handler has to run before any of them. Each editor writes one
' property into CurrentSettings.Series, sets SeriesChanged, and pushes the settings back to
' chtChart through ApplySettingsToChart or ApplySettigsForSeries; all of these editors return at
' once while InternalCall is set. The two shared export methods turn series values into
' tab-separated clipboard text, and the whole-group export falls back to the single-series one
' when the data is too large.
Imports C1.Win.C1Chart

Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm


#Region "Unterfomularbeiten"

    ''' <summary>
    ''' This handles MouseLeave of chtChart, so leaving the chart stops the
    ''' pulse.
    ''' </summary>
    Private Sub chtChart_MouseLeave(sender As Object, e As EventArgs) Handles chtChart.MouseLeave
        Me.StopCurrentSeriesAnimation()
    End Sub

    ''' <summary>
    ''' Makes the selected series pulse by raising its line thickness and symbol size together on
    ''' each tick. The series is found through CurrentChartGroup and CurrentSeriesIndex, so those
    ''' must point at an existing series while the timer runs.
    ''' </summary>
    Private Sub timSeriesShow_Tick(sender As Object, e As EventArgs) Handles timSeriesShow.Tick

        CurrentSeriesAnimationWidth = CurrentSeriesAnimationWidth + 1
        ' Wraps the width so it cycles within 2 to 5: starting from 2, successive ticks give 3, 4,
        ' 5, then 6 is reset to 2, and the cycle repeats.
        If CurrentSeriesAnimationWidth > 5 Then CurrentSeriesAnimationWidth = 2

        Me.chtChart.ChartGroups(CurrentChartGroup).ChartData.SeriesList(CurrentSeriesIndex).LineStyle.Thickness = CurrentSeriesAnimationWidth
        Me.chtChart.ChartGroups(CurrentChartGroup).ChartData.SeriesList(CurrentSeriesIndex).SymbolStyle.Size = CurrentSeriesAnimationWidth

        ' Refresh forces a repaint on every tick, so each width step is visible and not merged
        ' with later invalidations.
        Me.chtChart.Refresh()
    End Sub

    'Die Animation der Serie starten und beenden
    Private Sub ribtogViewCurrentSeries_Click(sender As Object, e As EventArgs) Handles ribtogViewCurrentSeries.Click
        ' Stores the toggle's pressed state in CurrentSeriesAnimate and lets RefreshControls bring
        ' the rest of the dialog in line with it.
        CurrentSeriesAnimate = Me.ribtogViewCurrentSeries.Pressed
        RefreshControls()
    End Sub

    'Die Eigenschaften der Serie anzeigen und die Serie animieren.
    Private Sub ribcmbDataSeriesSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbDataSeriesSelect.SelectedIndexChanged
        ' Returns while InternalCall is set, so filling the combo from code neither changes the
        ' selected series nor restarts the pulse.
        If Me.InternalCall Then Exit Sub
        ' The item's Tag holds an index into CurrentSettings.Series, not into the chart; the chart
        ' series index and the chart group are read from that settings entry, which keeps all
        ' three fields describing the same series.
        CurrentSeriesSettingsIndex = CInt(Me.ribcmbDataSeriesSelect.SelectedItem.Tag)
        CurrentSeriesIndex = Me.CurrentSettings.Series(CurrentSeriesSettingsIndex).SeriesIndex
        CurrentChartGroup = Me.CurrentSettings.Series(CurrentSeriesSettingsIndex).ChartGroup

        ' Stopping before starting ends any pulse on the previously selected series before the
        ' newly selected one is animated.
        StopCurrentSeriesAnimation()
        StartCurrentSeriesAnimation()
        RefreshControls()
    End Sub
#End Region

#Region "Reihenübergreifende Einstellungen"
    ''' <summary>
    ''' Fires on every keystroke, so the settings and the whole chart are updated once per typed
    ''' character.
    ''' </summary>
    Private Sub ribtxtDataSeriesLegendLabel_TextChanged(sender As Object, e As EventArgs) Handles ribtxtDataSeriesLegendLabel.TextChanged
        If Me.InternalCall Then Exit Sub

        ' The text goes into the settings entry chosen by CurrentSeriesSettingsIndex; the chart
        ' only shows it after ApplySettingsToChart below.
        Me.CurrentSettings.Series(CurrentSeriesSettingsIndex).LegendLabel = ribtxtDataSeriesLegendLabel.Text
        Me.SeriesChanged = True
        ApplySettingsToChart(Me.CurrentSettings)
    End Sub

    'Die Farben für Linie, Symbol und Füllfarbe über die Farbauswahl einstellen
    Private Sub ribbutDataSeriesLineColorEditor_Click(sender As Object, e As EventArgs) Handles ribbutDataSeriesLineColorEditor.Click
        If Me.InternalCall Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            ' The colour dialog starts with the current line colour. Its Color is read back
            ' without checking the ShowDialog result, so the series always takes whatever colour
            ' the editor holds when it closes.
            Dim kce As New Editors.KnownColorEditor(Nothing, "", False)
            kce.Color = .LineColor
            kce.ShowDialog()
            .LineColor = kce.Color
            ' Disposed only after its Color has been copied into the settings.
            kce.Dispose()

            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the line colour handler, applied to the symbol colour of the selected
    ''' settings entry.
    ''' </summary>
    Private Sub ribbutDataSeriesSymbolColorEditor_Click(sender As Object, e As EventArgs) Handles ribbutDataSeriesSymbolColorEditor.Click
        If Me.InternalCall Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            Dim kce As New Editors.KnownColorEditor(Nothing, "", False)
            kce.Color = .SymbolColor
            kce.ShowDialog()
            .SymbolColor = kce.Color
            kce.Dispose()

            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' Same pattern again, applied to the fill colour used for areas.
    ''' </summary>
    Private Sub ribbutDataSeriesAreaColorEditor_Click(sender As Object, e As EventArgs) Handles ribbutDataSeriesAreaColorEditor.Click
        If Me.InternalCall Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            Dim kce As New Editors.KnownColorEditor(Nothing, "", False)
            kce.Color = .AreaColor
            kce.ShowDialog()
            .AreaColor = kce.Color
            kce.Dispose()

            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' Unlike the colour and style editors, the two visibility handlers reapply the settings
    ''' through ApplySettigsForSeries rather than ApplySettingsToChart.
    ''' </summary>
    Private Sub ribchkDataSeriesLegendVisible_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkDataSeriesLegendVisible.CheckedChanged
        If Me.InternalCall Then Exit Sub
        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            .LegendVisible = Me.ribchkDataSeriesLegendVisible.Checked
            Me.SeriesChanged = True
            ApplySettigsForSeries(CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' Uses PressedChanged, so the series visibility follows the toggle state whether it changes by
    ''' click or otherwise.
    ''' </summary>
    Private Sub ribtogDataSeriesSeriesVisible_PressedChanged(sender As Object, e As EventArgs) Handles ribtogDataSeriesSeriesVisible.PressedChanged
        If Me.InternalCall Then Exit Sub
        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            .Visible = Me.ribtogDataSeriesSeriesVisible.Pressed
            Me.SeriesChanged = True
            ApplySettigsForSeries(CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' The dash editor is built from the current LineStyle, and its SelectedItem is taken without
    ''' checking how the dialog was closed.
    ''' </summary>
    Private Sub ribbutDataSeriesLinePatternEditor_Click(sender As Object, e As EventArgs) Handles ribbutDataSeriesLinePatternEditor.Click
        If Me.InternalCall Then Exit Sub
        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            Dim lde As New Editors.LineDashEditor(.LineStyle)
            lde.ShowDialog()
            .LineStyle = lde.SelectedItem

            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

    ''' <summary>
    ''' Besides the InternalCall guard, this handler and the next two also return when
    ''' CurrentSettings or its Series list is Nothing.
    ''' </summary>
    Private Sub ribnumDataseriesSymbolSize_Changed(sender As Object, e As EventArgs) Handles ribnumDataseriesSymbolsize.ValueChanged
        If InternalCall Then Exit Sub
        If Me.CurrentSettings Is Nothing Then Exit Sub
        If Me.CurrentSettings.Series Is Nothing Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            ' CInt rounds the numeric value to the nearest integer, with halves going to the even
            ' number, so 2.5 becomes 2 and 3.5 becomes 4.
            .SymbolSize = CInt(Me.ribnumDataseriesSymbolsize.Value)
            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub
    ''' <summary>
    ''' Mirrors the symbol size handler, but writes LineWidth; the pulse animation sets thickness
    ''' directly on the chart and does not touch this setting.
    ''' </summary>
    Private Sub ribnumDataseriesLineWidthSize_Changed(sender As Object, e As EventArgs) Handles ribnumDataseriesLineWidth.ValueChanged
        If InternalCall Then Exit Sub
        If Me.CurrentSettings Is Nothing Then Exit Sub
        If Me.CurrentSettings.Series Is Nothing Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            .LineWidth = CInt(Me.ribnumDataseriesLineWidth.Value)

            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

    Private Sub ribcmbDataSeriesSymbol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbDataSeriesSymbol.SelectedIndexChanged
        If Me.InternalCall Then Exit Sub
        If Me.CurrentSettings Is Nothing Then Exit Sub
        If Me.CurrentSettings.Series Is Nothing Then Exit Sub

        With Me.CurrentSettings.Series(CurrentSeriesSettingsIndex)
            ' The combo position is cast directly to SymbolShapeEnum, so the combo's items must
            ' follow the enum's numeric order; for example, item 3 maps to the enum member whose
            ' value is 3.
            .SymbolShape = CType(ribcmbDataSeriesSymbol.SelectedIndex, C1.Win.C1Chart.SymbolShapeEnum)
            Me.SeriesChanged = True
            Me.ApplySettingsToChart(Me.CurrentSettings)
        End With
    End Sub

#End Region


#Region "Layout"

    ''' <summary>
    ''' Passes chtChart and OriginalChart to ChartTools.DeepCopyOfChart; the argument order decides
    ''' which of the two charts is overwritten.
    ''' </summary>
    Private Sub ribbutLayoutApplyToOriginal_Click(sender As Object, e As EventArgs) Handles ribbutLayoutApplyToOriginal.Click
        ChartTools.DeepCopyOfChart(Me.chtChart, OriginalChart)
    End Sub


    Private Sub ribbutLayoutAnnotiations_Click(sender As Object, e As EventArgs) Handles ribbutLayoutAnnotiations.Click
        ' Opened modally, so RefreshControls runs only after the annotations dialog has closed and
        ' its changes to chtChart are in place.
        Dim ca As New ChartAnnotiations(Me.chtChart)
        ca.ShowDialog()
        RefreshControls()
    End Sub

#End Region

#Region "Datenreihe beschriften"

#End Region

#Region "Datenreihe Kopieren/Exportieren"

    'Funktion zur Datengewinnung der Daten einer Serie im Format "StringX; StringY; StringY1 etc."
    Public Shared Sub ExportDataseries(Chart As C1Chart, Datagroup As Integer, DataSeries As Integer)
        ' Uses the German culture but forces a comma decimal separator and no group separator, so
        ' 1234.5 is written as "1234,5" with no thousands mark that a spreadsheet could misread.
        Dim Culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("de-DE", True)
        Culture.NumberFormat.NumberDecimalSeparator = ","
        Culture.NumberFormat.NumberGroupSeparator = ""
        Dim Provider As IFormatProvider = Culture

        Dim CopieText As String = ""

        ' NL is the tab that separates cells; NN is five tabs, which fill one empty five-column
        ' block; QB ends a row; QBString is the text written for a missing value.
        Dim NL As String = vbTab
        Dim NN As String = NL & NL & NL & NL & NL
        Dim QB As String = vbNewLine
        Dim QBString As String = ""

        ' Only chart groups 0 and 1 are handled; a Nothing chart or any other group number leaves
        ' the clipboard untouched.
        If Not Chart Is Nothing AndAlso (Datagroup = 0 Or Datagroup = 1) Then
            Dim SerieList As ChartDataSeriesCollection = Chart.ChartGroups(Datagroup).ChartData.SeriesList

            ' A series index at or beyond the list's count also does nothing.
            If DataSeries < SerieList.Count Then

                Dim CounterY As Integer = -1
                Dim NothingEntry As Boolean = True
                Dim SingleValue As Single = Single.NaN


                'Die Überschrift Zusammenstellen
                If Datagroup = 0 Then
                    ' Group 0 is labelled as the left Y axis and group 1 as the right one.
                    CopieText = "Datenreihe " & DataSeries.ToString & " gegen die linke Y-Achse"
                Else
                    CopieText = "Datenreihe " & DataSeries.ToString & " gegen die rechte Y-Achse"
                End If
                CopieText = CopieText & QB

                Dim DS As ChartDataSeries = SerieList(DataSeries)

                ' Metadata row: series number, label, tooltip, legend tooltip and the line
                ' colour's ToString, each followed by a tab.
                CopieText = CopieText & "Reihe " & DataSeries.ToString & NL & DS.Label & NL & DS.TooltipText & NL & DS.TooltipTextLegend & NL & DS.LineStyle.Color.ToString & NL

                CopieText = CopieText & QB


                'Zeilenweise die "Header" der Wertereihen addieren
                CopieText = CopieText & "X" & NL & "Y" & NL & "Y1" & NL & Y2 & NL & "Y3" & NL

                CopieText = CopieText & QB

                'Zeilen mit Werte fortlaufend ergänzen
                CounterY = -1
                ' Writes one row per data index. Once CounterY reaches DS.Length, NothingEntry
                ' stays True, a row of five tabs is written, and the loop ends. A series of length
                ' 3 therefore gives rows 0, 1 and 2 followed by one blank row.
                Do
                    NothingEntry = True

                    CounterY = CounterY + 1

                    If CounterY < DS.Length Then
                        'in dieser Zeile sind desjenigen X,Y Werte vorhanden
                        NothingEntry = False

                        ' When an array is Nothing, its cell stays empty but the tab after it is
                        ' still written, so the X, Y, Y1, Y2 and Y3 columns stay aligned.
                        If Not DS.X Is Nothing Then
                            SingleValue = DS.X(CounterY)
                            ' NaN and the two Single extremes are treated as missing and written
                            ' as empty cells, not as numbers.
                            If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                CopieText = CopieText & QBString
                            Else
                                CopieText = CopieText & SingleValue.ToString(Provider)
                            End If
                        End If
                        CopieText = CopieText & NL
                        If Not DS.Y Is Nothing Then
                            SingleValue = DS.Y(CounterY)
                            If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                CopieText = CopieText & QBString
                            Else
                                CopieText = CopieText & SingleValue.ToString(Provider)
                            End If
                        End If
                        CopieText = CopieText & NL

                        If Not DS.Y1 Is Nothing Then
                            SingleValue = DS.Y1(CounterY)
                            If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                CopieText = CopieText & QBString
                            Else
                                CopieText = CopieText & SingleValue.ToString(Provider)
                            End If
                        End If
                        CopieText = CopieText & NL

                        If Not DS.Y2 Is Nothing Then
                            SingleValue = DS.Y2(CounterY)
                            If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                CopieText = CopieText & QBString
                            Else
                                CopieText = CopieText & SingleValue.ToString(Provider)
                            End If
                        End If
                        CopieText = CopieText & NL

                        If Not DS.Y3 Is Nothing Then
                            SingleValue = DS.Y3(CounterY)
                            If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                CopieText = CopieText & QBString
                            Else
                                CopieText = CopieText & SingleValue.ToString(Provider)
                            End If
                        End If
                        CopieText = CopieText & NL

                    Else
                        CopieText = CopieText & NN
                    End If
                    CopieText = CopieText & QB


                Loop Until NothingEntry

                ' The clipboard is cleared and then filled only after the whole text has been
                ' built, so nothing is copied if building the text fails part-way.
                System.Windows.Forms.Clipboard.Clear()
                System.Windows.Forms.Clipboard.SetText(CopieText)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports every series of one chart group side by side: each series gets its own five-column
    ''' block in every row.
    ''' </summary>
    Public Shared Sub ExportAllDataseries(Chart As C1Chart, Datagroup As Integer)
        Dim Culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("de-DE", True)
        Culture.NumberFormat.NumberDecimalSeparator = ","
        Culture.NumberFormat.NumberGroupSeparator = ""
        Dim Provider As IFormatProvider = Culture

        Dim CopieText As String = ""

        Dim NL As String = vbTab
        Dim NN As String = NL & NL & NL & NL & NL
        Dim QB As String = vbNewLine
        Dim QBString As String = ""

        Dim MResult As MsgBoxResult = MsgBoxResult.Cancel

        If Not Chart Is Nothing AndAlso (Datagroup = 0 Or Datagroup = 1) Then
            Dim SerieList As ChartDataSeriesCollection = Chart.ChartGroups(Datagroup).ChartData.SeriesList

            Dim CounterY As Integer = -1
            Dim NothingEntry As Boolean = True
            Dim SingleValue As Single = Single.NaN

            CopieText = ""

            ' This explanatory text is shown only as the details of the confirmation box;
            ' CopieText is reset before the data is built.
            CopieText = "Der Export der Datenreihen erfolgt mit dem 'Tabulator' als Trennzeichen. Die in der Zwischenablage bereitgestellten Daten können deshalb direkt in eine Tabelle (z. B. EXCEL) eingefügt werden." & QB & QB

            CopieText = CopieText & "Für jede Datenreihe werden die Spalten 'X' (X-Werte), 'Y' (Y-Werte), 'Y1', 'Y2', 'Y3' (Werte, die abhängig von der Art der Darstellung unterschiedliche Bedeutung haben, z. B. Fehlerbalken)" & QB & QB
            CopieText = CopieText & "Für jede Datenreihe wird über den Spalten die Nummer der Reihe, ihr Legendeneintrag, der 'Tooltip' und der 'Tooltip der Legende' sowie die Linienfarbe angegeben."

            MResult = ccMSGBox.MSGBox("Der Export der Datenreihen kann beginnen. Unter den 'Details' können weitere Informationen eingesehen werden.", MsgBoxStyle.OkCancel, "Export von Datenreihen eines Diagramms", CopieText, "", Nothing)
            ' Any answer other than OK ends the export before the clipboard is touched.
            If Not MResult = MsgBoxResult.Ok Then Exit Sub

            Dim Counter As Long = 0

            ' Estimates the number of cells as five per X value across all series. For example,
            ' three series of 10,000 points give 150,000, which is above the limit and leads to
            ' the one-by-one export below.
            For Each DS As ChartDataSeries In SerieList
                Counter = Counter + (DS.X.Count * 5)
            Next

            If Counter < 100000 Then 'Dass größte Problem ist das platzen der Zwischenablage!
                CopieText = ""

                'Die Überschrift Zusammenstellen
                If Datagroup = 0 Then
                    CopieText = "Datenreihen gegen die linke Y-Achse"
                Else
                    CopieText = "Datenreihen gegen die rechte Y-Achse"
                End If
                CopieText = CopieText & QB

                ' The metadata of all series goes into one row, with each series numbered by its
                ' position in the list.
                For Each DS As ChartDataSeries In SerieList
                    CopieText = CopieText & "Reihe " & SerieList.IndexOf(DS).ToString & NL & DS.Label & NL & DS.TooltipText & NL & DS.TooltipTextLegend & NL & DS.LineStyle.Color.ToString & NL
                Next

                CopieText = CopieText & QB


                'Zeilenweise die "Header" der Wertereihen addieren
                For Each DS As ChartDataSeries In SerieList
                    CopieText = CopieText & "X" & NL & "Y" & NL & "Y1" & NL & Y2 & NL & "Y3" & NL
                Next


                CopieText = CopieText & QB

                'Zeilen mit Werte fortlaufend ergänzen
                CounterY = -1
                ' Each pass writes one row holding one five-cell block per series, and a series
                ' that has run out gets five tabs instead. The loop stops at the first index where
                ' no series has a value, and that row is still written as tabs only. With series
                ' lengths 2 and 4, rows 0 to 3 are written (the first series is padded in rows 2
                ' and 3), followed by one empty row.
                Do
                    NothingEntry = True

                    CounterY = CounterY + 1
                    For Each DS As ChartDataSeries In SerieList
                        If CounterY < DS.Length Then
                            'in dieser Zeile sind desjenigen X,Y Werte vorhanden
                            NothingEntry = False

                            If Not DS.X Is Nothing Then
                                SingleValue = DS.X(CounterY)
                                If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                    CopieText = CopieText & QBString
                                Else
                                    CopieText = CopieText & SingleValue.ToString(Provider)
                                End If
                            End If
                            CopieText = CopieText & NL
                            If Not DS.Y Is Nothing Then
                                SingleValue = DS.Y(CounterY)
                                If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                    CopieText = CopieText & QBString
                                Else
                                    CopieText = CopieText & SingleValue.ToString(Provider)
                                End If
                            End If
                            CopieText = CopieText & NL

                            If Not DS.Y1 Is Nothing Then
                                SingleValue = DS.Y1(CounterY)
                                If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                    CopieText = CopieText & QBString
                                Else
                                    CopieText = CopieText & SingleValue.ToString(Provider)
                                End If
                            End If
                            CopieText = CopieText & NL

                            If Not DS.Y2 Is Nothing Then
                                SingleValue = DS.Y2(CounterY)
                                If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                    CopieText = CopieText & QBString
                                Else
                                    CopieText = CopieText & SingleValue.ToString(Provider)
                                End If
                            End If
                            CopieText = CopieText & NL

                            If Not DS.Y3 Is Nothing Then
                                SingleValue = DS.Y3(CounterY)
                                If Single.IsNaN(SingleValue) OrElse SingleValue = Single.MaxValue OrElse SingleValue = Single.MinValue Then
                                    CopieText = CopieText & QBString
                                Else
                                    CopieText = CopieText & SingleValue.ToString(Provider)
                                End If
                            End If
                            CopieText = CopieText & NL

                        Else
                            CopieText = CopieText & NN
                        End If
                    Next
                    CopieText = CopieText & QB
                Loop Until NothingEntry

                System.Windows.Forms.Clipboard.Clear()
                System.Windows.Forms.Clipboard.SetText(CopieText)
            Else
                ' When the estimate is too large, the user may export the series one after
                ' another. Each call overwrites the clipboard, so every series has to be pasted
                ' before answering the next prompt.
                MResult = ccMSGBox.MSGBox("Das Diagramm enthält zu viele Daten, um sie gemeinsam zu exportieren! " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Sollen die Datenreihen nacheinander exportiert werden?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Nothing, "", "", Nothing)
                If MResult = MsgBoxResult.Yes Then
                    For i = 0 To SerieList.Count - 1
                        ExportDataseries(Chart, Datagroup, i)
                        MResult = ccMSGBox.MSGBox("Die Datenreihe " & i.ToString & _
                                         " wurde in die Zwischenablage kopiert." & Chr(13) & Chr(10) & _
                                         Chr(13) & Chr(10) & "Soll die nächste Datenreihe kopiert werden?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing, "", "", Nothing)
                        ' No or Cancel stops the sequence; after the last series the question is
                        ' still asked, but the loop ends anyway.
                        If MResult = MsgBoxResult.No Or MResult = MsgBoxResult.Cancel Then Exit For
                    Next
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opened without blocking, so this handler returns at once and, unlike the layout button, does
    ''' not call RefreshControls afterwards.
    ''' </summary>
    Private Sub ribbutAnnotations_Click(sender As Object, e As EventArgs) Handles ribbutAnnotations.Click
        Dim CA As New ChartAnnotiations(Me.chtChart)
        CA.Show()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef Message As System.Windows.Forms.Message, KeyData As Keys) As Boolean
        ' Every command key goes to ProcessSpecialKeys, and its result alone decides whether the
        ' key counts as handled, because the base ProcessCmdKey is not called here.
        Return ProcessSpecialKeys(Message, KeyData)
    End Function

    Private Sub PreviewVisible(sender As Object, e As EventArgs) Handles ribchkShowPreview.CheckedChanged
        ' The preview panel's visibility follows the check box directly, with no other state
        ' changed.
        Me.panPreview.Visible = Me.ribchkShowPreview.Checked
    End Sub

#Region "Settings"

    ''' <summary>
    ''' Groups an input panel, a help HTML string and a ribbon tab. The panel starts as Nothing, the
    ''' help text as an empty string, and the tab has no explicit default.
    ''' </summary>
    Private Class View
        Public Property panInputPanelControl As C1.Win.C1InputPanel.C1InputPanel = Nothing
        Public Property HelpHTML As String = ""
        Public Property RibbonTab As C1.Win.Ribbon.RibbonTab
    End Class


#End Region

End Class
