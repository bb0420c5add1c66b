' Builds and refreshes an embeddable ribbon form that shows up to four signal channels and a level
' result table. Both constructors mark the form as non-top-level and run InitializeControl, which
' sets up the per-channel dictionaries, icons and button tags. RefreshControls is the central
' redraw path. It re-evaluates results only when ReEvalResults is set, updates scaling and panels,
' and redraws only the views whose View flags are set. It then updates enable state through
' RefreshStatus and raises SignalChanged. RefreshResultTable rebuilds its grid from scratch on
' every call.
Imports System.Math
Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Basics.Acoustics
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Controls.CControls
Imports Elribex.Foundation.Supplies
Imports Elribex.Foundation.DataReports
Imports Elribex.Foundation.Controls.COne.Signals

Namespace WAV
Partial Public Class WavSignalViewer
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Raised once at the end of every RefreshControls call, after RefreshStatus has updated the
    ''' enable and visibility state, so handlers see the finished view.
    ''' </summary>
    Public Event SignalChanged As SignalChangedEventHandler

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' A Form with TopLevel left True cannot be added to another control's Controls collection,
        ' so this lets the viewer be hosted inside a container.
        Me.TopLevel = False
        InitializeControl()
        ' InitializeControl already ends with RefreshControls, so a new viewer runs the full
        ' refresh twice.
        RefreshControls()
    End Sub

    Public Sub New(ByVal TimeBase() As Double, ByVal SignalBase() As Double, ByVal Name As String)
        MyBase.New()
        InitializeComponent()
        Me.TopLevel = False
        InitializeControl()
        ' The supplied time and sample arrays always become channel 1 of a new WAVSignal.
        WAV = New WAVSignal(TimeBase, SignalBase, OscarChannel.CH1)
        ' The signal is consolidated before the refresh, so the first RefreshControls already sees
        ' WAV set and enables the main controls.
        Me.ConsolidateSignals(WAV)
        RefreshControls()
    End Sub

