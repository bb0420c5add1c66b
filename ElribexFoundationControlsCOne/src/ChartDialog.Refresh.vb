' Keeps the chart dialog's ribbon, a ChartSettings object and a C1Chart in step in both
' directions. ReadSettingsFromChart and AddSeriesProperties build a fresh ChartSettings from a
' chart's axes, plot area, legend, titles and series. The ApplySettingsToChart family writes a
' settings object back onto chtChart, one section per Changed flag. RefreshControls copies
' CurrentSettings into every ribbon control while InternalCall is set. The ribbon event handlers
' check that flag and ignore changes made during the refresh; otherwise they copy the controls
' back into CurrentSettings and call ApplySettingsToChart. Series are stored under integer keys
' whose sign gives the chart group: keys from 0 up belong to group 0, keys from -1 down to group
' 1.
Option Strict Off
Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Drawing
Imports C1.Win.C1Chart
Imports C1.Win.Ribbon
Partial Public Class ChartDialog
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Pushes every value of CurrentSettings into the ribbon after the base refresh has run.
    ''' ApplySettingsToChart calls it after each change, so the ribbon always reflects the settings
    ''' that were just applied.
    ''' </summary>
    Private Shadows Sub RefreshControls()
        ' The base refresh runs first, and only then is InternalCall raised, so the base class
        ' does its part before this method takes over.
        MyBase.RefreshControls()
        'Preparign data for refreshing controls to show the current settigns
        InternalCall = True
        'Preparing the data for refreshing the Ribbon "Ribbon" for X-Axis
        Dim _xAxisSetting As ChartAxisSettings = CurrentSettings.Axes.AxesSetting.Item("X")
        Me.ribtogAxesVisible.Pressed = _xAxisSetting.Visible
        Me.ribtogAxisTitleVisible.Pressed = _xAxisSetting.TextVisible
        ' The numeric ribbon boxes take Decimal values, so every float or double setting is
        ' converted with CDec on the way in. The handlers convert back with CSng or CDbl.
        Me.ribnumAxisFontSize.Value = CDec(_xAxisSetting.TitelFontsize)
        Me.ribcolAxis.Color = _xAxisSetting.TitelFontcolor
        Me.ribfonAxisFont.Text = _xAxisSetting.TitelFontname
        Me.ribtxtAxisText.Text = _xAxisSetting.Titel
        ' The combo position is the enum's integer value, so each combo's item order must match
        ' the declaration order of ChartAxisTicks and ChartAxisTickLabels. The handlers cast
        ' SelectedIndex back with the same assumption.
        Me.ribcmbAxisMajorTicks.SelectedIndex = CInt(_xAxisSetting.MajorTicks)
        Me.ribcmbAxisMinorTicks.SelectedIndex = CInt(_xAxisSetting.MinorTicks)
        Me.ribchkAxisGridMajorVisible.Checked = _xAxisSetting.MajorTicksVisible
        Me.ribchkAxisGridMinorVisible.Checked = _xAxisSetting.MinorTicksVisible
        Me.ribnumAxisMax.Value = CDec(_xAxisSetting.Max)
        Me.ribnumAxisMin.Value = CDec(_xAxisSetting.Min)
        Me.ribcolAxisMajorGrid.Color = _xAxisSetting.MajorGridcolor
        Me.ribcolAxisMinorGrid.Color = _xAxisSetting.MinorGridcolor
        Me.ribcmbAxisLabels.SelectedIndex = CInt(_xAxisSetting.TickLabels)
        _xAxisSetting = Nothing
        'Preparing the data for refreshing the Ribbon "Ribbon" for Y-Axis
        Dim _yAxisSetting As ChartAxisSettings = CurrentSettings.Axes.AxesSetting.Item("Y")
        ' The Y axis uses the controls with suffix 1 and the Y2 axis those with suffix 2. Each
        ' block mirrors the X block field for field, matching the three change handlers at the end
        ' of the file.
        Me.ribtogAxesVisible1.Pressed = _yAxisSetting.Visible
        Me.ribtogAxisTitleVisible1.Pressed = _yAxisSetting.TextVisible
        Me.ribnumAxisFontSize1.Value = CDec(_yAxisSetting.TitelFontsize)
        Me.ribcolAxis1.Color = _yAxisSetting.TitelFontcolor
        Me.ribfonAxisFont1.Text = _yAxisSetting.TitelFontname
        Me.ribtxtAxisText1.Text = _yAxisSetting.Titel
        Me.ribcmbAxisMajorTicks1.SelectedIndex = CInt(_yAxisSetting.MajorTicks)
        Me.ribcmbAxisMinorTicks1.SelectedIndex = CInt(_yAxisSetting.MinorTicks)
        Me.ribchkAxisGridMajorVisible1.Checked = _yAxisSetting.MajorTicksVisible
        Me.ribchkAxisGridMinorVisible1.Checked = _yAxisSetting.MinorTicksVisible
        Me.ribnumAxisMax1.Value = CDec(_yAxisSetting.Max)
        Me.ribnumAxisMin1.Value = CDec(_yAxisSetting.Min)
        Me.ribcolAxisMajorGrid1.Color = _yAxisSetting.MajorGridcolor
        Me.ribcolAxisMinorGrid1.Color = _yAxisSetting.MinorGridcolor
        Me.ribcmbAxisLabels1.SelectedIndex = CInt(_yAxisSetting.TickLabels)
        _yAxisSetting = Nothing
        'Preparing the data for refreshing the Ribbon "Ribbon" for Y2-Axis
        Dim _y2AxisSetting As ChartAxisSettings = CurrentSettings.Axes.AxesSetting.Item(Y2)
        Me.ribtogAxesVisible2.Pressed = _y2AxisSetting.Visible
        Me.ribtogAxisTitleVisible2.Pressed = _y2AxisSetting.TextVisible
        Me.ribnumAxisFontSize2.Value = CDec(_y2AxisSetting.TitelFontsize)
        Me.ribcolAxis2.Color = _y2AxisSetting.TitelFontcolor
        Me.ribfonAxisFont2.Text = _y2AxisSetting.TitelFontname
        Me.ribtxtAxisText2.Text = _y2AxisSetting.Titel
        Me.ribcmbAxisMajorTicks2.SelectedIndex = CInt(_y2AxisSetting.MajorTicks)
        Me.ribcmbAxisMinorTicks2.SelectedIndex = CInt(_y2AxisSetting.MinorTicks)
        Me.ribchkAxisGridMajorVisible2.Checked = _y2AxisSetting.MajorTicksVisible
        Me.ribchkAxisGridMinorVisible2.Checked = _y2AxisSetting.MinorTicksVisible
        Me.ribnumAxisMax2.Value = CDec(_y2AxisSetting.Max)
        Me.ribnumAxisMin2.Value = CDec(_y2AxisSetting.Min)
        Me.ribcolAxisMajorGrid2.Color = _y2AxisSetting.MajorGridcolor
        Me.ribcolAxisMinorGrid2.Color = _y2AxisSetting.MinorGridcolor
        Me.ribcmbAxisLabels2.SelectedIndex = CInt(_y2AxisSetting.TickLabels)
        _y2AxisSetting = Nothing

        Dim _areaSettings As ChartAreaSettings = CurrentSettings.Area
        Me.ribchkAreaBoxed.Checked = _areaSettings.Boxed
        Me.ribchkAreaApplyHatch.Checked = _areaSettings.ApplyHatching
        Me.ribtogAreaPlotAreaVisible.Pressed = _areaSettings.PlotAreaVisible
        ' The hatch preview is drawn with MyBase.BackgroundColor and the final argument True. The
        ' three colour swatches below use a style cast from 0 and False instead, so they show
        ' plain colour only.
        CType(Me.ribbutAreaHatchPicture, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(_areaSettings.HatchStyle, MyBase.BackgroundColor, 16, 16, True)
        CType(Me.ribbutAreaBackColorImage, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _areaSettings.Backcolor, 16, 16, False)
        CType(Me.ribbutAreaBackColor2Image, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _areaSettings.Backcolor2, 16, 16, False)
        CType(Me.ribbutAreaForeColorImage, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _areaSettings.Forecolor, 16, 16, False)
        ' The labels beside the swatches show a colour name from RGBColor.FindNameOfColor rather
        ' than a numeric value.
        Me.riblblAreaForeColor.Text = RGBColor.FindNameOfColor(_areaSettings.Forecolor, False)
        Me.riblblAreaBackColor.Text = RGBColor.FindNameOfColor(_areaSettings.Backcolor, False)
        Me.riblblAreaBack2Color.Text = RGBColor.FindNameOfColor(_areaSettings.Backcolor2, False)
        Me.ribcmbAreaColorGeneration.SelectedIndex = CInt(_areaSettings.ColorGeneration)
        ' Only the toggle matching the stored compass is pressed; the other three are not touched
        ' here. A compass value outside these four cases leaves all legend toggles as they were.
        Select Case _areaSettings.LegendCompass
            Case CompassEnum.North
                Me.ribtogLegendTop.Pressed = True
            Case CompassEnum.South
                Me.ribtogLegendBottom.Pressed = True
            Case CompassEnum.West
                Me.ribtogLegendLeft.Pressed = True
            Case CompassEnum.East
                Me.ribtogLegendRight.Pressed = True
        End Select
        Me.ribtogLegendReversed.Pressed = _areaSettings.LegendReversed
        Me.ribcolLegend.Color = _areaSettings.LegendStyle.Fontcolor
        Me.ribfonLegend.Text = _areaSettings.LegendStyle.Fontname
        Me.ribnumLegendFontSize.Value = CDec(_areaSettings.LegendStyle.Fontsize)
        _areaSettings = Nothing

        Dim _diagrammSettings As ChartDiagramSettings = CurrentSettings.Diagram
        CType(Me.ribbutDiagramBackcolor, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _diagrammSettings.BackColor, 16, 16, False)
        Me.riblblDiagramBackcolor.Text = RGBColor.FindNameOfColor(_diagrammSettings.BackColor, False)
        Me.ribfonFooter.Text = _diagrammSettings.FooterStyle.Fontname
        Me.ribnumFooterFontSize.Value = CDec(_diagrammSettings.FooterStyle.Fontsize)
        Me.ribcolFooter.Color = _diagrammSettings.FooterStyle.Fontcolor
        Me.ribtxtFooter.Text = _diagrammSettings.FooterText
        Me.ribtogFooterVisible.Pressed = _diagrammSettings.FooterVisible
        Me.ribfonHeader.Text = _diagrammSettings.HeaderStyle.Fontname
        Me.ribnumHeaderFontSize.Value = CDec(_diagrammSettings.HeaderStyle.Fontsize)
        Me.ribcolHeader.Color = _diagrammSettings.HeaderStyle.Fontcolor
        Me.ribtxtHeader.Text = _diagrammSettings.HeaderText
        Me.ribtogHeaderVisible.Pressed = _diagrammSettings.HeaderVisible
        _diagrammSettings = Nothing

        Dim _outputSettings As ChartOutputSettings = CurrentSettings.Output
        ' Each output option sets one toggle to pressed. _22_cm is shown on ribtogOutputSize24. A
        ' value not listed in a Select changes no toggle.
        Select Case _outputSettings.ChartWidth
            Case ChartOutputWidth._16_cm
                Me.ribtogOutputSize16.Pressed = True
            Case ChartOutputWidth._22_cm
                Me.ribtogOutputSize24.Pressed = True
            Case ChartOutputWidth._8_cm
                Me.ribtogOutputSize8.Pressed = True
        End Select

        Select Case _outputSettings.DPI
            Case ChartOutputResolution._300_dpi
                Me.ribtog300dpi.Pressed = True
            Case ChartOutputResolution._96_dpi
                Me.ribtog96dpi.Pressed = True
            Case ChartOutputResolution._600_dpi
                Me.ribtog600dpi.Pressed = True
        End Select

        Select Case _outputSettings.PaperFormat
            Case ChartOutputRatio.LandScape
                Me.ribtogOutputFormatLandscape.Pressed = True
            Case ChartOutputRatio.Portrait
                Me.ribtogOutputFormatPortrait.Pressed = True
            Case ChartOutputRatio.Square
                Me.ribtogOutputFormatSquare.Pressed = True
        End Select
        ' With automatic naming on, the manual file picker is disabled, and the settings' Filename
        ' is overwritten with FilenameGenerationDialog.FullName. This refresh therefore also
        ' changes CurrentSettings, not only the controls.
        Me.ribbutOutputSelectFilename.Enabled = Not _outputSettings.FilenameAutomatic
        Me.ribchkFilenameSelection.Checked = _outputSettings.FilenameAutomatic
        If _outputSettings.FilenameAutomatic Then _outputSettings.Filename = FilenameGenerationDialog.FullName
        Me.ribtxtOutputFilename.Text = _outputSettings.Filename
        _outputSettings = Nothing

        ' The whole series section is skipped when there are no series, leaving the series
        ' controls with whatever they last showed.
        If CurrentSettings.Series.Count > 0 Then
            Me.ribtogViewCurrentSeries.Pressed = Me.CurrentSeriesAnimate
            Me.RefreshSeriesList()
            Dim _selIdx As String = ""
            If CurrentSettings.Series.ContainsKey(Me.CurrentSeriesIndex) Then _selIdx = CurrentSettings.Series.Item(Me.CurrentSeriesIndex).LegendLabel
            ' Builds the group caption from CurrentSeriesIndex, CurrentChartGroup (0 gives the Y
            ' axis wording, anything else Y2) and the legend label. For index 2, group 0 and label
            ' Level, the caption reads ausgewählte Datenreihe 2 gegen Y-Achse"Level". The label is
            ' empty when CurrentSeriesIndex is not a key.
            Me.ribgrpDataSeriesCurrent.Text = "ausgewählte Datenreihe " & Me.CurrentSeriesIndex.ToString & " gegen " & IIf(CurrentChartGroup = 0, "Y-Achse", "Y2-Achse").ToString & """" & _selIdx & """"
            ' This lookup uses CurrentSeriesSettingsIndex, not the CurrentSeriesIndex tested
            ' above, and has no ContainsKey guard. That value must therefore be an existing series
            ' key.
            Dim _currSeriesSetting As SeriesSettings = CurrentSettings.Series.Item(Me.CurrentSeriesSettingsIndex)
            ' Selects the combo entry whose Tag equals the current series key. RefreshSeriesList
            ' stored the keys as Tags just before this. If no Tag matches, the previous selection
            ' stays.
            For Each c As RibbonItem In Me.ribcmbDataSeriesSelect.Items
                Dim _tag As Integer = CType(c.Tag, Integer)
                Dim i As Integer = Me.ribcmbDataSeriesSelect.Items.IndexOf(c)
                If _tag = Me.CurrentSeriesSettingsIndex Then
                    Me.ribcmbDataSeriesSelect.SelectedIndex = i
                    Exit For
                End If
            Next
            Me.ribtxtDataSeriesLegendLabel.Text = _currSeriesSetting.LegendLabel
            Me.ribchkDataSeriesLegendVisible.Checked = _currSeriesSetting.LegendVisible
            Me.ribtogDataSeriesSeriesVisible.Pressed = _currSeriesSetting.Visible
            CType(Me.ribbutDataSeriesLineColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _currSeriesSetting.LineColor, 16, 16, False)
            Me.riblblDataSeriesLineColor.Text = RGBColor.FindNameOfColor(_currSeriesSetting.LineColor, False)
            CType(Me.ribbutDataSeriesSymbolColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _currSeriesSetting.SymbolColor, 16, 16, False)
            Me.riblblDataSeriesSymbolColor.Text = RGBColor.FindNameOfColor(_currSeriesSetting.SymbolColor, False)
            CType(Me.ribbutDataSeriesAreaColor, C1.Win.Ribbon.RibbonIconItem).SmallImage = ControlTools.GetStyleHatchAndColorImage(CType(0, HatchStyleEnum), _currSeriesSetting.AreaColor, 16, 16, False)
            Me.riblblDataSeriesAreaColor.Text = RGBColor.FindNameOfColor(_currSeriesSetting.AreaColor, False)
            Me.ribnumDataseriesSymbolsize.Value = CDec(_currSeriesSetting.SymbolSize)
            Me.ribnumDataseriesLineWidth.Value = CDec(_currSeriesSetting.LineWidth)
            ' Unlike the enum-indexed combos above, the symbol combo is positioned through
            ' RibbonTools.GetIndexWithGivenTag using the shape value, so its item order need not
            ' follow the enum.
            Me.ribcmbDataSeriesSymbol.SelectedIndex = RibbonTools.GetIndexWithGivenTag(ribcmbDataSeriesSymbol, _currSeriesSetting.SymbolShape)
            Me.riblblDataseriesLinePattern.Text = ChartTools.GetNameOfLinePattern(_currSeriesSetting.LineStyle)
            _currSeriesSetting = Nothing
        End If
        ' MakeBMP and PreviewImage still run with InternalCall set. RefreshStatus runs only after
        ' the flag is cleared.
        MakeBMP()
        PreviewImage()
        InternalCall = False
        Me.RefreshStatus()
    End Sub


    ''' <summary>
    ''' Starts or stops the highlight animation of the current series according to
    ''' CurrentSeriesAnimate, after the base status refresh. RefreshControls calls it at its end, so
    ''' the toggle pressed there and the animation agree.
    ''' </summary>
    Private Shadows Sub RefreshStatus()
        MyBase.RefreshStatus()
        If Me.CurrentSeriesAnimate Then
            StartCurrentSeriesAnimation()
        Else
            StopCurrentSeriesAnimation()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the series combo from the dictionary keys, tagging each entry with its key so
    ''' RefreshControls can find it again. With no keys the old entries are kept.
    ''' </summary>
    Private Sub RefreshSeriesList()
        If CurrentSettings.Series.Keys.Count > 0 Then
            With Me.ribcmbDataSeriesSelect
                .Items.Clear()
                ' DropDownList lets the user only pick existing entries, so every selectable item
                ' carries a key Tag.
                .DropDownStyle = RibbonComboBoxStyle.DropDownList
                For Each _key As Integer In CurrentSettings.Series.Keys
                    Dim _text As String = "Reihe "
                    ' Negative keys are decoded back to their group-1 position. Key -3 gives
                    ' -(-3)-1 = 2, so the entry reads Reihe 2 gegen Y2 followed by the quoted
                    ' label; key 2 reads Reihe 2 gegen Y.
                    If _key < 0 Then
                        _text = _text & (-_key - 1).ToString & " gegen Y2, """ & CurrentSettings.Series.Item(_key).LegendLabel & """"
                    Else
                        _text = _text & _key.ToString & " gegen Y, """ & CurrentSettings.Series.Item(_key).LegendLabel & """"
                    End If
                    .Items.Add(_text).Tag = _key
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Private method for reading the Settings
    ''' </summary>
    ''' <param name="Chart">Chart to read from</param>
    Private Function ReadSettingsFromChart(ByVal Chart As C1.Win.C1Chart.C1Chart) As ChartSettings
        ' Starts from a new ChartSettings, so any field not read below keeps that object's default
        ' value.
        Dim _readSettings As New ChartSettings
        Dim _xAxis As Axis = Nothing
        ' Loops over the same three axis names used by RefreshControls and
        ' ApplySettingsToChartForAxes. Each name must exist both in the chart's Axes and in the
        ' new settings' AxesSetting.
        For Each _axisName In {"X", "Y", Y2}
            _xAxis = Chart.ChartArea.Axes(_axisName)
            With _readSettings.Axes.AxesSetting.Item(_axisName)
                .Max = _xAxis.Max
                .Min = _xAxis.Min
                .Visible = _xAxis.Visible
                ' TextVisible is never read from the chart, so the title is copied only when the
                ' fresh settings already have TextVisible set. Otherwise Titel keeps its default.
                If .TextVisible Then .Titel = _xAxis.Text
                .TitelFontcolor = _xAxis.ForeColor
                .TitelFontname = _xAxis.Font.OriginalFontName
                ' Axis font size uses Font.Size, while the legend and titles use SizeInPoints.
                ' Both agree for fonts built as in ApplySettingsToChartForAxes, whose Font
                ' constructor measures size in points.
                .TitelFontsize = _xAxis.Font.Size
                .MajorTicks = _xAxis.TickMajor
                .MinorTicks = _xAxis.TickMinor
                .MajorTicksVisible = _xAxis.GridMajor.Visible
                .MinorTicksVisible = _xAxis.GridMinor.Visible
                .MajorGridcolor = _xAxis.GridMajor.Color
                .MinorGridcolor = _xAxis.GridMinor.Color
                .TickLabels = _xAxis.TickLabels
            End With
        Next

        'Reading Settings for the area
        Dim _area As Area = Chart.ChartArea
        Dim _plotArea As PlotArea = _area.PlotArea
        With _readSettings.Area
            .Boxed = _plotArea.Boxed
            ' A hatch style of -1 is what ApplySettingsToChartForArea writes when hatching is off.
            ' Reading it back yields ApplyHatching False and a fixed style of 4 rather than -1;
            ' any other value turns hatching on with that style.
            If CInt(_plotArea.HatchStyle) = -1 Then
                .HatchStyle = CType(4, HatchStyleEnum)
                .ApplyHatching = False
            Else
                .HatchStyle = _plotArea.HatchStyle
                .ApplyHatching = True
            End If
            .Forecolor = _plotArea.ForeColor
            .Backcolor = _plotArea.BackColor
            .Backcolor2 = _plotArea.BackColor2
            .PlotAreaVisible = _plotArea.Visible
            .ColorGeneration = Chart.ColorGeneration
            .LegendCompass = Chart.Legend.Compass
            ' The reversed flag is read from group 0 only. ApplySettingsToChartForArea writes the
            ' same value to both groups, so the two stay equal after an apply.
            .LegendReversed = Chart.ChartGroups.Item(0).LegendReversed
            With .LegendStyle
                .Fontcolor = Chart.Legend.Style.ForeColor
                .Fontname = Chart.Legend.Style.Font.OriginalFontName
                .Fontsize = Chart.Legend.Style.Font.SizeInPoints
            End With
            .LegendVisible = Chart.Legend.Visible
        End With

        Dim _header As Title = Chart.Header
        Dim _footer As Title = Chart.Footer
        Dim _border As Border = Chart.ChartArea.Style.Border
        With _readSettings.Diagram
            .BackColor = Chart.BackColor
            .HeaderVisible = _header.Visible
            ' Header text, and the footer text below, are copied only while that title is visible,
            ' so a hidden title's text is lost and the default text remains.
            If .HeaderVisible Then .HeaderText = Chart.Header.Text
            With .HeaderStyle
                .Fontcolor = _header.Style.ForeColor
                .Fontname = _header.Style.Font.OriginalFontName
                .Fontsize = _header.Style.Font.SizeInPoints
            End With
            .FooterVisible = _footer.Visible
            If .FooterVisible Then .FooterText = _footer.Text
            With .FooterStyle
                .Fontcolor = _footer.Style.ForeColor
                .Fontname = _footer.Style.Font.OriginalFontName
                .Fontsize = _footer.Style.Font.SizeInPoints
            End With
            ' The border counts as visible unless its style equals 1.
            ' ApplySettingsToChartForDiagram writes 1 when BorderVisible is False, so the two
            ' methods round-trip.
            .BorderVisible = Not _border.BorderStyle = CType(1, C1.Win.C1Chart.BorderStyleEnum)
        End With
        ' A new dictionary replaces whatever Series the new settings started with, so only series
        ' found in the chart are returned.
        _readSettings.Series = New Dictionary(Of Integer, SeriesSettings)
        ' Both chart groups are scanned, 0 and then 1. A group with no or an empty series list
        ' adds nothing.
        For i As Integer = 0 To 1
            Dim _SeriesList As ChartDataSeriesCollection = Chart.ChartGroups.Item(i).ChartData.SeriesList
            If _SeriesList IsNot Nothing AndAlso _SeriesList.Count > 0 Then
                For Each _SElement As ChartDataSeries In _SeriesList
                    ' The series' position in its own group's list becomes its SeriesIndex and,
                    ' through AddSeriesProperties, its dictionary key.
                    Dim _sEIndex As Integer = _SeriesList.IndexOf(_SElement)
                    AddSeriesProperties(_readSettings, _SeriesList, _sEIndex, i)
                Next
            End If
        Next
        Return _readSettings
    End Function


    ''' <summary>
    ''' Copies one data series' display, line, legend, fill and symbol properties into a new
    ''' SeriesSettings and adds it to Settings.Series under a group-signed key.
    ''' </summary>
    Private Sub AddSeriesProperties(ByVal Settings As ChartSettings, ByVal SeriesList As ChartDataSeriesCollection, ByVal SeriesIndex As Integer, ByVal GroupIndex As Integer)
        Dim _SeriesSettings As New SeriesSettings
        Dim _dataSeries As ChartDataSeries = SeriesList.Item(SeriesIndex)
        ' Visible is True only for SeriesDisplayEnum.Show; every other display value reads as
        ' hidden.
        _SeriesSettings.Visible = IIf(_dataSeries.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show, True, False)
        _SeriesSettings.SeriesIndex = SeriesIndex
        _SeriesSettings.ChartGroup = GroupIndex
        _SeriesSettings.LineColor = _dataSeries.LineStyle.Color
        _SeriesSettings.LineWidth = _dataSeries.LineStyle.Thickness
        _SeriesSettings.LineStyle = _dataSeries.LineStyle.Pattern
        _SeriesSettings.LegendVisible = _dataSeries.LegendEntry
        _SeriesSettings.LegendLabel = _dataSeries.Label
        _SeriesSettings.AreaColor = _dataSeries.FillStyle.Color1
        _SeriesSettings.SymbolColor = _dataSeries.SymbolStyle.Color
        _SeriesSettings.SymbolSize = _dataSeries.SymbolStyle.Size
        _SeriesSettings.SymbolShape = _dataSeries.SymbolStyle.Shape

        Dim S As Integer = -SeriesIndex - 1
        ' Group 0 keeps the index as key, and group 1 maps index i to -1-i, so index 0 becomes -1
        ' and index 2 becomes -3. The two ranges cannot meet, so Dictionary.Add never sees the
        ' same key from both groups.
        If GroupIndex = 0 Then S = SeriesIndex Else S = -1 - SeriesIndex
        Settings.Series.Add(S, _SeriesSettings)
    End Sub

    ''' <summary>
    ''' Applies the settings section by section and clears each flag once its section is written.
    ''' ChartChanged first raises every section flag and clears itself, so one flag forces a full
    ''' apply. The method always ends by refreshing the ribbon from CurrentSettings.
    ''' </summary>
    Private Sub ApplySettingsToChart(ByVal Settings As ChartSettings)
        If ChartChanged Then
            AxesChanged = True
            AreaChanged = True
            DiagramChanged = True
            OutputChanged = True
            SeriesChanged = True
            ChartChanged = False
        End If
        If AxesChanged Then
            Me.ApplySettingsToChartForAxes(Settings)
            AxesChanged = False
        End If
        If AreaChanged Then
            Me.ApplySettingsToChartForArea(Settings)
            AreaChanged = False
        End If
        If DiagramChanged Then
            Me.ApplySettingsToChartForDiagram(Settings)
            DiagramChanged = False
        End If
        If OutputChanged Then
            Me.ApplySettingsToChartForOutput(Settings)
            OutputChanged = False
        End If
        If SeriesChanged Then
            Me.ApplySettigsForSeries(Settings)
            SeriesChanged = False
        End If
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Writes each series' settings back to chtChart, decoding the key sign to pick the group. Key
    ''' 2 goes to group 0, index 2, and key -3 to group 1, index -(-3)-1 = 2. The chart must already
    ''' hold a series at that position.
    ''' </summary>
    Private Sub ApplySettigsForSeries(ByVal Settings As ChartSettings)
        If Settings.Series.Count > 0 Then
            For Each S As Integer In Settings.Series.Keys
                Dim SeriesSettings As SeriesSettings = Settings.Series.Item(S)
                Dim _CurChSerL As ChartDataSeries = Nothing
                If S >= 0 Then
                    _CurChSerL = Me.chtChart.ChartGroups(0).ChartData.SeriesList(S)
                Else
                    _CurChSerL = Me.chtChart.ChartGroups(1).ChartData.SeriesList(-S - 1)
                End If
                With _CurChSerL
                    ' Visible maps only to Show or Hide, so other display values read by
                    ' AddSeriesProperties come back as Hide.
                    If SeriesSettings.Visible Then
                        .Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                    Else
                        .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
                    End If
                    .LineStyle.Color = SeriesSettings.LineColor
                    .LineStyle.Thickness = SeriesSettings.LineWidth
                    .LineStyle.Pattern = SeriesSettings.LineStyle
                    .Label = SeriesSettings.LegendLabel
                    .LegendEntry = SeriesSettings.LegendVisible
                    .SymbolStyle.Color = SeriesSettings.SymbolColor
                    .SymbolStyle.Size = SeriesSettings.SymbolSize
                    .SymbolStyle.Shape = SeriesSettings.SymbolShape
                    .FillStyle.Color1 = SeriesSettings.AreaColor
                End With
            Next
        End If
    End Sub

    Private Sub ApplySettingsToChartForOutput(ByVal Settings As ChartSettings)
        With Settings.Diagram
        End With
    End Sub

    ''' <summary>
    ''' Header and footer text are always written, visible or not. Both fonts are rebuilt from name
    ''' and size, so the style of the existing fonts is not kept.
    ''' </summary>
    Private Sub ApplySettingsToChartForDiagram(ByVal Settings As ChartSettings)
        With Settings.Diagram
            Me.chtChart.Header.Text = .HeaderText
            Me.chtChart.Header.Visible = .HeaderVisible
            Me.chtChart.Header.Style.ForeColor = .HeaderStyle.Fontcolor
            Me.chtChart.Header.Style.Font = New Font(.HeaderStyle.Fontname, .HeaderStyle.Fontsize)
            Me.chtChart.Footer.Text = .FooterText
            Me.chtChart.Footer.Visible = .FooterVisible
            Me.chtChart.Footer.Style.ForeColor = .FooterStyle.Fontcolor
            Me.chtChart.Footer.Style.Font = New Font(.FooterStyle.Fontname, .FooterStyle.Fontsize)
            ' The border style is only set when the border is hidden. With BorderVisible True the
            ' chart keeps whatever border style it has.
            If Not .BorderVisible Then Me.chtChart.ChartArea.Style.Border.BorderStyle = CType(1, C1.Win.C1Chart.BorderStyleEnum)
            Me.chtChart.BackColor = .BackColor
        End With
    End Sub

    ''' <summary>
    ''' Writes plot-area fill, legend and colour generation. With hatching off the hatch style is
    ''' set to -1, the value ReadSettingsFromChart treats as no hatching.
    ''' </summary>
    Private Sub ApplySettingsToChartForArea(ByVal Settings As ChartSettings)
        Dim _area As Area = Me.chtChart.ChartArea
        Dim _plotArea As PlotArea = _area.PlotArea
        With Settings.Area
            _plotArea.Boxed = .Boxed
            If .ApplyHatching Then
                _plotArea.HatchStyle = .HatchStyle
                _plotArea.BackColor2 = Color.Red
            Else
                _plotArea.HatchStyle = CType(-1, HatchStyleEnum)
            End If
            _plotArea.ForeColor = .Forecolor
            _plotArea.BackColor = .Backcolor
            _plotArea.BackColor2 = .Backcolor2
            _plotArea.Visible = .PlotAreaVisible
            ' The chart area is always made visible; only the plot area follows PlotAreaVisible.
            _area.Visible = True

            Me.chtChart.Legend.Visible = .LegendVisible
            Me.chtChart.Legend.Style.ForeColor = .LegendStyle.Fontcolor
            Me.chtChart.Legend.Style.Font = New Font(.LegendStyle.Fontname, .LegendStyle.Fontsize)
            Me.chtChart.Legend.Style.ForeColor = .LegendStyle.Fontcolor

            ' Both groups get the same reversed flag, so the group-0 value read back by
            ' ReadSettingsFromChart describes both.
            Me.chtChart.ChartGroups.Item(0).LegendReversed = .LegendReversed
            Me.chtChart.ChartGroups.Item(1).LegendReversed = .LegendReversed

            Me.chtChart.Legend.Compass = .LegendCompass

            ' ColorGeneration values of -2 and -1 leave the chart's current colour generation
            ' unchanged; any other value is applied.
            If Not CInt(.ColorGeneration) = -2 Then
                If Not CInt(.ColorGeneration) = -1 Then
                    Me.chtChart.ColorGeneration = .ColorGeneration
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes each of the three axes from its settings entry. Every change on any axis reapplies
    ''' all three.
    ''' </summary>
    Private Sub ApplySettingsToChartForAxes(ByVal Settings As ChartSettings)
        Dim _Axis As Axis = Nothing
        For Each _axisName In {"X", "Y", Y2}
            _Axis = chtChart.ChartArea.Axes(_axisName)
            With Settings.Axes.AxesSetting.Item(_axisName)
                ' SetMinMax sets both bounds in one call, rather than assigning Min and Max
                ' separately.
                _Axis.SetMinMax(.Min, .Max)
                _Axis.Visible = .Visible
                ' A hidden title is written as an empty string rather than by switching anything
                ' off, so the stored Titel survives in the settings.
                If .TextVisible Then
                    _Axis.Text = .Titel
                Else
                    _Axis.Text = ""
                End If
                _Axis.Font = New Font(.TitelFontname, .TitelFontsize)
                _Axis.ForeColor = .TitelFontcolor
                _Axis.GridMajor.Visible = True
                _Axis.TickMajor = .MajorTicks
                _Axis.TickMinor = .MinorTicks
                _Axis.GridMajor.Visible = CBool(.MajorTicksVisible)
                _Axis.GridMinor.Visible = CBool(.MinorTicksVisible)
                _Axis.GridMajor.Color = .MajorGridcolor
                _Axis.GridMinor.Color = .MinorGridcolor
                _Axis.TickLabels = .TickLabels
            End With
        Next
    End Sub

    ''' <summary>
    ''' Handles every X-axis control. Whichever control fired, it copies all X-axis controls into
    ''' CurrentSettings and then applies.
    ''' </summary>
    Private Sub ribAxesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ribnumAxisMin.ValueChanged, ribnumAxisMax.ValueChanged, _
        ribcmbAxisMajorTicks.SelectedIndexChanged, ribcmbAxisMinorTicks.SelectedIndexChanged, _
        ribchkAxisGridMajorVisible.Click, ribchkAxisGridMinorVisible.Click, _
        ribcolAxisMajorGrid.SelectedColorChanged, ribcolAxisMinorGrid.SelectedColorChanged, _
        ribcmbAxisLabels.SelectedIndexChanged, _
        ribnumAxisFontSize.ValueChanged, ribcolAxis.SelectedColorChanged, _
        ribfonAxisFont.ChangeCommitted, _
        ribtogAxisTitleVisible.Click, ribtxtAxisText.TextChanged, _
        ribtogAxesVisible.Click
        ' Exits during RefreshControls, whose control writes raise these same events. Without the
        ' check each refresh would call ApplySettingsToChart, which calls RefreshControls again.
        ' It also exits before any settings exist.
        If InternalCall OrElse CurrentSettings Is Nothing Then Exit Sub
        With CurrentSettings.Axes.AxesSetting.Item("X")
            .Visible = Me.ribtogAxesVisible.Pressed
            .Titel = Me.ribtxtAxisText.Text
            .TextVisible = Me.ribtogAxisTitleVisible.Pressed
            .TitelFontname = Me.ribfonAxisFont.Text
            .TitelFontsize = CSng(Me.ribnumAxisFontSize.Value)
            .TitelFontcolor = Me.ribcolAxis.Color
            .MajorTicks = CType(Me.ribcmbAxisMajorTicks.SelectedIndex, ChartAxisTicks)
            .MinorTicks = CType(Me.ribcmbAxisMinorTicks.SelectedIndex, ChartAxisTicks)
            .MajorTicksVisible = Me.ribchkAxisGridMajorVisible.Checked
            .MinorTicksVisible = Me.ribchkAxisGridMinorVisible.Checked
            .Min = CDbl(Me.ribnumAxisMin.Value)
            .Max = CDbl(Me.ribnumAxisMax.Value)
            .MajorGridcolor = Me.ribcolAxisMajorGrid.Color
            .MinorGridcolor = Me.ribcolAxisMinorGrid.Color
            .TickLabels = CType(Me.ribcmbAxisLabels.SelectedIndex, ChartAxisTickLabels)
        End With
        ' Only the axes section is flagged, so ApplySettingsToChart rewrites the axes and leaves
        ' area, diagram, output and series alone unless their flags are already set.
        AxesChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same as ribAxesChanged, but for the Y axis and its controls with suffix 1.
    ''' </summary>
    Private Sub ribAxes1Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ribnumAxisMin1.ValueChanged, ribnumAxisMax1.ValueChanged, _
        ribcmbAxisMajorTicks1.SelectedIndexChanged, ribcmbAxisMinorTicks1.SelectedIndexChanged, _
        ribchkAxisGridMajorVisible1.Click, ribchkAxisGridMinorVisible1.Click, _
        ribcolAxisMajorGrid1.SelectedColorChanged, ribcolAxisMinorGrid1.SelectedColorChanged, _
        ribcmbAxisLabels1.SelectedIndexChanged, _
        ribnumAxisFontSize1.ValueChanged, ribcolAxis1.SelectedColorChanged, _
        ribfonAxisFont1.ChangeCommitted, _
        ribtogAxisTitleVisible1.Click, ribtxtAxisText1.TextChanged, _
        ribtogAxesVisible1.Click
        If InternalCall OrElse CurrentSettings Is Nothing Then Exit Sub
        With CurrentSettings.Axes.AxesSetting.Item("Y")
            .Visible = Me.ribtogAxesVisible1.Pressed
            .Titel = Me.ribtxtAxisText1.Text
            .TextVisible = Me.ribtogAxisTitleVisible1.Pressed
            .TitelFontname = Me.ribfonAxisFont1.Text
            .TitelFontsize = CSng(Me.ribnumAxisFontSize1.Value)
            .TitelFontcolor = Me.ribcolAxis1.Color
            .MajorTicks = CType(Me.ribcmbAxisMajorTicks1.SelectedIndex, ChartAxisTicks)
            .MinorTicks = CType(Me.ribcmbAxisMinorTicks1.SelectedIndex, ChartAxisTicks)
            .MajorTicksVisible = Me.ribchkAxisGridMajorVisible1.Checked
            .MinorTicksVisible = Me.ribchkAxisGridMinorVisible1.Checked
            .Min = CDbl(Me.ribnumAxisMin1.Value)
            .Max = CDbl(Me.ribnumAxisMax1.Value)
            .MajorGridcolor = Me.ribcolAxisMajorGrid1.Color
            .MinorGridcolor = Me.ribcolAxisMinorGrid1.Color
            .TickLabels = CType(Me.ribcmbAxisLabels1.SelectedIndex, ChartAxisTickLabels)
        End With
        AxesChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub

    ''' <summary>
    ''' Same as ribAxesChanged, but for the Y2 axis and its controls with suffix 2.
    ''' </summary>
    Private Sub ribAxes2Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        ribnumAxisMin2.ValueChanged, ribnumAxisMax2.ValueChanged, _
        ribcmbAxisMajorTicks2.SelectedIndexChanged, ribcmbAxisMinorTicks2.SelectedIndexChanged, _
        ribchkAxisGridMajorVisible2.Click, ribchkAxisGridMinorVisible2.Click, _
        ribcolAxisMajorGrid2.SelectedColorChanged, ribcolAxisMinorGrid2.SelectedColorChanged, _
        ribcmbAxisLabels2.SelectedIndexChanged, _
        ribnumAxisFontSize2.ValueChanged, ribcolAxis2.SelectedColorChanged, _
        ribfonAxisFont2.ChangeCommitted, _
        ribtogAxisTitleVisible2.Click, ribtxtAxisText2.TextChanged, _
        ribtogAxesVisible2.Click
        If InternalCall OrElse CurrentSettings Is Nothing Then Exit Sub
        With CurrentSettings.Axes.AxesSetting.Item(Y2)
            .Visible = Me.ribtogAxesVisible2.Pressed
            .Titel = Me.ribtxtAxisText2.Text
            .TextVisible = Me.ribtogAxisTitleVisible2.Pressed
            .TitelFontname = Me.ribfonAxisFont2.Text
            .TitelFontsize = CSng(Me.ribnumAxisFontSize2.Value)
            .TitelFontcolor = Me.ribcolAxis2.Color
            .MajorTicks = CType(Me.ribcmbAxisMajorTicks2.SelectedIndex, ChartAxisTicks)
            .MinorTicks = CType(Me.ribcmbAxisMinorTicks2.SelectedIndex, ChartAxisTicks)
            .MajorTicksVisible = Me.ribchkAxisGridMajorVisible2.Checked
            .MinorTicksVisible = Me.ribchkAxisGridMinorVisible2.Checked
            .Min = CDbl(Me.ribnumAxisMin2.Value)
            .Max = CDbl(Me.ribnumAxisMax2.Value)
            .MajorGridcolor = Me.ribcolAxisMajorGrid2.Color
            .MinorGridcolor = Me.ribcolAxisMinorGrid2.Color
            .TickLabels = CType(Me.ribcmbAxisLabels2.SelectedIndex, ChartAxisTickLabels)
        End With
        AxesChanged = True
        ApplySettingsToChart(CurrentSettings)
    End Sub
End Class
