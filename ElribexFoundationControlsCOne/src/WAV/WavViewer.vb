' Hosts a set of signal panels, each holding one WavSignalViewer, inside a split container, and
' lets the ribbon add, remove, hide, show and select them and build synthetic test signals. Each
' panel is stored in Signals under an index drawn from the ever-increasing panIndex, and Current
' names the selected key, which RefreshControls highlights. Ribbon number boxes and toggle buttons
' write into one shared SignalSetting, and inpbutAddTestsignal_Click turns it into a one-second
' sample array shown in a new panel. RefreshControls writes the settings back into those same
' ribbon controls, so the value and toggle handlers ignore events while InternalCall is True.
Imports Elribex.Foundation.Controls.COne.WAV.WavSignalViewer
Imports Elribex.Foundation.Supplies
Imports Elribex.Foundation.Acoustics

Namespace WAV
Public Class WavViewer

#Disable Warning BC42105 ' Funktion gibt nicht für alle Fälle einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt nicht für alle Fälle einen Wert zurück

    ''' <summary>
    ''' Selects the waveform built by inpbutAddTestsignal_Click; none disables every number box in
    ''' RefreshStatus and maps to no pressed toggle button.
    ''' </summary>
    Private Enum SignalType
        none = 0
        Sine = 1
        Delta = 2
        Rectangle = 3
        Quataza = 4
        Boom = 5
    End Enum

    ''' <summary>
    ''' Ties one split-container panel to the viewer it hosts; Index equals the dictionary key it is
    ''' stored under.
    ''' </summary>
    Private Class Signal
        Public Name As String = ""
        Public Index As Integer = 0
        Public Panel As C1.Win.C1SplitContainer.C1SplitterPanel = Nothing
        Public Viewer As WavSignalViewer = Nothing
    End Class

    ''' <summary>
    ''' Single shared set of generator parameters; the defaults give 20000 samples per second, a 100
    ''' Hz sine and a 0.01 s pulse.
    ''' </summary>
    Private Class SignalSetting
        Public Property Amplitude As Double = 1.0
        Public Property Frequency As Double = 100.0
        Public Property Length As Double = 0.01
        Public Property Shift As Double = 0.0
        Public Property Rate As Integer = 20000
        Public Property SignalType As SignalType = SignalType.Sine
        Public Property QuatazaRadius As Double = 1.0
    End Class

    ''' <summary>
    ''' Last index handed out by NewSignal; it only grows, so removed indices are never reused and
    ''' keys can have gaps.
    ''' </summary>
    Private panIndex As Integer = 0
    Private Signals As Dictionary(Of Integer, Signal) = Nothing
    ''' <summary>
    ''' Key of the selected signal, or 0 when Signals is empty; RefreshControls relies on it being a
    ''' present key whenever Signals has entries.
    ''' </summary>
    Private Current As Integer = 0
    Private panHeaderColorNormal As Color = Color.AliceBlue
    Private SigSet As SignalSetting = Nothing

    ''' <summary>
    ''' InternalCall is raised before InitializeComponent so that value changes made by the designer
    ''' code do not reach the handlers while SigSet is still Nothing; RefreshControls lowers it at
    ''' the end of InitializeControl.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für Designer erforderlich.
        InternalCall = True
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        InitializeControl()
    End Sub

    ''' <summary>
    ''' Order matters: SigSet and SignalToggleControls must exist, and NewSignal must have set
    ''' Current to a real key, before RefreshControls reads them.
    ''' </summary>
    Private Shadows Sub InitializeControl()
        Using bmpIcon As New Bitmap(Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.WaveEditor, New IconingSettings(24), "", Nothing, False))
            Dim hIcon As IntPtr = bmpIcon.GetHicon
            ' The icon is cloned so the form keeps its own Icon object after the source bitmap is
            ' disposed at End Using.
            Me.Icon = CType(Icon.FromHandle(hIcon).Clone, Icon)
        End Using
        SigSet = New SignalSetting
        Me.conMain.Dock = DockStyle.Fill
        Me.panSignal.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
        Signals = New Dictionary(Of Integer, Signal)
        ' Removes any panels placed by the designer so that only panels created by NewSignal
        ' remain.
        Me.conSignals.Panels.Clear()
        SignalToggleControls = New Dictionary(Of SignalType, C1.Win.Ribbon.RibbonToggleButton)
        With SignalToggleControls
            ' Mapping none to Nothing lets RefreshControls look up every SignalType without a
            ' missing key and lets a cleared toggle group map back to none.
            .Add(SignalType.none, Nothing)
            .Add(SignalType.Boom, Me.ribtogSignalBoom)
            .Add(SignalType.Quataza, Me.ribtogSignalQuataza)
            .Add(SignalType.Sine, Me.ribtogSignalSinus)
            .Add(SignalType.Rectangle, Me.ribtogSignalRectangle)
            .Add(SignalType.Delta, Me.ribtogSignalDelta)
        End With
        NewSignal()
        SetTooltips()
        Me.SetVisualStyle("", False, True)
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Highlights the selected panel and copies SigSet into the ribbon while InternalCall
    ''' suppresses the resulting change events, then updates which boxes are enabled.
    ''' </summary>
    Private Shadows Sub RefreshControls()
        MyBase.RefreshControls()
        InternalCall = True

        If Signals.Count > 0 Then
            ' Keys run from 1 to panIndex with possible gaps from removals, hence the ContainsKey
            ' check; every present panel is reset before the current one is marked.
            For i As Integer = 1 To panIndex
                If Signals.ContainsKey(i) Then
                    Signals(i).Panel.BackColor = Color.AliceBlue
                    Signals(i).Panel.HeaderBackColor = panHeaderColorNormal
                End If
            Next

            Signals(Current).Panel.HeaderBackColor = Color.Goldenrod
        End If

        Me.ribnumAmplitude.Value = SigSet.Amplitude
        Me.ribnumFrequency.Value = SigSet.Frequency
        Me.ribnumSamplingrate.Value = SigSet.Rate
        Me.ribnumSignalLength.Value = SigSet.Length
        Me.ribnumQuatazaRadius.Value = SigSet.QuatazaRadius
        Me.ribnumSignalShift.Value = SigSet.Shift
        ' Setting PressedButton through one toggle selects the matching button; for none the
        ' lookup gives Nothing and no button stays pressed.
        Me.ribtogSignalBoom.PressedButton = SignalToggleControls(SigSet.SignalType)

        InternalCall = False
        RefreshStatus()
    End Sub

    Private Shadows Sub RefreshStatus()
        Me.ribnumSamplingrate.Enabled = True
        Me.ribnumSignalShift.Enabled = True
        ' The radius is disabled first and enabled only for Quataza. Rate and shift stay enabled for
        ' every type except none.
        Me.ribnumQuatazaRadius.Enabled = False

        Select Case SigSet.SignalType
            Case SignalType.Boom
                Me.ribnumAmplitude.Enabled = True
                Me.ribnumFrequency.Enabled = False
                Me.ribnumSignalLength.Enabled = True
                Me.ribnumQuatazaRadius.Enabled = False
            Case SignalType.none
                Me.ribnumSamplingrate.Enabled = False
                Me.ribnumSignalShift.Enabled = False
                Me.ribnumAmplitude.Enabled = False
                Me.ribnumFrequency.Enabled = False
                Me.ribnumSignalLength.Enabled = False
                Me.ribnumQuatazaRadius.Enabled = False
            Case SignalType.Delta
                Me.ribnumAmplitude.Enabled = True
                Me.ribnumFrequency.Enabled = False
                Me.ribnumSignalLength.Enabled = False
                Me.ribnumQuatazaRadius.Enabled = False
            Case SignalType.Rectangle
                Me.ribnumAmplitude.Enabled = True
                Me.ribnumFrequency.Enabled = False
                Me.ribnumSignalLength.Enabled = True
                Me.ribnumQuatazaRadius.Enabled = False
            Case SignalType.Quataza
                Me.ribnumAmplitude.Enabled = False
                Me.ribnumFrequency.Enabled = False
                Me.ribnumSignalLength.Enabled = False
                Me.ribnumQuatazaRadius.Enabled = True
            Case SignalType.Sine
                Me.ribnumAmplitude.Enabled = True
                Me.ribnumFrequency.Enabled = True
                Me.ribnumSignalLength.Enabled = False
                Me.ribnumQuatazaRadius.Enabled = False
        End Select
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Anzeige von WAV-Dateien"
    End Sub

    ''' <summary>
    ''' Creates the next panel and either a blank viewer or the given one, registers both under the
    ''' new index and makes it Current.
    ''' </summary>
    Private Sub NewSignal(Optional Viewer As WavSignalViewer = Nothing)
        panIndex += 1
        Dim strName As String = "Signal " & panIndex.ToString
        Dim Signale As New Signal With {.Index = panIndex}
        Signale.Panel = New C1.Win.C1SplitContainer.C1SplitterPanel
        Signale.Panel.Name = "panSignal" & panIndex.ToString
        Signale.Panel.Dock = C1.Win.C1SplitContainer.PanelDockStyle.None
        Signale.Panel.Visible = True
        Signale.Panel.Text = strName

        If Viewer Is Nothing Then
            ' Assigning the WithEvents field moves the SignalChanged subscription to this viewer,
            ' so only the most recently added viewer triggers SignalViewer_SignalChanged.
            SignalViewer = New WavSignalViewer
        Else
            SignalViewer = Viewer
        End If

        Signale.Viewer = SignalViewer
        Signale.Viewer.Name = "viwSignal" & panIndex.ToString
        Signale.Viewer.Dock = DockStyle.Fill
        Signale.Viewer.Visible = True

        Signals.Add(panIndex, Signale)
        Me.conSignals.Panels.Add(Signale.Panel)

        Signale.Panel.Controls.Add(Signale.Viewer)
        ' Panel and viewer reference each other through Tag.
        Signale.Panel.Tag = Signale.Viewer
        Signale.Viewer.Tag = Signale.Panel

        AddHandler Signale.Panel.HeaderClick, AddressOf pan_HeaderClick
        ' Taken from the new panel before any highlighting, so it holds the panel's default header
        ' colour for RefreshControls to restore.
        panHeaderColorNormal = Signale.Panel.HeaderBackColor
        Current = panIndex
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is not confirmed with OK.
    ''' </summary>
    Private Function GetFilename() As String
        Dim Dialog As New OpenFileDialog
        With Dialog
            .CheckPathExists = True
            .Filter = "wav Dateien (*.wav)|*.wav|Zeit - Druck Datei (*.txt)|*.txt"
            .FilterIndex = 0
            .Multiselect = False
            .SupportMultiDottedExtensions = True
            .Title = "Auswahl einer Signal-Datei"
            .InitialDirectory = CStr(0)
            If .ShowDialog = DialogResult.OK Then
                Return .FileName
            End If
        End With
        Return ""
    End Function

    Private Sub ribbutAddSignal_Click(sender As Object, e As EventArgs) Handles ribbutAddSignal.Click
        NewSignal()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Finds the signal whose panel raised the click by reference comparison, selects it, and lets
    ''' RefreshControls move the highlight.
    ''' </summary>
    Private Sub pan_HeaderClick(sender As Object, e As EventArgs)
        If Not InternalCall Then
            Dim pan As C1.Win.C1SplitContainer.C1SplitterPanel = sender

            For Each obj In Signals.Values
                If obj.Panel Is pan Then
                    Current = obj.Index
                End If
            Next

            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Detaches and disposes viewer and panel, drops the dictionary entry, then FindNextCurrent
    ''' picks a new selection because Current no longer names a key.
    ''' </summary>
    Private Sub ribburRemoveSignal_Click(sender As Object, e As EventArgs) Handles ribbutRemoveSignal.Click
        If Not InternalCall AndAlso Signals.ContainsKey(Current) Then
            With Signals(Current)
                .Panel.Controls.Remove(.Viewer)
                .Viewer.Dispose()
                .Viewer = Nothing
                Me.conSignals.Panels.Remove(.Panel)
                RemoveHandler .Panel.HeaderClick, AddressOf pan_HeaderClick
                .Panel.Dispose()
                .Panel = Nothing
            End With
            Signals.Remove(Current)
            FindNextCurrent()
        End If
    End Sub

    ''' <summary>
    ''' First searches downward from Current - 1 for a visible panel, then upward from 1 to the
    ''' largest key. Example: keys 1, 2, 3 all visible and Current = 2 just removed finds 1; with
    ''' Current = 1 removed the downward pass finds nothing and the upward pass stops at 2.
    ''' </summary>
    Private Sub FindNextCurrent()
        Dim newCurrent As Integer = 0

        If Signals.Count > 0 Then

            Do
                Current -= 1
                If Signals.Keys.Contains(Current) AndAlso Signals(Current).Panel.Visible Then
                    newCurrent = Current
                    Exit Do
                End If
            Loop While Current > 0

            ' No visible panel below the old position, so the search restarts at 1.
            If newCurrent = 0 Then
                Current = 0

                Do
                    Current += 1
                    If Signals.Keys.Contains(Current) AndAlso Signals(Current).Panel.Visible Then
                        newCurrent = Current
                        Exit Do
                    End If
                Loop While Current < Signals.Keys.Max
            Else
                Current = newCurrent
            End If
        Else

            ' With no signals left, 0 marks that nothing is selected and RefreshControls skips the
            ' highlighting.
            Current = 0
        End If

        RefreshControls()
    End Sub

    ''' <summary>
    ''' Only visibility changes; the hidden panels stay in Signals and Current is unchanged.
    ''' </summary>
    Private Sub ribgrpHideButCurrent_Click(sender As Object, e As EventArgs) Handles ribgrpHideButCurrent.Click
        For Each obj In Signals.Values
            If obj.Index <> Current Then
                obj.Panel.Visible = False
            End If
        Next
    End Sub

    Private Sub ribbutShowAll_Click(sender As Object, e As EventArgs) Handles ribbutShowAll.Click
        For Each obj In Signals.Values
            obj.Panel.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' The hidden panel stays in Signals, but FindNextCurrent only accepts visible panels, so the
    ''' selection moves elsewhere.
    ''' </summary>
    Private Sub ribbutHideSelected_Click(sender As Object, e As EventArgs) Handles ribbutHideSelected.Click
        If Not InternalCall AndAlso Signals.ContainsKey(Current) Then
            Signals(Current).Panel.Visible = False
            FindNextCurrent()
        End If
    End Sub

    Private Sub SignalViewer_SignalChanged() Handles SignalViewer.SignalChanged
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Builds Rate + 1 samples covering 0 to 1 s with step 1 / Rate. Offset is the middle sample:
    ''' at Rate 20000, Offset is 10000, dt is 5E-05 and sample 10000 lies at 0.5 s.
    ''' </summary>
    Private Sub inpbutAddTestsignal_Click(sender As Object, e As EventArgs) Handles inpbutAddTestSignal.Click
        Dim Signal(0 To SigSet.Rate) As Double
        Dim SignalTime(0 To SigSet.Rate) As Double
        Dim Offset As Integer = SigSet.Rate \ 2
        Dim dt As Double = 1 / SigSet.Rate

        If SigSet.SignalType = SignalType.Quataza Then
            For i As Integer = 0 To SigSet.Rate
                ' Rounding to 10 decimals makes times such as 10000 * 5E-05 equal exactly 0.5,
                ' which the 0.5 s comparisons below depend on.
                SignalTime(i) = Math.Round(i * dt, 10)
            Next

            ' Requests 65536 samples at the same step dt and radius from the Quataza library.
            Dim quatazaSignal As Single() = Quataza.GetQuatazaSignal(SigSet.QuatazaRadius, dt, 65536)
            Dim maxValue As Double = Double.NegativeInfinity
            Dim quatazaValues As Double() = New Double(0 To quatazaSignal.Length - 1) {}
            Dim OffsetMax As Integer = -1

            For i As Integer = 0 To quatazaSignal.Length - 1
                ' Strict greater-than keeps the first index of the maximum if it occurs more than
                ' once.
                If quatazaSignal(i) > maxValue Then
                    maxValue = quatazaSignal(i)
                    OffsetMax = i
                End If
            Next

            ' The Quataza samples are shifted so that their highest sample lands on index Offset, at
            ' the middle of the second.
            For i As Integer = 0 To quatazaSignal.Length - 1
                ' Example: with the peak at OffsetMax = 300 and Offset = 10000, sample i goes to i
                ' + 9700, so at Rate 20000 samples beyond i = 10300 fall outside the array and are
                ' dropped.
                If i + Offset - OffsetMax >= 0 AndAlso i + Offset - OffsetMax <= SigSet.Rate Then
                    Signal(i + Offset - OffsetMax) = quatazaSignal(i)
                End If
            Next
        Else
            For i As Integer = 0 To SigSet.Rate
                SignalTime(i) = Math.Round(i * dt, 10)
                Select Case SigSet.SignalType
                    Case SignalType.Delta
                        ' True only at i = Offset, so the delta is a single sample of the set
                        ' amplitude at 0.5 s.
                        If i >= Offset AndAlso i <= Offset Then
                            Signal(i) = SigSet.Amplitude
                        Else
                            Signal(i) = 0.0
                        End If
                    Case SignalType.Rectangle
                        ' Amplitude holds from 0.5 s to 0.5 s + Length inclusive; at Rate 20000
                        ' and Length 0.01 that is indices 10000 to 10200, 201 samples.
                        If SignalTime(i) < 0.5 OrElse SignalTime(i) > 0.5 + SigSet.Length Then
                            Signal(i) = 0.0
                        Else
                            Signal(i) = SigSet.Amplitude
                        End If
                    Case SignalType.Boom
                        If SignalTime(i) < 0.5 OrElse SignalTime(i) > 0.5 + SigSet.Length Then
                            ' Outside the pulse the sample keeps its default 0.0.
                            Continue For
                        Else
                            ' Linear ramp from +Amplitude at 0.5 s through 0 at mid-pulse to
                            ' -Amplitude at 0.5 s + Length, since Length * 2 * A / Length = 2 * A.
                            Signal(i) = SigSet.Amplitude - ((SignalTime(i) - 0.5) * 2.0 * SigSet.Amplitude / SigSet.Length)
                        End If
                    Case SignalType.Sine
                        ' At 100 Hz and Rate 20000 this gives 100 periods over the second with 200
                        ' samples each.
                        Signal(i) = SigSet.Amplitude * Math.Sin(SignalTime(i) * 2 * Math.PI * SigSet.Frequency)
                End Select
            Next
        End If

        Dim Viewer As New WavSignalViewer(SignalTime, Signal, "")
        NewSignal(Viewer)
        RefreshControls()
    End Sub

    ''' <summary>
    ''' One handler for all six number boxes; the Is comparisons pick which SigSet field the sender
    ''' writes, and the InternalCall check stops the write-back in RefreshControls from feeding into
    ''' SigSet again.
    ''' </summary>
    Private Sub ribnumSigSet_ValueChanged(sender As Object, e As EventArgs) Handles ribnumQuatazaRadius.ValueChanged, ribnumSignalShift.ValueChanged, ribnumSignalLength.ValueChanged, ribnumSamplingrate.ValueChanged, ribnumFrequency.ValueChanged, ribnumAmplitude.ValueChanged
        If Not InternalCall Then
            Dim Wert As C1.Win.Ribbon.RibbonNumericBox = sender

            Select Case True
                Case Wert Is ribnumAmplitude
                    SigSet.Amplitude = Wert.Value
                Case Wert Is ribnumFrequency
                    SigSet.Frequency = Wert.Value
                Case Wert Is ribnumSamplingrate
                    SigSet.Rate = Wert.Value
                Case Wert Is ribnumSignalLength
                    SigSet.Length = Wert.Value
                Case Wert Is ribnumSignalShift
                    SigSet.Shift = Wert.Value
                Case Wert Is ribnumQuatazaRadius
                    SigSet.QuatazaRadius = Wert.Value
            End Select

            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five toggles; the pressed button is matched back to its SignalType. If no
    ''' button is pressed, PressedButton is Nothing and matches the none entry, so the type becomes
    ''' none.
    ''' </summary>
    Private Sub ribtogSignalQuataza_Click(sender As Object, e As EventArgs) Handles ribtogSignalQuataza.PressedButtonChanged, ribtogSignalSinus.PressedButtonChanged, ribtogSignalRectangle.PressedButtonChanged, ribtogSignalDelta.PressedButtonChanged, ribtogSignalBoom.PressedButtonChanged
        If Not InternalCall Then
            Dim Wert As C1.Win.Ribbon.RibbonToggleButton = sender

            For Each SigType In SignalToggleControls.Keys()
                If SignalToggleControls(SigType) Is Wert.PressedButton Then SigSet.SignalType = SigType
            Next

            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Declared WithEvents so SignalChanged refreshes the ribbon; NewSignal reassigns it for every
    ''' panel.
    ''' </summary>
    Private WithEvents SignalViewer As WavSignalViewer = Nothing
    ''' <summary>
    ''' Filled in InitializeControl with one entry per SignalType, none included.
    ''' </summary>
    Dim SignalToggleControls As Dictionary(Of SignalType, C1.Win.Ribbon.RibbonToggleButton) = Nothing
End Class
End Namespace