#Region "Init"
    Private Shadows Sub InitializeControl()

        'Direct Results
        DirectResult = New DirectResults

        'Signals
        Signals = New Dictionary(Of OscarChannel, WAVSignal)
        ' Add stores whatever CH1 to CH4 reference at this moment. A later assignment to those
        ' fields leaves these entries unchanged unless the dictionary is updated as well.
        Signals.Add(OscarChannel.CH1, CH1)
        Signals.Add(OscarChannel.CH2, CH2)
        Signals.Add(OscarChannel.CH3, CH3)
        Signals.Add(OscarChannel.CH4, CH4)

        SignalVisible = New Dictionary(Of OscarChannel, Boolean)
        ' Only channel 1 starts visible. RefreshResultTable writes no rows for a channel whose
        ' flag is False, even if that channel holds samples.
        SignalVisible.Add(OscarChannel.CH1, True)
        SignalVisible.Add(OscarChannel.CH2, False)
        SignalVisible.Add(OscarChannel.CH3, False)
        SignalVisible.Add(OscarChannel.CH4, False)

        SignalColor = New Dictionary(Of OscarChannel, Color)
        ' One fixed drawing colour per channel, keyed the same way as Signals and SignalVisible.
        SignalColor.Add(OscarChannel.CH1, Color.Black)
        SignalColor.Add(OscarChannel.CH2, Color.DarkRed)
        SignalColor.Add(OscarChannel.CH3, Color.DarkBlue)
        SignalColor.Add(OscarChannel.CH4, Color.DarkCyan)

        'Main Container
        conMain.Dock = DockStyle.Fill

        'Graphic
        inppanCH1.Dock = DockStyle.Fill
        chtCH.Dock = DockStyle.Fill
        chtCH.Reset()

        DiaSetting = New WavSignalViewer.Diagramm

        '2. Kanal
        Results = New ChannelResults
        ' The channel results panel gets half of panResultCH through SizeRatio 50.
        Results.Visible = True
        panResultCH.Controls.Add(Results)
        panResultCH.SizeRatio = 50

        'Result scheden
        panResult.MinWidth = 500
        ' The result pane is pinned at 500 pixels: non-resizable, with a minimum of 500, and
        ' excluded from relative resizing.
        panResult.Resizable = False
        panResult.Width = 500
        panResult.KeepRelativeSize = False

        Dim CH1Icon As Image = Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.WAVLoadChannel1, New IconingSettings(16))
        Dim CH2Icon As Image = Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.WAVLoadChannel2, New IconingSettings(16))

        Dim ClipboardPasteIcon As Image = Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.Zwischenablage_Paste, New IconingSettings(16))
        Dim ClipboardCopyIcon As Image = Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.Zwischenablage_Copy, New IconingSettings(16))
        Dim TriggerResetIcon As Image = Iconing.GetImageAsPNG(Elribex.Resources.External.Office.Rerun_13225, New IconingSettings(16))
        inpbutCopyToClipBoard.Image = ClipboardCopyIcon
        inpbutResetTrigger.Image = TriggerResetIcon

        inpbutLoadCH1WavToCh1.Image = CH1Icon
        inpbutLoadCH2WavToCh1.Image = CH2Icon
        inpbutLoadCH1WavToCh2.Image = CH1Icon
        inpbutLoadCH2WavToCh2.Image = CH2Icon
        inpbutLoadCH1WavToCh3.Image = CH1Icon
        inpbutLoadCH2WavToCh3.Image = CH2Icon
        inpbutLoadCH1WavToCh4.Image = CH1Icon
        inpbutLoadCH2WavToCh4.Image = CH2Icon

        inpbutLoadClipboardToCh1.Image = ClipboardPasteIcon
        inpbutLoadClipboardToCh2.Image = ClipboardPasteIcon
        inpbutLoadClipboardToCh3.Image = ClipboardPasteIcon
        inpbutLoadClipboardToCh4.Image = ClipboardPasteIcon

        ' Each load button carries its destination channel number 1 to 4 in Tag. The two buttons
        ' for the same destination share a tag and differ only in icon.
        Me.inpbutLoadCH1WavToCh1.Tag = 1
        Me.inpbutLoadCH2WavToCh1.Tag = 1
        Me.inpbutLoadCH1WavToCh2.Tag = 2
        Me.inpbutLoadCH2WavToCh2.Tag = 2
        Me.inpbutLoadCH1WavToCh3.Tag = 3
        Me.inpbutLoadCH2WavToCh3.Tag = 3
        Me.inpbutLoadCH1WavToCh4.Tag = 4
        Me.inpbutLoadCH2WavToCh4.Tag = 4

        Me.inpbutLoadClipboardToCh1.Tag = 1
        Me.inpbutLoadClipboardToCh2.Tag = 2
        Me.inpbutLoadClipboardToCh3.Tag = 3
        Me.inpbutLoadClipboardToCh4.Tag = 4

        ' The S1 to S4 labels use the same 1 to 4 channel numbering in Tag as the load buttons.
        Me.inplblS1.Tag = 1
        Me.inplblS2.Tag = 2
        Me.inplblS3.Tag = 3
        Me.inplblS4.Tag = 4


        'Context menu
        AddContextMenuToControl(Me.Controls)

        'Tooltips and Memos
        Me.SetTooltips()

        'Setting style and defaults
        SetVisualStyle("", False, True)

        'Refresh
        RefreshControls()

    End Sub
#End Region

#Region "Refresh"
    Private Shadows Sub RefreshControls()

        ' The form stays disabled with a wait cursor until the end of this method. DoEvents lets
        ' the disabled state paint before the slow evaluation starts.
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        MyBase.RefreshControls()
        Application.DoEvents()

        If WAV IsNot Nothing Then
            ' Heavy evaluation runs only when ReEvalResults is set, and the flag is cleared at
            ' once, so later refreshes reuse the results. The second argument is True when level
            ' results or the fast/slow view are shown.
            If ReEvalResults Then WAV.EvalResults(ViewThirdOctave, ViewLevelResults Or ViewFastSlow) : EvalResults() : ReEvalResults = False
        End If

        ' InternalCall is True only while scaling, panels and the enabled views are refreshed.
        ' RefreshStatus and the SignalChanged event run after it is reset to False.
        InternalCall = True

        EvalScaling()
        RefreshPanel()

        If ViewP Then RefreshGraphTimeSignal()
        If ViewFastSlow Then RefreshGraphRMSSignal()
        If ViewThirdOctave Then RefreshGraphTHirdOctave()
        If ViewLevelResults Then RefreshResultTable()


        InternalCall = False

        ' Status is updated after the views, so enable states reflect the signal as evaluated in
        ' this pass.
        RefreshStatus()

        RaiseEvent SignalChanged()

        Cursor.Current = Cursors.Default
        Me.Enabled = True

    End Sub
#End Region

