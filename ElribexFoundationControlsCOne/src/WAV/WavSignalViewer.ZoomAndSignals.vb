' Code for a chart window that shows up to four pressure-time signals and lets the user zoom and
' pick a trigger window by dragging on the chart. It also loads signals from WAV files or
' tab-separated clipboard text. Mouse-down picks a drag mode from the modifier-key flags set in
' the key handlers. Mouse-move stretches a translucent "ZoomAction" zone, and mouse-up writes the
' dragged range into the numeric inputs, retriggers or rescales, then hides the zone. Every loaded
' signal goes through ConsolidateSignals, so the CH1–CH4 fields and the Signals collection stay in
' step. Handlers read InternalCall and skip their work while other code is writing to the
' controls.
Imports C1.Win.C1Chart
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Acoustics.Leq
Imports Elribex.Foundation.Acoustics.Metrics
Imports Elribex.Foundation.Acoustics.TF
Imports System.Math
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Acoustics.FrequencyFilter
Imports Elribex.Foundation.Basics.Functions.Basics
Imports Elribex.Foundation.Basics.Functions.DFT
Imports Elribex.Foundation.Basics.Functions.Aid
Imports Elribex.Foundation.Basics.Validation
Imports Elribex.Foundation.Supplies

Namespace WAV
Partial Public Class WavSignalViewer
    Inherits ccBaseRibbonForm

    'zwischenspeicher für momentane berechnungen
    'x Dragging

    Private Class Diagramm
        ''' <summary>
        ''' Axis limits and colour for one diagram; every limit starts at zero until it is assigned.
        ''' </summary>
        Property y1Max As Double = 0
        Property y1Min As Double = 0
        Property TMin As Double = 0
        Property TMax As Double = 0
        Property y2Min As Double = 0
        Property y2Max As Double = 0
        Property CHColor As Color = Color.DarkBlue
    End Class

    ''' <summary>
    ''' Result holder whose values start as NaN, so a value that was never computed can be told
    ''' apart from a real zero.
    ''' </summary>
    Private Class DirectResults
        Public N As Integer = 0
        Public E As Double = Double.NaN
        Public LE As Double = Double.NaN
        Public PeakPlus As Double = Double.NaN
        Public PeakMin As Double = Double.NaN
        Public LPeakPlus As Double = Double.NaN
        Public LPeakMin As Double = Double.NaN
        Public Peak As Double = Double.NaN
        Public LPeak As Double = Double.NaN
        Public P10dB As Double = Double.NaN
        Public LP10dB As Double = Double.NaN
        Public t10dB As Double = Double.NaN
        Public NP As Double = Double.NaN
    End Class

    ''' <summary>
    ''' Parameterless handler type, so listeners are told only that a signal changed and must read
    ''' the new state themselves.
    ''' </summary>
    Public Delegate Sub SignalChangedEventHandler()

    ''' <summary>
    ''' Parses clipboard lines of the form time, tab, value into a new signal for the given track.
    ''' It returns Nothing when the clipboard is empty, and also when any non-empty line has no tab,
    ''' because Parts(1) then throws and the catch clears the time base.
    ''' </summary>
    Private Function InsertFromClibboard(ByVal Track As OscarChannel) As WAVSignal
        'zuweisung eines daten textfiles im format zeit nach druck 
        'aus einer tabelle ( upper block)
        'format: 0.000123"\t"0.222"\r\n"

        Me.UseWaitCursor = True
        ' Refresh and DoEvents let the wait cursor show before the parsing blocks the UI thread.
        Me.Refresh()
        Application.DoEvents()

        Dim Result As WAVSignal = Nothing
        Dim ClipboardText As String = Clipboard.GetText


        Dim TimeBaseClipboard() As Double = Nothing
        Dim OrigSamplesClipboard() As Double = Nothing


        Try
            If ClipboardText <> "" Then
                Dim n As Integer = -1

                ' Example: "0.001<tab>0.5" CRLF "0.002<tab>0.7" CRLF splits into three lines, the
                ' last one empty. The empty line is skipped, n ends at 1, and both arrays are
                ' trimmed to two elements.
                Dim Lines() As String = Split(ClipboardText, Chr(13) & Chr(10))

                ' The arrays are sized for every line, including empty ones, and are trimmed to
                ' n+1 entries after the loop.
                ReDim TimeBaseClipboard(Lines.Count - 1)
                ReDim OrigSamplesClipboard(Lines.Count - 1)

                For i As Integer = 0 To Lines.Count - 1
                    If Lines(i) <> "" Then
                        n += 1
                        Dim Parts() As String = Split(Lines(i), vbTab)
                        ' The strings are converted to Double implicitly, so the current culture's
                        ' decimal separator applies. Text that cannot be converted throws and ends
                        ' in the message below.
                        OrigSamplesClipboard(n) = Parts(1)
                        TimeBaseClipboard(n) = Parts(0)
                    End If
                Next

                ' If every line was empty, n stays -1 and this leaves zero-length arrays rather
                ' than Nothing.
                ReDim Preserve OrigSamplesClipboard(n)
                ReDim Preserve TimeBaseClipboard(n)

            End If
        Catch ex As Exception
            MSGBox("In der Zwischenablage befindet sich kein Zeitsignal im gültigen Format <Zeit> tab <Wert>. ",
                       MsgBoxStyle.SystemModal, Nothing, "", "")
            TimeBaseClipboard = Nothing
        End Try

        ' Only the time base is checked. The catch clears just that array, so a failed parse never
        ' builds a signal.
        If TimeBaseClipboard IsNot Nothing Then
            Result = New WAVSignal(TimeBaseClipboard, OrigSamplesClipboard, Track)
            RefreshControls()
        End If

        Me.UseWaitCursor = False
        Application.DoEvents()
        Return Result
    End Function


    ''' <summary>
    ''' Converts the click pixel into chart data coordinates and starts one of four drag modes.
    ''' Example for Y: plot top 20, height 200, click at y=70 gives 0.25; with axis -10..30 the
    ''' value is 30 - 0.25*40 = 20. Y is subtracted from Max because pixel rows grow downward.
    ''' </summary>
    Private Sub chtCH_MouseDown(sender As Object, e As MouseEventArgs) Handles chtCH.MouseDown
        'ermittle Y-Position Mouseclick bezogen auf die Diagrammbegrenzungen
        Dim temppos1 As Double = CDbl(e.Y - chtCH.ChartArea.PlotArea.Location.Y) / chtCH.ChartArea.PlotArea.Size.Height
        'Y-Range bestimmen
        Dim tempRange1 As Double = chtCH.ChartArea.AxisY.Max - chtCH.ChartArea.AxisY.Min
        'Y-Value bestimmen, allerdings hier in der "umgekehrten" Range
        Dim tempvalue1 As Double = -(temppos1) * tempRange1 + chtCH.ChartArea.AxisY.Max
        'ermittle X-Position Mouseclick bezogen auf die Diagrammbegrenzungen
        Dim temppos2 As Double = CDbl(e.X - chtCH.ChartArea.PlotArea.Location.X) / chtCH.ChartArea.PlotArea.Size.Width
        'X-Range bestimmen
        Dim tempRange2 As Double = chtCH.ChartArea.AxisX.Max - chtCH.ChartArea.AxisX.Min
        'X-Value bestimmen, allerdings hier in der "umgekehrten" Range
        Dim tempvalue2 As Double = (temppos2) * tempRange2 + chtCH.ChartArea.AxisX.Min

        ' All mode flags are cleared first, so at most one mode is active after this handler runs.
        IsPressureDragging = False
        IsTriggerDragging = False
        IsBothDragging = False
        IsTimeDragging = False

        If WAV Is Nothing Then
            Exit Sub
        Else
            Select Case e.Button
                Case MouseButtons.Left
                    ' Ctrl is tested first, so Ctrl+Alt or Ctrl+Shift acts as a pressure drag. A
                    ' pressure drag spans the full time axis, and the Alt and Shift modes span the
                    ' full pressure axis.
                    If DraggingWithControl Then
                        NewP1 = tempvalue1
                        NewP2 = tempvalue1
                        NewT1 = chtCH.ChartArea.AxisX.Min
                        NewT2 = chtCH.ChartArea.AxisX.Max
                        IsPressureDragging = True
                    ElseIf DraggingWithAlt Then
                        NewT1 = tempvalue2
                        NewT2 = tempvalue2
                        NewP1 = chtCH.ChartArea.AxisY.Min
                        NewP2 = chtCH.ChartArea.AxisY.Max
                        IsTriggerDragging = True
                    ElseIf DraggingWithShift Then
                        NewT1 = tempvalue2
                        NewT2 = tempvalue2
                        NewP1 = chtCH.ChartArea.AxisY.Min
                        NewP2 = chtCH.ChartArea.AxisY.Max
                        IsTimeDragging = True
                    Else
                        NewP1 = tempvalue1
                        NewP2 = tempvalue1
                        NewT1 = tempvalue2
                        NewT2 = tempvalue2
                        IsBothDragging = True
                    End If
                Case e.Button.Right
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Sets only the modifiers that are held; they stay set until a key is released or the mouse
    ''' button comes up.
    ''' </summary>
    Private Sub chtCH_KeyDown(sender As Object, e As KeyEventArgs) Handles chtCH.KeyDown
        If e.Control = True Then
            DraggingWithControl = True
        End If
        If e.Shift = True Then
            DraggingWithShift = True
        End If
        If e.Alt = True Then
            DraggingWithAlt = True
        End If
    End Sub
    ''' <summary>
    ''' Releasing any key clears all three modifier flags, not just the key that was released.
    ''' </summary>
    Private Sub chtCH_Keyup(sender As Object, e As KeyEventArgs) Handles chtCH.KeyUp
        DraggingWithControl = False
        DraggingWithShift = False
        DraggingWithAlt = False
    End Sub
    ''' <summary>
    ''' Repeats the pixel-to-data conversion from MouseDown for the current position.
    ''' </summary>
    Private Sub chtCH_MouseMove(sender As Object, e As MouseEventArgs) Handles chtCH.MouseMove
        'ermittle X-Position Mouseclick bezogen auf die Diagrammbegrenzungen
        Dim temppos2 As Double = CDbl(e.X - chtCH.ChartArea.PlotArea.Location.X) / chtCH.ChartArea.PlotArea.Size.Width
        'X-Range bestimmen
        Dim tempRange2 As Double = chtCH.ChartArea.AxisX.Max - chtCH.ChartArea.AxisX.Min
        'X-Value bestimmen, allerdings hier in der "umgekehrten" Range
        Dim tempvalue2 As Double = temppos2 * tempRange2 + chtCH.ChartArea.AxisX.Min

        'ermittle Y-Position Mouseclick bezogen auf die Diagrammbegrenzungen
        Dim temppos1 As Double = CDbl(e.Y - chtCH.ChartArea.PlotArea.Location.Y) / chtCH.ChartArea.PlotArea.Size.Height
        'Y-Range bestimmen
        Dim tempRange1 As Double = chtCH.ChartArea.AxisY.Max - chtCH.ChartArea.AxisY.Min
        'Y-Value bestimmen, allerdings hier in der "umgekehrten" Range
        Dim tempvalue1 As Double = -(temppos1) * tempRange1 + chtCH.ChartArea.AxisY.Max

        ' The cursor readout updates on every move, with or without a pressed button. Time is
        ' shown in milliseconds (0.0125 s shows as 12.500).
        inptxtCurrentT.Text = Format(1000 * tempvalue2, "0.000")
        inptxtCurrentP.Text = Format(tempvalue1, "0.0")

        Select Case e.Button
            Case MouseButtons.Left
                ' The double negation equals trigger-or-both, so the time end moves in trigger,
                ' both and time drags. In a pressure drag the time span stays at the full axis.
                If Not (Not IsTriggerDragging AndAlso Not IsBothDragging) OrElse IsTimeDragging Then
                    NewT2 = tempvalue2
                End If
                If IsPressureDragging OrElse IsBothDragging Then
                    NewP2 = tempvalue1
                End If
                ' The zone is redrawn on every move while the left button is held, even if no drag
                ' mode was started.
                UpdateZoomRange()
            Case e.Button.Right
        End Select
    End Sub
    ''' <summary>
    ''' Applies the dragged range. Each block sorts the two ends, so dragging right-to-left gives
    ''' the same result as left-to-right. Equal ends match neither branch and leave the inputs
    ''' unchanged.
    ''' </summary>
    Private Sub chtCH_MouseUp(sender As Object, e As MouseEventArgs) Handles chtCH.MouseUp
        Select Case e.Button
            Case MouseButtons.Left

                If IsTriggerDragging Then
                    InternalCall = False
                    If NewT1 < NewT2 Then
                        ' Example: NewT1=0.2 and NewT2=0.05 take the second branch, giving trigger
                        ' 0.05 and duration 0.15.
                        inpnumDuration.Value = CDec(NewT2 - NewT1)
                        inpnumTrigger.Value = CDec(NewT1)
                    ElseIf NewT1 > NewT2 Then
                        inpnumDuration.Value = CDec(NewT1 - NewT2)
                        inpnumTrigger.Value = CDec(NewT2)
                    End If
                    If WAV IsNot Nothing Then
                        ' Gain and time shift come from the numeric inputs and the weighting comes
                        ' from the signal, so only trigger and duration change here.
                        WAV.Retrigger(inpnumTrigger.Value, inpnumDuration.Value, inpnumGain.Value, inpnumTShift.Value, WAV.Weighting)
                        ReEvalResults = True
                    End If
                End If

                'x achs Values
                If IsTimeDragging OrElse IsBothDragging Then
                    ' InternalCall is raised while the time inputs are written, so handlers that
                    ' check it stay idle. It is cleared again before NumToSetting takes over the
                    ' new values.
                    InternalCall = True
                    If NewT1 < NewT2 Then
                        inpnumTMin.Value = CDec(NewT1)
                        inpnumTMax.Value = CDec(NewT2)
                    ElseIf NewT1 > NewT2 Then
                        inpnumTMin.Value = CDec(NewT2)
                        inpnumTMax.Value = CDec(NewT1)
                    End If
                    Scaling = 1
                    InternalCall = False
                    NumToSetting()
                End If

                'Ypres achs Values
                If IsPressureDragging OrElse IsBothDragging Then
                    InternalCall = True
                    If NewP1 < NewP2 Then
                        inpnumY1Min.Value = CDec(NewP1)
                        inpnumY1Max.Value = CDec(NewP2)
                    ElseIf NewP1 > NewP2 Then
                        inpnumY1Min.Value = CDec(NewP2)
                        inpnumY1Max.Value = CDec(NewP1)
                    End If

                    Scaling = 1
                    InternalCall = False
                    NumToSetting()
                End If

            Case e.Button.Right

        End Select

        ' All drag and modifier state is reset, so the next drag always starts from MouseDown.
        IsBothDragging = False
        IsTriggerDragging = False
        IsPressureDragging = False
        IsTimeDragging = False
        DraggingWithControl = False
        DraggingWithShift = False
        DraggingWithAlt = False

        ' The zone is only hidden, not removed, so UpdateZoomRange finds and reuses it on the next
        ' drag.
        If chtCH.ChartArea.PlotArea.AlarmZones.Count > 0 Then
            chtCH.ChartArea.PlotArea.AlarmZones("ZoomAction").Visible = False
        End If

        RefreshControls()


    End Sub

    ''' <summary>
    ''' Draws the drag rectangle as a manually set polygon zone. The zone is red and translucent for
    ''' trigger selection and yellow for zooming. The five points close the outline back at the
    ''' start corner.
    ''' </summary>
    Private Sub UpdateZoomRange()
        Dim zone As AlarmZone = Nothing
        Dim zName As String = "ZoomAction"
        With chtCH.ChartArea.PlotArea
            zone = .AlarmZones(zName)
            If zone Is Nothing Then
                zone = New AlarmZone
                zone.Name = zName
                .AlarmZones.Add(zone)
            End If
            zone.Visible = True
            If IsTriggerDragging Then
                zone.BackColor = Color.FromArgb(128, Color.Red)
            Else
                zone.BackColor = Color.FromArgb(128, Color.Yellow)
            End If
            zone.Shape = AlarmZoneShapeEnum.Polygon
            zone.PolygonData.PointData.Clear()
            ' PointF stores Single values, so the Double drag coordinates are narrowed here.
            zone.PolygonData.PointData.Add(New PointF(NewT1, NewP1))
            zone.PolygonData.PointData.Add(New PointF(NewT1, NewP2))
            zone.PolygonData.PointData.Add(New PointF(NewT2, NewP2))
            zone.PolygonData.PointData.Add(New PointF(NewT2, NewP1))
            zone.PolygonData.PointData.Add(New PointF(NewT1, NewP1))
            zone.PatternStyle = Drawing2D.HatchStyle.DashedHorizontal
            zone.PatternVisible = False
            zone.GroupIndex = 0
            zone.PolygonData.PolygonSource = PolygonSourceEnum.ManuallySet
            zone.PolygonData.SeriesIndex = 0
            ' The extents track the current Y axis limits.
            zone.UpperExtent = chtCH.ChartArea.AxisY.Max
            zone.LowerExtent = chtCH.ChartArea.AxisY.Min
        End With
        chtCH.Refresh()
    End Sub


    ''' <summary>
    ''' Sets trigger 0, the full original duration, gain 1, shift 0 and Z weighting, then stores the
    ''' signal and marks the results for re-evaluation.
    ''' </summary>
    Private Sub inpbutResetTrigger_Click(sender As Object, e As EventArgs) Handles inpbutResetTrigger.Click
        'Trigger auf 0 , Dauer auf alle Zeiten
        WAV.Retrigger(0, WAV.OrigDuration, 1, 0, AcuWeighthing:=FrequencyWeighting.Z)
        ConsolidateSignals(WAV)
        ReEvalResults = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' One handler serves four buttons. The sender chooses the target channel, and the source is
    ''' always the first channel of the WAV file. If the chosen file does not exist, nothing
    ''' changes.
    ''' </summary>
    Private Sub inpbutLoadCH1WavToCh_Click(sender As Object, e As EventArgs) Handles inpbutLoadCH1WavToCh1.Click, inpbutLoadCH1WavToCh2.Click, inpbutLoadCH1WavToCh3.Click, inpbutLoadCH1WavToCh4.Click
        Dim BtnSender As InputButton = CType(sender, InputButton)
        Dim Filename As String = GetFilename()
        If IO.File.Exists(Filename) Then
            Dim Signal As WAVSignal = Nothing
            Select Case True
                Case BtnSender Is inpbutLoadCH1WavToCh1
                    Signal = New WAVSignal(Filename, WavChannel.WavCH1, OscarChannel.CH1)
                Case BtnSender Is inpbutLoadCH1WavToCh2
                    Signal = New WAVSignal(Filename, WavChannel.WavCH1, OscarChannel.CH2)
                Case BtnSender Is inpbutLoadCH1WavToCh3
                    Signal = New WAVSignal(Filename, WavChannel.WavCH1, OscarChannel.CH3)
                Case BtnSender Is inpbutLoadCH1WavToCh4
                    Signal = New WAVSignal(Filename, WavChannel.WavCH1, OscarChannel.CH4)
            End Select
            ConsolidateSignals(Signal)

            ' The loaded signal is made visible and becomes the current signal.
            ' Signals(Signal.Channel) is the signal that was just stored.
            SignalVisible(Signal.Channel) = True
            WAV = Signals(Signal.Channel)
            ReEvalResults = True
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the handler above, but it reads the second channel of the WAV file.
    ''' </summary>
    Private Sub inpbutLoadCH2WavToCh_Click(sender As Object, e As EventArgs) Handles inpbutLoadCH2WavToCh1.Click, inpbutLoadCH2WavToCh2.Click, inpbutLoadCH2WavToCh3.Click, inpbutLoadCH2WavToCh4.Click
        Dim BtnSender As InputButton = CType(sender, InputButton)
        Dim Filename As String = GetFilename()
        If IO.File.Exists(Filename) Then
            Dim Signal As WAVSignal = Nothing
            Select Case True
                Case BtnSender Is inpbutLoadCH2WavToCh1
                    Signal = New WAVSignal(Filename, WavChannel.WavCH2, OscarChannel.CH1)
                Case BtnSender Is inpbutLoadCH2WavToCh2
                    Signal = New WAVSignal(Filename, WavChannel.WavCH2, OscarChannel.CH2)
                Case BtnSender Is inpbutLoadCH2WavToCh3
                    Signal = New WAVSignal(Filename, WavChannel.WavCH2, OscarChannel.CH3)
                Case BtnSender Is inpbutLoadCH2WavToCh4
                    Signal = New WAVSignal(Filename, WavChannel.WavCH2, OscarChannel.CH4)
            End Select
            ConsolidateSignals(Signal)

            SignalVisible(Signal.Channel) = True
            WAV = Signals(Signal.Channel)
            ReEvalResults = True
            RefreshControls()
        End If
    End Sub

    Private Sub inplblS_DoubleClick(sender As Object, e As EventArgs) Handles inplblS1.DoubleClick, inplblS2.DoubleClick, inplblS3.DoubleClick, inplblS4.DoubleClick
    End Sub

    ''' <summary>
    ''' Writes the signal into both its CHn field and the Signals collection, keyed by its own
    ''' Channel, so the two never disagree. Nothing is ignored.
    ''' </summary>
    Private Sub ConsolidateSignals(Signal As WAVSignal)
        If Signal IsNot Nothing Then
            Select Case Signal.Channel
                Case OscarChannel.CH1
                    CH1 = Signal
                Case OscarChannel.CH2
                    CH2 = Signal
                Case OscarChannel.CH3
                    CH3 = Signal
                Case OscarChannel.CH4
                    CH4 = Signal
            End Select
            Signals(Signal.Channel) = Signal

        End If
    End Sub

    ''' <summary>
    ''' A failed clipboard parse gives Nothing, which ConsolidateSignals ignores. Results are still
    ''' flagged for re-evaluation and the controls are refreshed.
    ''' </summary>
    Private Sub inpbutLoadClipboardToCh_Click(sender As Object, e As EventArgs) Handles inpbutLoadClipboardToCh1.Click, inpbutLoadClipboardToCh2.Click, inpbutLoadClipboardToCh3.Click, inpbutLoadClipboardToCh4.Click
        Dim BtnSender As InputButton = CType(sender, InputButton)
        Dim Signal As WAVSignal = Nothing
        Select Case True
            Case BtnSender Is inpbutLoadClipboardToCh1
                Signal = InsertFromClibboard(OscarChannel.CH1)
            Case BtnSender Is inpbutLoadClipboardToCh2
                Signal = InsertFromClibboard(OscarChannel.CH2)
            Case BtnSender Is inpbutLoadClipboardToCh3
                Signal = InsertFromClibboard(OscarChannel.CH3)
            Case BtnSender Is inpbutLoadClipboardToCh4
                Signal = InsertFromClibboard(OscarChannel.CH4)

        End Select
        ConsolidateSignals(Signal)
        ReEvalResults = True
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The checks run in A, C, Z order, so if several options read as checked, the last one wins.
    ''' The retrigger keeps trigger, duration, gain and shift, and changes only the weighting.
    ''' </summary>
    Private Sub inpoptZCA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptA.SelectedIndexChanged, inpoptC.SelectedIndexChanged, inpoptZ.SelectedIndexChanged
        If Not InternalCall AndAlso WAV IsNot Nothing Then
            If inpoptA.Checked Then WAV.Weighting = FrequencyWeighting.A
            If inpoptC.Checked Then WAV.Weighting = FrequencyWeighting.C
            If inpoptZ.Checked Then WAV.Weighting = FrequencyWeighting.Z
            WAV.Retrigger(WAV.Trigger, WAV.Duration, WAV.CalibrationFactor, WAV.Shift, WAV.Weighting)
            ConsolidateSignals(WAV)
            ReEvalResults = True
            RefreshControls()
        End If
    End Sub

    Private Sub inpoptSig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles inpoptSig1.SelectedIndexChanged, inpoptSig2.SelectedIndexChanged, inpoptSig3.SelectedIndexChanged, inpoptSig4.SelectedIndexChanged
        If Not InternalCall Then
            Dim RB As InputRadioButton = sender
            ' SelectedIndex 0 maps to the OscarChannel with numeric value 1, so the option order
            ' must match the channel order.
            WAV = Signals(CType(RB.SelectedIndex + 1, OscarChannel))
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' All four check boxes are read every time, so a change to one box rewrites the visibility of
    ''' all channels.
    ''' </summary>
    Private Sub inpchkIncludeS_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkIncludeS1.CheckedChanged, inpchkIncludeS2.CheckedChanged, inpchkIncludeS3.CheckedChanged, inpchkIncludeS4.CheckedChanged
        If Not InternalCall Then
            SignalVisible(OscarChannel.CH1) = inpchkIncludeS1.Checked
            SignalVisible(OscarChannel.CH2) = inpchkIncludeS2.Checked
            SignalVisible(OscarChannel.CH3) = inpchkIncludeS3.Checked
            SignalVisible(OscarChannel.CH4) = inpchkIncludeS4.Checked
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new signal on the target channel from channel 1's original time base and samples,
    ''' and labels it "Kopie Signal 1". The same two assignments are made directly instead of
    ''' through ConsolidateSignals, and results are not flagged for re-evaluation.
    ''' </summary>
    Private Sub inpbutLoadSFromS1_Click(sender As Object, e As EventArgs) Handles inpbutLoadS2FromS1.Click, inpbutLoadS3FromS1.Click, inpbutLoadS4FromS1.Click
        Dim BtnSender As InputButton = CType(sender, InputButton)
        Dim S As WAVSignal
        Select Case True
            Case BtnSender Is inpbutLoadS2FromS1
                S = New WAVSignal(CH1.OrigTimeBase, CH1.OrigSamples, OscarChannel.CH2)
                S.Filename = "Kopie Signal 1"
                CH2 = S
                Signals(OscarChannel.CH2) = S
            Case BtnSender Is inpbutLoadS3FromS1
                S = New WAVSignal(CH1.OrigTimeBase, CH1.OrigSamples, OscarChannel.CH3)
                S.Filename = "Kopie Signal 1"
                CH3 = S
                Signals(OscarChannel.CH3) = S
            Case BtnSender Is inpbutLoadS4FromS1
                S = New WAVSignal(CH1.OrigTimeBase, CH1.OrigSamples, OscarChannel.CH4)
                S.Filename = "Kopie Signal 1"
                CH4 = S
                Signals(OscarChannel.CH4) = S
        End Select
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Stores the four view flags. When a signal is current, it is retriggered from the numeric
    ''' input values and results are re-evaluated before the refresh. Without a current signal, the
    ''' flags change but no refresh happens.
    ''' </summary>
    Private Sub inpchkViewP_CheckedChanged(sender As Object, e As EventArgs) Handles inpchkViewP.CheckedChanged, inpchkViewThirdOctave.CheckedChanged, inpchkViewFastSlow.CheckedChanged, inpchkViewLevelResults.CheckedChanged
        If Not InternalCall Then
            ViewLevelResults = inpchkViewLevelResults.Checked
            ViewP = inpchkViewP.Checked
            ViewFastSlow = inpchkViewFastSlow.Checked
            ViewThirdOctave = inpchkViewThirdOctave.Checked
            If WAV IsNot Nothing Then
                WAV.Retrigger(inpnumTrigger.Value, inpnumDuration.Value, inpnumGain.Value, inpnumTShift.Value, WAV.Weighting)
                ReEvalResults = True
                RefreshControls()
            End If
        End If
    End Sub

End Class
End Namespace
