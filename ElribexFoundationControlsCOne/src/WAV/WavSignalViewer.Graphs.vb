' Fills the viewer's input panel from the active signal, redraws three charts (pressure over time,
' fast level in dB over time, and third-octave band levels as bars), derives axis limits from the
' selected scaling mode, and computes peak and exposure figures from the pressure and time arrays.
' The value-changed handlers for gain, trigger, duration and time shift pass all four values to
' WAV.Retrigger, set ReEvalResults and call RefreshControls. The axis-limit handlers copy their
' values into DiaSetting through NumToSetting, and the scaling handler calls EvalScaling before
' refreshing. The methods share WAV, Signals, SignalVisible, SignalColor, DiaSetting and Scaling.
' The handlers act only while InternalCall is false.
Imports System.Drawing.Text
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Acoustics
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1InputPanel

Namespace WAV
Partial Public Class WavSignalViewer
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Aktualisiert die botton-Elemente im Panel
    ''' </summary>
    Private Sub RefreshPanel()
        ' Status texts are written only for channels that are keys in Signals; the labels of other
        ' channels keep their previous text.
        For Each c As OscarChannel In Me.Signals.Keys
            Dim lbl As C1.Win.C1InputPanel.InputLabel = Nothing
            Select Case c
                Case OscarChannel.CH1
                    lbl = inplblS1
                Case OscarChannel.CH2
                    lbl = inplblS2
                Case OscarChannel.CH3
                    lbl = inplblS3
                Case OscarChannel.CH4
                    lbl = inplblS4
            End Select
            ' A key whose value is Nothing counts as an empty slot, which is kept apart from a
            ' loaded signal that failed validation.
            If Me.Signals(c) Is Nothing Then
                lbl.Text = "leer"
            Else
                If Me.Signals(c).Valid Then
                    lbl.Text = "OK"
                Else
                    lbl.Text = "ungültig"
                End If
            End If
        Next
        ' Scaling codes 0, 1 and 2 select auto, manual and overall; these are the same codes that
        ' the scaling option handler writes back from SelectedIndex.
        Me.inpchkIncludeS1.Checked = Me.SignalVisible(OscarChannel.CH1)
        Me.inpchkIncludeS2.Checked = Me.SignalVisible(OscarChannel.CH2)
        Me.inpchkIncludeS3.Checked = Me.SignalVisible(OscarChannel.CH3)
        Me.inpchkIncludeS4.Checked = Me.SignalVisible(OscarChannel.CH4)
        Me.inpoptScalingAuto.Checked = (Me.Scaling = 0)
        Me.inpoptScalingManual.Checked = (Me.Scaling = 1)
        Me.inpoptScalingOverall.Checked = (Me.Scaling = 2)
        ' The remaining fields all describe the active signal WAV, so they are filled only when it
        ' is set; without it the panel keeps the values it showed before.
        If Me.WAV IsNot Nothing Then
            ' Select Case True with reference comparisons finds which channel object WAV is. The
            ' first match sets the option index 0 to 3 and renames the auto-scaling option after
            ' that channel, because auto scaling in EvalScaling looks at WAV alone.
            Select Case True
                Case (Me.WAV Is Me.CH1)
                    Me.inpoptSig1.SelectedIndex = 0
                    Me.inpoptScalingAuto.Text = "S1"
                Case (Me.WAV Is Me.CH2)
                    Me.inpoptSig1.SelectedIndex = 1
                    Me.inpoptScalingAuto.Text = "S2"
                Case (Me.WAV Is Me.CH3)
                    Me.inpoptSig1.SelectedIndex = 2
                    Me.inpoptScalingAuto.Text = "S3"
                Case (Me.WAV Is Me.CH4)
                    Me.inpoptSig1.SelectedIndex = 3
                    Me.inpoptScalingAuto.Text = "S4"
            End Select
            ' A weighting other than A, C or Z checks no option.
            Select Case Me.WAV.Weighting
                Case FrequencyFilter.FrequencyWeighting.A
                    Me.inpoptA.Checked = True
                Case FrequencyFilter.FrequencyWeighting.C
                    Me.inpoptC.Checked = True
                Case FrequencyFilter.FrequencyWeighting.Z
                    Me.inpoptZ.Checked = True
            End Select
            ' The file name is shown even when the file no longer exists, but the folder is shown
            ' only for an existing file.
            Me.inptxtFilename.Text = System.IO.Path.GetFileName(Me.WAV.Filename)
            If System.IO.File.Exists(Me.WAV.Filename) Then
                Me.inptxtFolder.Text = System.IO.Path.GetDirectoryName(Me.WAV.Filename)
            Else
                Me.inptxtFolder.Text = ""
            End If
            ' These are the original recording figures; Duration, Trigger and CalibrationFactor
            ' below are the adjustable values that the trigger handler sends to Retrigger.
            Me.inptxtOrigSamplingRate.Text = Me.WAV.OrigSamplingRate.ToString
            Me.inptxtSampleOrigCount.Text = Me.WAV.OrigSampleCount.ToString
            Me.inptxtChannelCount.Text = Me.WAV.WAVFormat.NumChannels.ToString
            Me.inpnumGain.Value = Me.WAV.CalibrationFactor
            Me.inpnumDuration.Value = Me.WAV.Duration
            Me.inpnumTrigger.Value = Me.WAV.Trigger
            Me.inpchkViewLevelResults.Checked = Me.ViewLevelResults
            Me.inpchkViewP.Checked = Me.ViewP
            Me.inpchkViewFastSlow.Checked = Me.ViewFastSlow
            Me.inpchkViewThirdOctave.Checked = Me.ViewThirdOctave
            ' The axis boxes show DiaSetting. EvalScaling fills it in auto and overall mode, and
            ' NumToSetting fills it from these boxes in manual mode.
            Me.inpnumY1Max.Value = Me.DiaSetting.y1Max
            Me.inpnumY1Min.Value = Me.DiaSetting.y1Min
            Me.inpnumTMax.Value = Me.DiaSetting.TMax
            Me.inpnumTMin.Value = Me.DiaSetting.TMin
            ' Any exception thrown while setting ranges and increments is swallowed, so the
            ' refresh finishes; the assignments after the one that threw are skipped for this
            ' refresh.
            Try
                With Me.inpnumTShift
                    .Minimum = -100
                    .Maximum = +100
                    .Increment = 0.001
                End With
                With Me.inpnumDuration
                    .Minimum = 0
                    ' The increment is computed while Maximum still equals OrigDuration: an
                    ' OrigDuration of 5 s gives 0.05 s steps. Maximum is raised afterwards, so the
                    ' step size stays tied to the recording length while larger durations can
                    ' still be entered.
                    .Maximum = Me.WAV.OrigDuration
                    .Increment = (.Maximum - .Minimum) / 100  ' 100 Steps von Voll nach Null
                    .Maximum = 100000
                    .Value = Me.WAV.Duration
                End With
                With Me.inpnumTrigger
                    .Minimum = -100000
                    .Maximum = +1000000
                    .Increment = 0.001
                    .Value = Me.WAV.Trigger
                End With
                With Me.inpnumGain
                    .Minimum = 0
                    .Maximum = 1000
                    .Increment = 0.1
                    .Value = Me.WAV.CalibrationFactor
                End With
                ' The increment is recomputed as one hundredth of the control's range. For TShift,
                ' −100 to +100 gives 2, which replaces the 0.001 set above.
                With Me.inpnumTShift
                    .Increment = (.Maximum - .Minimum) / 100
                End With
                With Me.inpnumDuration
                    ' Duration again uses OrigDuration rather than the widened Maximum, so its
                    ' step stays one hundredth of the recording length.
                    .Increment = (Me.WAV.OrigDuration - .Minimum) / 100
                End With
                ' The axis controls keep their existing Minimum and Maximum; only their step size
                ' is derived here.
                With Me.inpnumTMax
                    .Increment = (.Maximum - .Minimum) / 100
                End With
                With Me.inpnumTMin
                    .Increment = (.Maximum - .Minimum) / 100
                End With
                With Me.inpnumY1Max
                    .Increment = (.Maximum - .Minimum) / 100
                End With
                With Me.inpnumY1Min
                    .Increment = (.Maximum - .Minimum) / 100
                End With
            Catch
            End Try
        Else
        End If
    End Sub

    ''' <summary>
    ''' Draws the pressure curves of the visible channels into chtCH, adds a zero line in
    ''' DiaSetting.CHColor, and fixes both axes to DiaSetting. Without an active WAV, both chart
    ''' groups are emptied and nothing else changes.
    ''' </summary>
    Private Sub RefreshGraphTimeSignal()
        '###########################################################################################################################################

        Dim ThereIsData As Boolean = (Me.WAV IsNot Nothing)
        Dim lst As List(Of PointF) = Nothing
        Dim cds As C1.Win.C1Chart.ChartDataSeries = Nothing
        Dim z As C1.Win.C1Chart.AlarmZone = Nothing
        Dim grid As String = "TT"

        If Not ThereIsData Then
            With Me.chtCH
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .ChartGroups.Group1.ChartData.SeriesList.Clear()
            End With
        Else
            ' Only Group0 is cleared before the redraw, because every series, the zero line
            ' included, goes into Group0.
            With Me.chtCH
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .Interaction.Enabled = False
                .UseAntiAliasedGraphics = True
                .UseAntiAliasedText = True
                .ToolTip.Enabled = True
                .BackColor = Color.AntiqueWhite
                With .ChartArea
                    With .PlotArea
                        .Boxed = True
                        .UseAntiAlias = True
                        .Opaque = True
                        .BackColor = Color.White
                    End With 'plotArea
                End With  'chartarea
                ' Achsen
                With .ChartGroups.Group0
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                End With 'ChartGroup0
                With .ChartGroups.Group1
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                End With 'ChartGroup1
                ' Nulllinie
                cds = New C1.Win.C1Chart.ChartDataSeries
                ' The zero line spans exactly the time window TMin..TMax, so it has to be rebuilt
                ' whenever those limits change.
                lst = New List(Of PointF)
                For i As Integer = 0 To 1
                    Dim pz As New PointF(DiaSetting.TMin, 0)
                    Dim pp As New PointF(DiaSetting.TMax, 0)
                    lst.Add(pz)
                    lst.Add(pp)
                Next
                cds.PointData.CopyDataIn(lst.ToArray)
                cds.LineStyle.Color = DiaSetting.CHColor
                cds.LegendEntry = False
                cds.LineStyle.Thickness = 1
                cds.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                cds.FitType = C1.Win.C1Chart.FitTypeEnum.None
                cds.PlotFilter = 0
                Me.chtCH.ChartGroups.Group0.ChartData.SeriesList.Add(cds)
                ' Kurven eintragen
                For i As Integer = 4 To 1 Step -1
                    Dim c As OscarChannel = CType(i, OscarChannel)
                    Dim sgn As WAVSignal = Me.Signals.Item(c)
                    ' A channel is drawn only if it holds a signal with at least one sample and
                    ' its visibility flag is set. Signals and SignalVisible are both looked up for
                    ' every channel 1 to 4.
                    If Not (sgn Is Nothing) AndAlso sgn.SampleCount > 0 AndAlso Me.SignalVisible.Item(c) Then
                        cds = New C1.Win.C1Chart.ChartDataSeries
                        lst = New List(Of PointF)
                        ' The loop runs over the samples and reads TimeBase at the same index, so
                        ' TimeBase must be at least as long as Samples. Both values are narrowed
                        ' to Single for the chart.
                        For idx As Integer = 0 To sgn.Samples.Count - 1
                            Dim p As New PointF(CType(sgn.TimeBase(idx), Single), CType(sgn.Samples(idx), Single))
                            lst.Add(p)
                        Next
                        cds.PointData.CopyDataIn(lst.ToArray)
                        ' The label is "S", the channel number, and the weighting name from
                        ' EnumWrapper in parentheses.
                        cds.Label = "S" & CStr(i) & "(" & EnumWrapper.GetNameOfValue(GetType(FrequencyFilter.FrequencyWeighting), CType(sgn.Weighting, Integer), False, False, False) & ")"
                        cds.LegendEntry = True
                        cds.LineStyle.Color = Me.SignalColor(c)
                        cds.LineStyle.Thickness = 2
                        cds.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                        cds.FitType = C1.Win.C1Chart.FitTypeEnum.None
                        cds.PlotFilter = 1
                        cds.PlotFilterMethod = C1.Win.C1Chart.PlotFilterMethodEnum.Exclusive
                        Me.chtCH.ChartGroups.Group0.ChartData.SeriesList.Add(cds)
                    End If
                Next
                .Legend.Visible = True
                .Legend.Compass = C1.Win.C1Chart.CompassEnum.North
                ' The Y axis does not follow the data. Its limits are whatever EvalScaling or
                ' NumToSetting last stored, so EvalScaling must run first for auto or overall
                ' scaling to show.
                With .ChartArea.AxisY
                    .AutoMax = False
                    .AutoMin = False
                    .ForeColor = Color.Black
                    .Min = Me.DiaSetting.y1Min
                    .Max = Me.DiaSetting.y1Max
                    .Text = "Schalldruck [Pa]"
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = False
                    .Thickness = 1
                End With
                With .ChartArea.AxisX
                    .AutoMax = False
                    .AutoMin = False
                    .Min = Me.DiaSetting.TMin
                    .Max = Me.DiaSetting.TMax
                    .ValueLabels.Clear()
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.Values
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = True
                    .Text = "Zeit [s]"
                    .Thickness = 1
                End With
                Me.chtCH.Refresh()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Plots the fast level of each visible channel in dB into chtRMS, over the same time window as
    ''' the pressure chart; this chart's Y axis scales itself.
    ''' </summary>
    Private Sub RefreshGraphRMSSignal()
        '###########################################################################################################################
        Dim ThereIsData As Boolean = (Me.WAV IsNot Nothing)
        Dim lst As List(Of PointF) = Nothing
        Dim cds As C1.Win.C1Chart.ChartDataSeries = Nothing
        Dim z As C1.Win.C1Chart.AlarmZone = Nothing
        Dim grid As String = "TT"

        If Not ThereIsData Then
            With Me.chtRMS
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .ChartGroups.Group1.ChartData.SeriesList.Clear()
            End With
        Else
            With Me.chtRMS
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .Interaction.Enabled = False
                .UseAntiAliasedGraphics = True
                .UseAntiAliasedText = True
                .ToolTip.Enabled = True
                .BackColor = Color.AntiqueWhite
                With .ChartArea
                    With .PlotArea
                        .Boxed = True
                        .UseAntiAlias = True
                        .Opaque = True
                        .BackColor = Color.White
                    End With 'plotArea
                End With  'chartarea
                ' Achsen
                With .ChartGroups.Group0
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                End With 'ChartGroup0
                With .ChartGroups.Group1
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                End With 'ChartGroup1
                ' Kurven eintragen
                For i As Integer = 4 To 1 Step -1
                    Dim c As OscarChannel = CType(i, OscarChannel)
                    Dim sgn As WAVSignal = Me.Signals.Item(c)
                    ' A channel also needs a non-empty FastSignal. Its values are paired with
                    ' TimeBase by index, so TimeBase must cover FastSignal's length.
                    If Not (sgn Is Nothing) AndAlso sgn.FastSignal IsNot Nothing AndAlso sgn.FastSignal.Count > 0 AndAlso Me.SignalVisible.Item(c) Then
                        cds = New C1.Win.C1Chart.ChartDataSeries
                        lst = New List(Of PointF)
                        For idx As Integer = 0 To sgn.FastSignal.Count - 1
                            Dim v As Double = sgn.FastSignal(idx)
                            ' Level is 10·log10(v / 4e-10), and 4e-10 is (2e-5 Pa)², so v is
                            ' treated as squared pressure. For example, v = 4e-6 gives
                            ' 10·log10(1e4) = 40 dB. Values that are zero or negative are skipped,
                            ' which leaves a gap, while every kept point keeps its own time.
                            If v > 0 Then
                                v = 10 * Math.Log10(v / 4.0E-10)
                                Dim p As New PointF(CType(sgn.TimeBase(idx), Single), CType(v, Single))
                                lst.Add(p)
                            End If
                        Next
                        cds.PointData.CopyDataIn(lst.ToArray)
                        ' The label appends F after the weighting name, so it reads S plus
                        ' channel, weighting, then "F)".
                        cds.Label = "S" & CStr(i) & "(" & EnumWrapper.GetNameOfValue(GetType(FrequencyFilter.FrequencyWeighting), CType(sgn.Weighting, Integer), False, False, False) & "F)"
                        cds.LegendEntry = True
                        cds.LineStyle.Color = Me.SignalColor(c)
                        cds.LineStyle.Thickness = 1
                        cds.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                        cds.FitType = C1.Win.C1Chart.FitTypeEnum.None
                        cds.PlotFilter = 1
                        Me.chtRMS.ChartGroups.Group0.ChartData.SeriesList.Add(cds)
                    End If
                Next
                .Legend.Visible = True
                .Legend.Compass = C1.Win.C1Chart.CompassEnum.North
                ' AutoMin and AutoMax let the limits follow the plotted dB range, unlike the fixed
                ' limits of the pressure chart.
                With .ChartArea.AxisY
                    .AutoMax = True
                    .AutoMin = True
                    .ForeColor = Color.Black
                    .Text = "Schalldruck [Pa]"
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = False
                    .Thickness = 1
                End With
                With .ChartArea.AxisX
                    .AutoMax = False
                    .AutoMin = False
                    .Min = Me.DiaSetting.TMin
                    .Max = Me.DiaSetting.TMax
                    .ValueLabels.Clear()
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.Values
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = True
                    .Text = "Zeit [s]"
                    .Thickness = 1
                End With
                Me.chtRMS.Refresh()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Draws one bar series per visible channel into chtThirdOctave. The X axis holds band indices
    ''' and the Y axis band levels in dB, over fixed ranges of 30 to 130 dB and bands 10 to 40.
    ''' </summary>
    Private Sub RefreshGraphTHirdOctave()
        '#####################################################################################################################################################
        Dim ThereIsData As Boolean = (Me.WAV IsNot Nothing)
        Dim lst As List(Of PointF) = Nothing
        Dim cds As C1.Win.C1Chart.ChartDataSeries = Nothing
        Dim z As C1.Win.C1Chart.AlarmZone = Nothing
        Dim grid As String = "TT"

        If Not ThereIsData Then
            With Me.chtThirdOctave
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .ChartGroups.Group1.ChartData.SeriesList.Clear()
            End With
        Else
            With Me.chtThirdOctave
                ' Unlike the other two charts, this one is Reset first, so all of its styling
                ' below is applied again on every redraw.
                .Reset()
                .ChartGroups.Group0.ChartData.SeriesList.Clear()
                .Interaction.Enabled = False
                .UseAntiAliasedGraphics = True
                .UseAntiAliasedText = True
                .ToolTip.Enabled = True
                .BackColor = Color.AntiqueWhite
                With .ChartArea
                    With .PlotArea
                        .Boxed = True
                        .UseAntiAlias = True
                        .Opaque = True
                        .BackColor = Color.White
                    End With 'plotArea
                End With  'chartarea
                ' Achsen
                With .ChartGroups.Group0
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
                End With 'ChartGroup0
                With .ChartGroups.Group1
                    .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                End With 'ChartGroup1
                ' A cluster width of 70 with no overlap places the bars of up to four channels
                ' side by side within each band.
                With .ChartGroups.Group0.Bar
                    .ClusterWidth = 70
                    .ClusterOverlap = 0
                    .BarLineThickness = 0
                    .BarLineColor = Color.Transparent
                End With
                ' Kurven eintragen
                For i As Integer = 4 To 1 Step -1
                    Dim c As OscarChannel = CType(i, OscarChannel)
                    Dim sgn As WAVSignal = Me.Signals.Item(c)
                    If Not (sgn Is Nothing) AndAlso sgn.ThirdOctaves IsNot Nothing AndAlso sgn.ThirdOctaves.Count > 0 AndAlso Me.SignalVisible.Item(c) Then
                        cds = New C1.Win.C1Chart.ChartDataSeries
                        lst = New List(Of PointF)
                        ' The X value is the array index idx, not a frequency. The axis labels
                        ' below take captions from GetTerzInfo for the same numbers, so an index
                        ' in ThirdOctaves has to match GetTerzInfo's band numbering.
                        For idx As Integer = 0 To sgn.ThirdOctaves.Count - 1
                            Dim v As Double = sgn.ThirdOctaves(idx)
                            ' Same reference as the fast curve: 400 · 10^-12 equals (2e-5 Pa)².
                            ' As in the fast curve, bands with v ≤ 0 have no level and are dropped.
                            If v > 0 Then
                                ' Worked example: v = 4e-4 gives 10·log10(4e-4 / 4e-10) =
                                ' 10·log10(1e6) = 60 dB.
                                v = 10 * Math.Log10(v / 400 / 10 ^ -12)
                                Dim p As New PointF(idx, CType(v, Single))
                                lst.Add(p)
                            End If
                        Next
                        cds.PointData.CopyDataIn(lst.ToArray)
                        cds.Label = "S" & CStr(i) & "(Z)"
                        cds.LegendEntry = True
                        cds.LineStyle.Color = Me.SignalColor(c)
                        cds.LineStyle.Thickness = 0
                        cds.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Self
                        cds.FillStyle.Color1 = Me.SignalColor(c)
                        cds.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                        cds.FitType = C1.Win.C1Chart.FitTypeEnum.None
                        cds.PlotFilter = 1
                        Me.chtThirdOctave.ChartGroups.Group0.ChartData.SeriesList.Add(cds)
                    End If
                Next
                .Legend.Visible = True
                .Legend.Compass = C1.Win.C1Chart.CompassEnum.North
                With .ChartArea.AxisY
                    .AutoMax = False
                    .AutoMin = False
                    .ForeColor = Color.Black
                    ' The level range is fixed at 30 to 130 dB whatever the data holds.
                    .Min = 30.0
                    .Max = 130.0
                    .Text = "Pegel [dB]"
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = True
                    .Thickness = 1
                End With
                With .ChartArea.AxisX
                    .AutoMax = False
                    .AutoMin = False
                    ' The X range covers indices 10 to 40. Only every second index (10, 12, …, 40)
                    ' gets a labelled grid line, which makes 16 labels.
                    .Min = 10.0
                    .Max = 40.0
                    .ValueLabels.Clear()
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                    .ValueLabels.Clear()
                    For i As Integer = 10 To 40 Step +2
                        Dim vl = .ValueLabels.AddNewLabel()
                        vl.GridLine = True
                        vl.NumericValue = i
                        ' Bars at indices below 10 or above 40 lie outside this axis range.
                        vl.Text = Acoustics.Acoustics.GetTerzInfo(i).Caption
                    Next
                    .GridMajor.AutoSpace = True
                    .GridMajor.Visible = True
                    .Text = "Terzmittenfrequenz [Hz]"
                    .Thickness = 1
                End With
                Me.chtThirdOctave.Refresh()
            End With
        End If
    End Sub


    ''' <summary>
    ''' Ermittelt aus den Zahlenverhältnisen die Langform der Setting-Objekte.
    ''' </summary>
    ''' <remarks>
    ''' Falls Scaling = Manual, kann der Anwender die Zahlenwerte modifizieren (siehe NumToSetting).
    ''' </remarks>
    Private Sub EvalScaling()
        ' Nothing is computed without an active WAV, so DiaSetting keeps its previous limits.
        If Me.WAV IsNot Nothing Then ' Dann muss gerechnet werden
            With Me.DiaSetting
                Dim y As Double = 0.0
                Dim vmax As Double = Double.MinValue
                Dim vmin As Double = Double.MaxValue
                Dim tmax As Double = Double.MinValue
                Dim tmin As Double = Double.MaxValue
                ' In auto mode the time window runs from Trigger to Trigger + Duration of WAV:
                ' Trigger 0.5 s with Duration 2 s gives 0.5 to 2.5 s. Y is symmetric around zero
                ' from the largest absolute sample: a maximum of 3.2 and a minimum of −3.7 give y
                ' = 3.7.
                Select Case Me.Scaling
                    Case Configuration.Auto
                        ' Schritt 1: Skalieren bei Zeitbasis
                        .TMin = Math.Min(Me.WAV.Trigger, Me.WAV.Trigger)
                        .TMax = Math.Max(Me.WAV.Trigger + Me.WAV.Duration, Me.WAV.Trigger + Me.WAV.Duration)
                        If Me.WAV.Samples.Count > 0 Then
                            vmax = Me.WAV.Samples.Max
                            vmin = Me.WAV.Samples.Min
                            y = Math.Max(vmax, -vmin)
                        Else
                            y = 1.0
                        End If
                        ' 10 % headroom, rounded to whole units. Example: y = 3.7 gives
                        ' round(0.407, 1)·10 = 4.0. The empty-signal fallback y = 1 gives 1.0.
                        ' Peaks below about 0.45 would round to 0, so they keep the unrounded 10 %
                        ' headroom instead; a silent signal falls back to 1.0.
                        Dim yy As Double = Math.Round(y * 1.1 / 10, 1) * 10
                        If yy <= 0 Then yy = If(y > 0, y * 1.1, 1.0)
                        .y1Min = -yy
                        .y1Max = +yy
                    Case Configuration.Manual
                        ' Lassen die Werte unberührt
                    Case Configuration.Overall
                        For c As OscarChannel = 1 To 4
                            Dim sgn As WAVSignal = Me.Signals.Item(c)
                            If sgn IsNot Nothing Then ' Dann muss gerechnet werden
                                tmin = Math.Min(tmin, sgn.TimeBase.Min)
                                tmax = Math.Max(tmax, sgn.TimeBase.Max)
                                vmin = Math.Min(vmin, sgn.Samples.Min)
                                vmax = Math.Max(vmax, sgn.Samples.Max)
                            End If
                        Next
                        .y1Min = vmin
                        .y1Max = vmax
                        .TMin = tmin
                        .TMax = tmax
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' Liefert den Filenamen einer Txt-Datei
    ''' </summary>
    Private Function GetFilename() As String
        ' Lets the user pick a .wav file or a time-pressure .txt file and returns the chosen path;
        ' an empty string means the dialog was not confirmed with OK.
        Dim ofd As New System.Windows.Forms.OpenFileDialog
        With ofd
            .CheckPathExists = True
            .Filter = "wav Dateien (*.wav)|*.wav|Zeit - Druck Datei (*.txt)|*.txt"
            .FilterIndex = 0
            .Multiselect = False
            .SupportMultiDottedExtensions = True
            .Title = "Auswahl einer Signal-Datei"
            .InitialDirectory = 0
            Dim erg As DialogResult = .ShowDialog
            ' Any result other than OK, such as Cancel, returns the empty string.
            If erg = DialogResult.OK Then
                Return .FileName
            Else
                Return ""
            End If
        End With
    End Function


    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Anzeige eines Kanals einer WAV-Datei"
    End Sub


    ''' <summary>
    ''' One handler serves the gain, trigger, duration and time-shift boxes. It reads all four
    ''' current values, not just the sender's, and passes them to Retrigger with the unchanged
    ''' weighting. ReEvalResults then tells EvalResults to recompute.
    ''' </summary>
    Private Sub inpnumTrigger_ValueChanged(sender As Object, e As EventArgs) Handles inpnumGain.ValueChanged, inpnumTrigger.ValueChanged, inpnumDuration.ValueChanged, inpnumTShift.ValueChanged
        If Not Me.InternalCall Then
            If Me.WAV IsNot Nothing Then
                Me.WAV.Retrigger(Convert.ToDouble(Me.inpnumTrigger.Value), Convert.ToDouble(Me.inpnumDuration.Value), Convert.ToDouble(Me.inpnumGain.Value), Convert.ToDouble(Me.inpnumTShift.Value), Me.WAV.Weighting)
                Me.ReEvalResults = True
                Me.RefreshControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The axis-limit boxes copy their values into DiaSetting and refresh. Scaling is not switched
    ''' to manual, so a later EvalScaling in auto or overall mode overwrites these values.
    ''' </summary>
    Private Sub inpnumY1Max_ValueChanged(sender As Object, e As EventArgs) Handles inpnumY1Max.ValueChanged, inpnumY1Min.ValueChanged, inpnumTMin.ValueChanged, inpnumTMax.ValueChanged
        If Not Me.InternalCall Then
            Me.NumToSetting()
            Me.RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Copies the four axis boxes into DiaSetting. The form's value-changed handlers ignore events
    ''' while InternalCall is true.
    ''' </summary>
    Private Sub NumToSetting()
        Me.InternalCall = True
        Me.DiaSetting.TMax = Convert.ToDouble(Me.inpnumTMax.Value)
        Me.DiaSetting.TMin = Convert.ToDouble(Me.inpnumTMin.Value)
        Me.DiaSetting.y1Max = Convert.ToDouble(Me.inpnumY1Max.Value)
        Me.InternalCall = False
        Me.DiaSetting.y1Min = Convert.ToDouble(Me.inpnumY1Min.Value)
    End Sub

    ''' <summary>
    ''' SelectedIndex becomes Scaling directly (0 auto, 1 manual, 2 overall, as RefreshPanel reads
    ''' it), and EvalScaling derives the limits for the new mode before the redraw.
    ''' </summary>
    Private Sub inpoptScalingManual_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptScalingManual.SelectedIndexChanged
        If Not Me.InternalCall Then
            Me.Scaling = inpoptScalingManual.SelectedIndex
            Me.EvalScaling()
            Me.RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Returns the active signal's samples, or Nothing when no signal is active; EvalResults and
    ''' the clipboard copy pair it with TimeBase.
    ''' </summary>
    Public Function PressureSignal() As Double()
        If Me.WAV IsNot Nothing Then
            Return Me.WAV.Samples
        Else
            Return Nothing
        End If
    End Function
    Public Function TimeBase() As Double()
        If Me.WAV IsNot Nothing Then
            Return Me.WAV.TimeBase
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Results are recomputed only when ReEvalResults is set, which the retrigger handler does
    ''' after a change.
    ''' </summary>
    Private Sub EvalResults()
        If Me.ReEvalResults Then
            Me.EvalResult(Me.PressureSignal, Me.TimeBase)
        End If
    End Sub

    ''' <summary>
    ''' Evaluiert die analytischen Parameter von Druck und Zeit nach ISO 7779.
    ''' </summary>
    ''' <param name="p">Signal</param>
    ''' <param name="t">Zeitbasis</param>
    ''' <remarks>
    ''' >Verwendet als Bezugsbegriffe<br/>
    ''' -Druck: Pref= 2*10^-5 Pa<br/>
    ''' -E:= Pref(=2*10^-5 Pa)^2 * 1s<br/>
    ''' </remarks>
    Private Sub EvalResult(p() As Double, t() As Double)
        ' DirectResult is replaced by a fresh instance before the inputs are checked, so null or
        ' empty arrays leave a default result rather than the previous one.
        Me.DirectResult = New WavSignalViewer.DirectResults
        Dim pref As Double = 20 * 10 ^ -6
        ' The loop reads p(i) for i up to t.Count − 1, so p must be at least as long as t.
        If (Not p Is Nothing) AndAlso (Not t Is Nothing) AndAlso p.Count > 0 AndAlso t.Count > 0 Then
            With Me.DirectResult
                .N = t.Count - 1
                .E = 0
                .PeakPlus = p.Max
                ' Peak levels are 20·log10(|p| / pref) with pref = 2e-5 Pa: a peak of 2 Pa gives
                ' 20·log10(1e5) = 100 dB. A zero peak gives log10(0), which is negative infinity
                ' in Double arithmetic.
                .LPeakPlus = 20.0 * Math.Log10(Math.Abs(.PeakPlus) / pref)
                .PeakMin = p.Min
                .LPeakMin = 20.0 * Math.Log10(Math.Abs(.PeakMin) / pref)
                .Peak = Math.Max(Math.Abs(.PeakPlus), Math.Abs(.PeakMin))
                .LPeak = 20.0 * Math.Log10(.Peak / pref)
                ' P10dB is the peak divided by √10, which puts it 10 dB below LPeak: a 2 Pa peak
                ' gives about 0.632 Pa, or 90 dB.
                .P10dB = .Peak / Math.Sqrt(10.0)
                .LP10dB = 20.0 * Math.Log10(.P10dB / pref)
                .t10dB = 0
                ' Trapezoid rule: each interval adds its width times the square of the mean of its
                ' end pressures. t = 0 and 0.001 s with p = 1 and 3 Pa adds 0.001·2² = 0.004 Pa²s.
                ' t10dB sums the widths of intervals whose right-hand sample exceeds P10dB in
                ' magnitude.
                For i As Integer = 1 To .N
                    .E = .E + (t(i) - t(i - 1)) * ((p(i) + p(i - 1)) / 2) ^ 2
                    If Math.Abs(p(i)) > .P10dB Then
                        .t10dB = .t10dB + t(i) - t(i - 1)
                    End If
                Next
                ' Worked example: E = 0.004 gives 10·log10(0.004 / 4e-10) = 10·log10(1e7) = 70 dB.
                .LE = 10.0 * Math.Log10(.E / (pref ^ 2))
                ' If no interval exceeds P10dB, t10dB stays 0, and the Double division gives
                ' positive infinity rather than an exception.
                .NP = 3646.0 / (.Peak ^ 2) / .t10dB
            End With
        Else
        End If
    End Sub

    ''' <summary>
    ''' Every command key goes to ProcessSpecialKeys, whose result tells Windows Forms whether the
    ''' key was handled; the base ProcessCmdKey is not called.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Message As Message, ByVal KeyData As Keys) As Boolean
        Me.KeyPreview = True
        Return ProcessSpecialKeys(Message, KeyData)
    End Function

    ''' <summary>
    ''' Copies time and pressure to the clipboard as one tab-separated line per sample. ToString
    ''' uses the current culture, so the decimal separator follows the system settings. The wait
    ''' cursor and DoEvents let the cursor show before the string is built.
    ''' </summary>
    Private Sub inpbutCopyToClipBoard_Click(sender As Object, e As EventArgs) Handles inpbutCopyToClipBoard.Click
        Me.UseWaitCursor = True
        Me.Refresh()
        Application.DoEvents()
        Dim t1 As Double() = Me.PressureSignal
        Dim t2 As Double() = Me.TimeBase
        Dim s As String = ""
        If Not (t1 Is Nothing) Then

            ' The loop runs over TimeBase's length and reads the pressure array at the same
            ' positions, so both arrays need equal length. With no active signal both are Nothing,
            ' and the clipboard is left untouched.
            For z As Integer = 0 To t2.Count - 1
                s = s & t2(z).ToString & vbTab & t1(z).ToString & vbCrLf
            Next
            Clipboard.Clear()
            Clipboard.SetText(s)
        End If
        Me.UseWaitCursor = False
    End Sub

End Class
End Namespace