#Region "Refresh State"
    Private Shadows Sub RefreshStatus()

        MyBase.RefreshStatus()

        Dim MainActive As Boolean = If(WAV IsNot Nothing, True, False)
        ' Manual-scaling inputs need both a loaded signal and Scaling = 1. With any other Scaling
        ' value, or with no WAV, ScalingActive is False.
        Dim ScalingActive As Boolean = If(Me.Scaling = 1, If(MainActive, True, False), False)

        'General
        Me.inpnumY1Max.Enabled = If(ScalingActive, If(MainActive, True, False), False)
        Me.inpnumY1Min.Enabled = If(ScalingActive, If(MainActive, True, False), False)
        ' The time limits test only ScalingActive, which already implies MainActive, so they
        ' follow the same rule as the Y limits.
        Me.inpnumTMax.Enabled = If(ScalingActive, True, False)
        Me.inpnumTMin.Enabled = If(ScalingActive, True, False)
        Me.inptxtFilename.Enabled = If(MainActive, True, False)
        Me.inptxtFolder.Enabled = If(MainActive, True, False)
        Me.inptxtOrigSamplingRate.Enabled = If(MainActive, True, False)
        Me.inptxtSampleOrigCount.Enabled = If(MainActive, True, False)
        Me.inptxtChannelCount.Enabled = If(MainActive, True, False)
        Me.inpnumGain.Enabled = If(MainActive, True, False)
        Me.inpnumDuration.Enabled = If(MainActive, True, False)
        Me.inpnumTrigger.Enabled = If(MainActive, True, False)
        Me.inpnumTShift.Enabled = If(MainActive, True, False)
        Me.inpoptScalingAuto.Enabled = If(MainActive, True, False)
        Me.inpoptScalingManual.Enabled = If(MainActive, True, False)
        Me.inpbutCopyToClipBoard.Enabled = If(MainActive, True, False)
        Me.inpbutResetTrigger.Enabled = If(MainActive, True, False)

        Me.inpoptZ.Enabled = If(MainActive, True, False)
        Me.inpoptC.Enabled = If(MainActive, True, False)
        Me.inpoptA.Enabled = If(MainActive, True, False)


        'Signals
        Me.inpoptSig1.Enabled = If(CH1 Is Nothing, False, True)
        Me.inpoptSig2.Enabled = If(CH2 Is Nothing, False, True)
        Me.inpoptSig3.Enabled = If(CH3 Is Nothing, False, True)
        Me.inpoptSig4.Enabled = If(CH4 Is Nothing, False, True)
        Me.inpchkIncludeS1.Enabled = If(CH1 Is Nothing, False, True)
        Me.inpchkIncludeS2.Enabled = If(CH2 Is Nothing, False, True)
        Me.inpchkIncludeS3.Enabled = If(CH3 Is Nothing, False, True)
        Me.inpchkIncludeS4.Enabled = If(CH4 Is Nothing, False, True)
        ' Copying S1 into S2 to S4 is offered only while channel 1 holds a signal, regardless of
        ' whether the target channel is empty.
        Me.inpbutLoadS2FromS1.Enabled = If(CH1 Is Nothing, False, True)
        Me.inpbutLoadS3FromS1.Enabled = If(CH1 Is Nothing, False, True)
        Me.inpbutLoadS4FromS1.Enabled = If(CH1 Is Nothing, False, True)

        'Allgemein
        Me.panResultThirdOctave.Visible = ViewLevelResults
        Me.panTimeSignal.Visible = ViewP
        Me.panRMSSignal.Visible = ViewFastSlow
        ' Each pane follows exactly one View flag: panResultThirdOctave follows ViewLevelResults
        ' and panResultCH follows ViewThirdOctave.
        Me.panResultCH.Visible = ViewThirdOctave
        ' A container stays visible while at least one of its two panes is shown, so hiding both
        ' views hides the whole container.
        Me.panSignals.Visible = (ViewP Or ViewFastSlow)
        Me.panResult.Visible = (ViewThirdOctave Or ViewLevelResults)

    End Sub

    ''' <summary>
    ''' Clears and refills grdResult. It writes two header rows, then two rows for each channel that
    ''' has samples and is visible. With no such channel, only the headers remain.
    ''' </summary>
    Private Sub RefreshResultTable()

        Const SignalCol As Integer = 0

        Dim i As Integer = 0
        Dim NewRow As Row = Nothing

        ' Data columns are numbered 1 to 11 in this order. Column 0 (SignalCol) is left without
        ' text, which is why the grid has 12 columns.
        i += 1 : Dim CWSignalCol = i
        i += 1 : Dim CWWeightCol = i
        i += 1 : Dim CWFmaxCol = i
        i += 1 : Dim CWSmaxCol = i
        i += 1 : Dim CWPeakCol = i
        i += 1 : Dim CWSELCol = i
        i += 1 : Dim CWPeakPlusCol = i
        i += 1 : Dim CWPeakMinCol = i
        i += 1 : Dim CWSEL10dBCol = i
        i += 1 : Dim CWt10dBCol = i
        i += 1 : Dim CWNPCol = i

        'Direct
        With Me.grdResult
            .Redraw = False

            .BackColor = Color.AntiqueWhite
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes

            ' Setting Rows.Count to 0 discards every earlier row, so no stale channel rows survive
            ' a refresh.
            .Cols.Count = 12
            .Rows.Count = 0

            'Header 1
            NewRow = .Rows.Add
            NewRow(CWSignalCol) = "Signal"
            NewRow(CWWeightCol) = "Bewertung"
            NewRow(CWFmaxCol) = "L_Fmax"
            NewRow(CWSmaxCol) = "L_Smax"
            NewRow(CWPeakCol) = "L_Peak"
            NewRow(CWPeakPlusCol) = "L_Peak+"
            NewRow(CWPeakMinCol) = "L_Peak-"
            NewRow(CWSELCol) = "L_E"
            NewRow(CWNPCol) = "N_c"
            NewRow(CWSEL10dBCol) = "L_p,-10dB"
            NewRow(CWt10dBCol) = "t_-10dB"

            ' The second header row holds units. Signal and weighting columns get none.
            NewRow = .Rows.Add
            NewRow(CWFmaxCol) = "dB"
            NewRow(CWSmaxCol) = "dB"
            NewRow(CWPeakCol) = "dB"
            NewRow(CWPeakPlusCol) = "dB"
            NewRow(CWPeakMinCol) = "dB"
            NewRow(CWSELCol) = "dB"
            NewRow(CWNPCol) = "[1]"
            NewRow(CWSEL10dBCol) = "dB"
            NewRow(CWt10dBCol) = "s"

            'Symbole
            For i = 0 To .Cols.Count - 1
                ' Only the first header row, the quantity names, is passed to SymbolizeTextInGrid.
                ' The unit row stays plain text.
                Dim CellRange As CellRange = .GetCellRange(0, i)
                FlexGridTools.SymbolizeTextInGrid(Me.grdResult, CellRange)
            Next

            'Daten
            .Rows.Fixed = 2
            ' Both header rows are fixed and frozen, so they stay in place while data rows scroll.
            .Rows.Frozen = 2 'keine Scrollzeilen

            Dim Fmt = "0.0"
            Dim Value As Double = 0

            For SignalNr As Integer = 1 To 4
                Dim Signal As OscarChannel = SignalNr
                ' This local WAV hides the form's WAV field inside the loop, so each channel's own
                ' signal is read.
                Dim WAV As WAVSignal = Signals(Signal)

                ' A channel gets rows only when it exists, has at least one sample and is marked
                ' visible.
                If WAV IsNot Nothing AndAlso WAV.SampleCount > 0 AndAlso SignalVisible(Signal) Then

                    'Constant Level Signal
                    NewRow = .Rows.Add
                    NewRow(CWSignalCol) = "S" & SignalNr.ToString

                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.Z Then
                        NewRow(CWWeightCol) = "Z"

                        ' Sound pressure levels use 20·log10 against 20 µPa. For example, Fmax = 1
                        ' Pa gives 1 / 2e-5 = 50000, and 20·log10(50000) ≈ 93.98, shown as "94.0".
                        Value = 20 * Log10(WAV.Levels.l.Fmax / 20 / 0.000001)
                        NewRow(CWFmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.l.Smax / 20 / 0.000001)
                        NewRow(CWSmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.l.Peak / 20 / 0.000001)
                        NewRow(CWPeakCol) = Format(Value, Fmt)
                        ' Exposure, for every weighting, is an energy quantity, so it uses 10·log10 against
                        ' 400e-12, the square of 20 µPa. For example, SEL 4e-6 Pa²s gives 4e-6 /
                        ' 4e-10 = 10000, which is 40.0 dB.
                        Value = 10 * Log10(WAV.Levels.l.SEL / 400 / 0.000000000001)
                        NewRow(CWSELCol) = Format(Value, Fmt)

                    End If
                    ' The three weighting blocks differ only in which Levels set they read: l for
                    ' Z, a for A, c for C. A weighting outside Z, A and C leaves the weighting and
                    ' level cells empty. Peak+, Peak-, N_c and the -10 dB columns always stay
                    ' empty in this row.
                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.A Then
                        NewRow(CWWeightCol) = "A"

                        Value = 20 * Log10(WAV.Levels.a.Fmax / 20 / 0.000001)
                        NewRow(CWFmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.a.Smax / 20 / 0.000001)
                        NewRow(CWSmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.a.Peak / 20 / 0.000001)
                        NewRow(CWPeakCol) = Format(Value, Fmt)
                        Value = 10 * Log10(WAV.Levels.a.SEL / 400 / 0.000000000001)
                        NewRow(CWSELCol) = Format(Value, Fmt)

                    End If
                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.C Then
                        NewRow(CWWeightCol) = "C"

                        Value = 20 * Log10(WAV.Levels.c.Fmax / 20 / 0.000001)
                        NewRow(CWFmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.c.Smax / 20 / 0.000001)
                        NewRow(CWSmaxCol) = Format(Value, Fmt)
                        Value = 20 * Log10(WAV.Levels.c.Peak / 20 / 0.000001)
                        NewRow(CWPeakCol) = Format(Value, Fmt)
                        Value = 10 * Log10(WAV.Levels.c.SEL / 400 / 0.000000000001)
                        NewRow(CWSELCol) = Format(Value, Fmt)

                    End If

                    'Transient Signal
                    NewRow = .Rows.Add
                    ' The second row per channel marks Fmax and Smax as "---" and fills the
                    ' remaining columns from DirectResult.
                    NewRow(CWSignalCol) = "S" & SignalNr.ToString
                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.C Then
                        NewRow(CWWeightCol) = "C"
                        NewRow(CWFmaxCol) = "---"
                        NewRow(CWSmaxCol) = "---"
                    End If
                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.Z Then
                        NewRow(CWWeightCol) = "Z"
                        NewRow(CWFmaxCol) = "---"
                        NewRow(CWSmaxCol) = "---"
                    End If
                    If WAV.Weighting = FrequencyFilter.FrequencyWeighting.A Then
                        NewRow(CWWeightCol) = "A"
                        NewRow(CWFmaxCol) = "---"
                        NewRow(CWSmaxCol) = "---"
                    End If

                    ' DirectResult is a single object for the whole form, so every visible
                    ' channel's second row shows the same values. N_c is formatted with one
                    ' decimal like the levels.
                    NewRow(CWPeakCol) = Format(DirectResult.LPeak, Fmt)
                    NewRow(CWSELCol) = Format(DirectResult.LE, Fmt)
                    NewRow(CWNPCol) = Format(DirectResult.NP, Fmt)
                    NewRow(CWSEL10dBCol) = Format(DirectResult.LP10dB, Fmt)
                    NewRow(CWt10dBCol) = Format(DirectResult.t10dB, Fmt)
                    NewRow(CWPeakMinCol) = Format(DirectResult.LPeakMin, Fmt)
                    NewRow(CWPeakPlusCol) = Format(DirectResult.LPeakPlus, Fmt)
                    'sonst bleibt es leer
                End If
            Next

            'Fitting
            .AutoSizeCols()

            'Alignment
            For i = 0 To .Cols.Count - 1
                ' Column 0 and the signal and weighting columns hold text and are left-aligned.
                ' Every other column holds numbers and is right-aligned.
                Select Case i
                    Case SignalCol, CWSignalCol, CWWeightCol 'Character
                        .Cols(i).TextAlign = TextAlignEnum.LeftCenter
                        .Cols(i).TextAlignFixed = TextAlignEnum.LeftCenter
                    Case Else 'Number
                        .Cols(i).TextAlign = TextAlignEnum.RightCenter
                        .Cols(i).TextAlignFixed = TextAlignEnum.RightCenter
                End Select
            Next
            ' Applied after the column loop, so the header rows end up centred over both left- and
            ' right-aligned columns.
            .Rows(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Rows(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Rows(0).TextAlign = TextAlignEnum.CenterCenter
            .Rows(1).TextAlign = TextAlignEnum.CenterCenter

            ' Redraw was turned off during the rebuild, so the grid repaints once here instead of
            ' on every cell change.
            .Redraw = True
        End With

    End Sub 'RefreshResultTable

#End Region

End Class
End Namespace
