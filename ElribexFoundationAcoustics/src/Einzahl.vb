' Computes single-value sound levels from a sampled signal. Calculate feeds each sample through
' CalcIt, which, as CalcFlags selects, routes it to the A/C weighting cascade, the unweighted
' path, the third-octave resonator bank and the differential and integral trackers.
' CalcWeightedMeasure turns each weighted sample into running SEL energy, peaks and Fast/Slow
' exponential RMS maxima held in myLevels. WeightedResult then converts those linear values to dB
' in place. All filter memories live in mySignalStore, so ResetSignal (and InitTerzFilter for
' bands) must run before a new signal, and SignalSamplingTime must be set before InitTerzFilter.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Signals

Partial Public Class Einzahl
    Implements IResult_Levels_Event_readonly
    ''' <summary>
    ''' These time series are filled only while ProvideSignalsOfTime is True. They stay Nothing
    ''' until ResetSignal replaces them with empty lists, which also discards earlier samples.
    ''' </summary>
    Public CWeightedSignal As List(Of Double) = Nothing
    Public AWeightedSignal As List(Of Double) = Nothing

    Public CFastSignal As List(Of Double) = Nothing
    Public AFastSignal As List(Of Double) = Nothing
    Public ZFastSignal As List(Of Double) = Nothing

    Public CSlowSignal As List(Of Double) = Nothing
    Public ASlowSignal As List(Of Double) = Nothing
    Public ZSlowSignal As List(Of Double) = Nothing

    Private _ProvideSignalsOfTime As Boolean = False

    ''' <summary>
    ''' True installs the six-stage A/C cascade with a 2 µs interpolation step; with False the stage
    ''' list stays empty.
    ''' </summary>
    Public Sub New(CalcWithFilterAC As Boolean)
        If CalcWithFilterAC Then
            SetFilterAC(0.000002)
        End If
    End Sub

    ''' <summary>
    ''' Read on every sample in CalcWeightedMeasures and CalcWeightedMeasure, so switching it on
    ''' mid-signal starts the lists at that sample rather than at the first one.
    ''' </summary>
    Public Property ProvideSignalsOfTime As Boolean
        Get
            Return _ProvideSignalsOfTime
        End Get
        Set
            _ProvideSignalsOfTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds linear sums and amplitudes during Calculate and dB values only after WeightedResult.
    ''' The same Result object is returned every time, so a later calculation overwrites what an
    ''' earlier caller received.
    ''' </summary>
    Public ReadOnly Property Levels As Result
        Get
            Return Me.myLevels
        End Get
    End Property

    ''' <summary>
    ''' The three exposure properties return Nothing; only the level properties below carry data.
    ''' </summary>
    Public ReadOnly Property EZ As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly Implements IResult_Levels_Event_readonly.EZ
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property EA As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly Implements IResult_Levels_Event_readonly.EA
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property EC As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly Implements IResult_Levels_Event_readonly.EC
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Wraps the unweighted SEL. It is a level only after WeightedResult has converted it; before
    ''' that it is the raw sum of p²·dt.
    ''' </summary>
    Public ReadOnly Property L_EZ As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly Implements IResult_Levels_Event_readonly.L_EZ
        Get
            Return New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly(Me.myLevels.l.SEL)
        End Get
    End Property

    Public ReadOnly Property L_EA As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly Implements IResult_Levels_Event_readonly.L_EA
        Get
            Return New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly(Me.myLevels.a.SEL)
        End Get
    End Property
    Public ReadOnly Property L_EC As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly Implements IResult_Levels_Event_readonly.L_EC
        Get
            Return New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly(Me.myLevels.c.SEL)
        End Get
    End Property
    ''' <summary>
    ''' Clears the Slow/Fast averages, the A/C stage memories and time series, and the differential
    ''' and integral. It does not clear the resonator states or band clocks, which only
    ''' ClearSignalTerz (reached through InitTerzFilter) resets.
    ''' </summary>
    Public Sub ResetSignal()
        ResetSignalSlow()
        ResetSignalFast()
        ResetSignalAC()
        ResetSignalDifferential()
        ResetSignalIntegral()
    End Sub

    Private Sub ResetSignalSlow()
        For i As Integer = 0 To ChannelCount - 1
            mySignalStore.Slow(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Exponential averaging: each call moves the channel value toward p by the fraction
    ''' SignalSamplingTime / 1 s. At 1/48000 s a step input therefore reaches about 63 % after 48000
    ''' samples. Channels outside 0..49 return 0 and keep no state.
    ''' </summary>
    Private Function CalcSignalSlow(Channel As Integer, p As Double) As Double
        If Channel > -1 And Channel < ChannelCount Then
            mySignalStore.Slow(Channel) += (p - mySignalStore.Slow(Channel)) * SignalSamplingTime / TimeConstantSlow
            Return mySignalStore.Slow(Channel)
        Else
            Return 0.0
        End If
    End Function

    Private Sub ResetSignalFast()
        For i As Integer = 0 To ChannelCount - 1
            mySignalStore.Fast(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Same recursion with the 0.125 s constant, so at 1/48000 s the step factor is 1/6000, eight
    ''' times that of Slow.
    ''' </summary>
    Private Function CalcSignalFast(Channel As Integer, p As Double) As Double
        If Channel > -1 And Channel < ChannelCount Then
            mySignalStore.Fast(Channel) += (p - mySignalStore.Fast(Channel)) * SignalSamplingTime / TimeConstantFast
            Return mySignalStore.Fast(Channel)
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Builds the cascade that CalcSignalAC reads in list order. Two identical high-passes and two
    ''' identical low-passes form the C path (ending at stage index 3), and two further high-passes
    ''' complete the A path (ending at index 5). High-pass coefficients are 1 − step/τ and low-pass
    ''' coefficients are step/τ. With the 2 µs step the 12.2 kHz low-pass gets 2e-6 / 1.3045e-5 ≈
    ''' 0.153, and the 20.6 Hz high-pass gets ≈ 0.99974.
    ''' </summary>
    Private Sub SetFilterAC(InterpolationTime As Double)
        Me.myACFilter.InterpolationTime = InterpolationTime
        ' Fixed output gains applied in CalcSignalAC; the C output is left unscaled.
        Me.myACFilter.Amplification.AValue = 1.2588966287700007
        Me.myACFilter.Amplification.CValue = 1.0
        Const tHP1c = 0.00772596811125706 'Hochpass erster Ordnung bei 20.6Hz
        Const tHP2 = 0.00147776177429801 'Hochpass erster Ordnung bei 107.7Hz
        Const tTP3c = 0.00001304548713868 'Tiefpass erster Ordnung bei 12.2kHz
        Const tHP4 = 0.00021568633025057 'Hochpass erster Ordnung bei 737.9Hz
        Dim FilterSettings As ACFilterSettings

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.HighPass
        FilterSettings.Value = 1 - Me.myACFilter.InterpolationTime / tHP1c
        Me.myACFilter.Settings.Add(FilterSettings)

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.HighPass
        FilterSettings.Value = 1 - Me.myACFilter.InterpolationTime / tHP1c
        Me.myACFilter.Settings.Add(FilterSettings)

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.LowPass
        FilterSettings.Value = Me.myACFilter.InterpolationTime / tTP3c
        Me.myACFilter.Settings.Add(FilterSettings)

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.LowPass
        FilterSettings.Value = Me.myACFilter.InterpolationTime / tTP3c
        Me.myACFilter.Settings.Add(FilterSettings)

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.HighPass
        FilterSettings.Value = 1 - Me.myACFilter.InterpolationTime / tHP2
        Me.myACFilter.Settings.Add(FilterSettings)

        FilterSettings = New ACFilterSettings()
        FilterSettings.Flag = FilterType.HighPass
        FilterSettings.Value = 1 - Me.myACFilter.InterpolationTime / tHP4
        Me.myACFilter.Settings.Add(FilterSettings)
    End Sub

    ''' <summary>
    ''' Recreates the six stage memories, restarts both oversampling clocks and replaces every
    ''' time-series list with an empty one. This is also what makes the ACValues slots non-Nothing
    ''' before the first CalcSignalAC.
    ''' </summary>
    Private Sub ResetSignalAC()
        For i As Integer = 0 To Me.mySignalStore.ACValues.Count - 1
            Me.mySignalStore.ACValues(i) = New FilterValues()
            Me.mySignalStore.ACValues(i).Input = 0
            Me.mySignalStore.ACValues(i).Output = 0
            Me.mySignalStore.TimeIn = 0
            Me.mySignalStore.TimeOut = 0
        Next
        Me.AWeightedSignal = New List(Of Double)()
        Me.CWeightedSignal = New List(Of Double)()

        Me.ASlowSignal = New List(Of Double)()
        Me.CSlowSignal = New List(Of Double)()
        Me.ZSlowSignal = New List(Of Double)()

        Me.AFastSignal = New List(Of Double)()
        Me.CFastSignal = New List(Of Double)()
        Me.ZFastSignal = New List(Of Double)()
    End Sub

    ''' <summary>
    ''' Advances the output clock by one sample, then runs the cascade at the fine InterpolationTime
    ''' step, holding p constant, until the internal clock catches up. With 1/48000 s samples and a
    ''' 2 µs step, the first sample gets 11 passes (TimeIn 0 … 20 µs) and the second gets 10,
    ''' averaging about 10.4. Stage order in Settings must match the ACValues slot indices.
    ''' </summary>
    Private Function CalcSignalAC(p As Double) As ACValues
        Dim res As ACValues
        Dim DummySignal As Double
        Dim i As Integer
        With Me.mySignalStore
            .TimeOut += SignalSamplingTime
            While .TimeIn < .TimeOut
                DummySignal = p
                i = 0
                For Each Item As ACFilterSettings In Me.myACFilter.Settings
                    ' Discrete first-order high-pass y = x − x_prev + a·y_prev; Input keeps this
                    ' stage's previous input.
                    If Item.Flag = FilterType.HighPass Then
                        .ACValues(i).Output = DummySignal - .ACValues(i).Input + .ACValues(i).Output * Item.Value
                        .ACValues(i).Input = DummySignal
                    Else
                        .ACValues(i).Output += (DummySignal - .ACValues(i).Output) * Item.Value
                    End If
                    ' Each stage's output becomes the next stage's input.
                    DummySignal = .ACValues(i).Output
                    i += 1
                Next
                .TimeIn += myACFilter.InterpolationTime
            End While

            ' Only the state after the last sub-step is reported: slot 5 (all six stages) for A
            ' and slot 3 (first four stages) for C.
            res = New ACValues()
            res.AValue = .ACValues(5).Output * Me.myACFilter.Amplification.AValue
            res.CValue = .ACValues(3).Output * Me.myACFilter.Amplification.CValue

        End With
        Return res
    End Function

    Private Sub ResetSignalDifferential()
        Me.myLevels.Differential = 0.0
        Me.mySignalStore.Differential = 0
    End Sub

    ''' <summary>
    ''' Backward difference against the previous sample. The first sample after a reset uses 0 as
    ''' its predecessor, so p = 1 at 1/48000 s gives 48000. Only the latest value is kept in Levels.
    ''' </summary>
    Private Sub CalcDifferential(p As Double)
        Me.myLevels.Differential = (p - Me.mySignalStore.Differential) / SignalSamplingTime
        Me.mySignalStore.Differential = p
    End Sub

    Private Sub ResetSignalIntegral()
        Me.myLevels.Integral = 0.0
        Me.mySignalStore.Integral = 0
    End Sub

    ''' <summary>
    ''' Rectangle-rule running sum of p·dt; after the call, Levels.Integral always equals the stored
    ''' sum.
    ''' </summary>
    Private Sub CalcIntegral(p As Double)
        Me.myLevels.Integral = Me.mySignalStore.Integral + p * SignalSamplingTime
        Me.mySignalStore.Integral = Me.myLevels.Integral
    End Sub

    ''' <summary>
    ''' Builds three series resonators per band for bands 0..48 (filters 0..146), fills faktor once
    ''' per instance, and finally clears all resonator state. It must run after SignalSamplingTime
    ''' is set, because the resonator step dT1 depends on it.
    ''' </summary>
    Public Sub InitTerzFilter(Optional CalcFactors As Boolean = False)
        Const Q1 = fn
        Const dQ1 = dn
        Const Q2 = fz
        Const dQ2 = dz
        Const Q3 = fh
        Const dQ3 = dh
        Dim fTest As Double
        Dim Amplifauktor As Double
        Dim f0 As Double
        Dim dQ As Double
        Dim dT1 As Double
        Dim filterNr = 0
        For Terznr = 0 To 48
            ' Band n is centred on the middle frequency of index n − 1, so band 0 uses index −1.
            fTest = ThirdOctaveSpectrum.GetMiddleFrequency(Terznr - 1)
            ' Here f0 briefly holds the sampling rate, and dT1 = 1 / (1000·fTest + 10·fs). For
            ' example, fTest 1000 Hz at 48 kHz gives 1 / 1 480 000 ≈ 0.68 µs, so the resonators
            ' step much finer than the input.
            f0 = 1 / SignalSamplingTime
            dT1 = 1 / (1000 * fTest + 10 * f0)
            ' Filter 3n sits at fh·fTest with quality dh, 3n+1 at fn·fTest with dn, and 3n+2 at
            ' fz·fTest with dz. GetSignalTerz applies them in this order and uses the step of
            ' filter 3n for all three.
            f0 = Q3 * fTest
            dQ = dQ3
            SetResonanz(filterNr, f0, dQ, dT1) : filterNr += 1
            f0 = Q1 * fTest
            dQ = dQ1
            SetResonanz(filterNr, f0, dQ, dT1) : filterNr += 1
            f0 = Q2 * fTest
            dQ = dQ2
            SetResonanz(filterNr, f0, dQ, dT1) : filterNr += 1
        Next
        ' faktor is filled only on the first call per instance; later calls rebuild the resonators
        ' for a new sampling time but keep the gains.
        If mySignalStore.initTerzFilterFlag = False Then
            ' Fixed per-band divisors that normalise the last resonator's output in GetSignalTerz.
            If CalcFactors = False Then
                mySignalStore.faktor(0) = 13152.22
                mySignalStore.faktor(1) = 26234.91
                mySignalStore.faktor(2) = 52327.4
                mySignalStore.faktor(3) = 104361.4
                mySignalStore.faktor(4) = 208114.1
                mySignalStore.faktor(5) = 414955.4
                mySignalStore.faktor(6) = 827225.6
                mySignalStore.faktor(7) = 1648726
                mySignalStore.faktor(8) = 3285107
                mySignalStore.faktor(9) = 6543290
                mySignalStore.faktor(10) = 13027100
                mySignalStore.faktor(11) = 25921160
                mySignalStore.faktor(12) = 51540870
                mySignalStore.faktor(13) = 102392200
                mySignalStore.faktor(14) = 203179400
                mySignalStore.faktor(15) = 402608100
                mySignalStore.faktor(16) = 796363600
                mySignalStore.faktor(17) = 1571710000
                mySignalStore.faktor(18) = 3118099000
                mySignalStore.faktor(19) = 6221425000
                mySignalStore.faktor(20) = 12413380000
                mySignalStore.faktor(21) = 24767940000
                mySignalStore.faktor(22) = 49418540000
                mySignalStore.faktor(23) = 98602950000
                mySignalStore.faktor(24) = 196738700000
                mySignalStore.faktor(25) = 392545400000
                mySignalStore.faktor(26) = 783231000000
                mySignalStore.faktor(27) = 1562751000000
                mySignalStore.faktor(28) = 3118099000000
                mySignalStore.faktor(29) = 6221425000000
                mySignalStore.faktor(30) = 12413380000000
                mySignalStore.faktor(31) = 24767940000000
                mySignalStore.faktor(32) = 49418540000000
                mySignalStore.faktor(33) = 98602950000000
                mySignalStore.faktor(34) = 196738700000000
                mySignalStore.faktor(35) = 392545400000000
                mySignalStore.faktor(36) = 783231000000000
                mySignalStore.faktor(37) = 1562751000000000
                mySignalStore.faktor(38) = 3118099000000000
                mySignalStore.faktor(39) = 6221425000000000
                mySignalStore.faktor(40) = 12413380000000000
                mySignalStore.faktor(41) = 24767940000000000
                mySignalStore.faktor(42) = 49418540000000000
                mySignalStore.faktor(43) = 98602950000000000
                mySignalStore.faktor(44) = 196738700000000000
                mySignalStore.faktor(45) = 392545400000000000
                mySignalStore.faktor(46) = 783231000000000000
                mySignalStore.faktor(47) = 1562751000000000000
                mySignalStore.faktor(48) = 3118099000000000000
            Else
                ' Calibration: each band is driven by a unit sine at 10^(n/10 − 0.1) Hz (n = 0
                ' gives about 0.79 Hz, n = 30 about 794 Hz) with input step 1/(1000·f), and the
                ' settled peak output becomes the band's divisor. faktor is set to 1 first so
                ' GetSignalTerz returns unscaled values, and state is cleared so each band starts
                ' at rest.
                For Terznr As Integer = 0 To 48
                    fTest = 1.0 * Terznr / 10 - 0.1
                    fTest = Math.Exp(fTest * Math.Log(10))
                    dT1 = 1 / fTest / 1000
                    Amplifauktor = 19
                    mySignalStore.faktor(Terznr) = 1
                    ClearSignalTerz()
                    Amplifauktor = GetSinusPeak2(Terznr, fTest, dT1, Amplifauktor)
                    mySignalStore.faktor(Terznr) = Amplifauktor
                Next
            End If
            mySignalStore.initTerzFilterFlag = True
        End If
        ' Leaves every resonator at rest whichever branch ran.
        ClearSignalTerz()
    End Sub

    'Füllen einer Resonanzkomponente
    Private Sub SetResonanz(filternr As Integer, f0 As Double, Q As Double, dT As Double)
        ' Backward-difference form of x''/ω² + x'/(ωQ) + x = dp/dt. With dx = 1/ω², k1 = 1/(ωQ),
        ' k2 = dx/dT² and k3 = k1/dT, solving for x(k) gives the stored k1 = dT·(k2 + k3 + 1), k2
        ' = (k3 + 2·k2)/(k2 + k3 + 1) and k3 = k2/(k2 + k3 + 1) that GetResonanz uses. For f0 1000
        ' Hz, Q 10 and dT ≈ 0.68 µs, the stored k2 ≈ 1.9996 and k3 ≈ 0.9996. Indices outside
        ' 0..149 are ignored.
        If filternr >= 0 And filternr < TerzFilterCount Then
            Dim wT As Double
            Dim k1 As Double
            Dim k2 As Double
            Dim k3 As Double

            wT = f0 * 2 * Math.PI
            Dim dp As Double = 1
            Dim dx As Double = dp / (wT * wT)
            k1 = Math.Sqrt(dp * dx) / Q
            k2 = dx / dT / dT
            k3 = k1 / dT

            mySignalStore.f0(filternr) = f0
            mySignalStore.dT(filternr) = dT
            mySignalStore.k1(filternr) = dT * (k2 + k3 + dp)
            mySignalStore.k2(filternr) = (k3 + k2 * 2) / (k2 + k3 + dp)
            mySignalStore.k3(filternr) = k2 / (k2 + k3 + dp)
        End If
    End Sub
    ''' <summary>
    ''' Zeros all 150 resonator histories and previous inputs, plus both band clocks for all 50
    ''' channels; coefficients and faktor are kept.
    ''' </summary>
    Private Sub ClearSignalTerz()
        For T As Integer = 0 To TerzFilterCount - 1
            mySignalStore.x0(T) = 0 'Wert Resonanzfilter aktuell
            mySignalStore.x1(T) = 0 'Wert Resonanzfilter Einschwingperiode 1
            mySignalStore.x2(T) = 0 'Wert Resonanzfilter Einschwingperiode 2
            mySignalStore.Pold(T) = 0 'Wert des Eingangssignals Letztperiode
        Next
        For Terznr As Integer = 0 To ChannelCount - 1
            mySignalStore.Tges3(Terznr) = 0 'Integrationszeit absolut_aktuell
            mySignalStore.Tges2(Terznr) = 0 'Integrationszeit nach Resonanzfilter
        Next
    End Sub
    ''' <summary>
    ''' Drives band terznr with a sine and returns the largest |output| once the filter has settled.
    ''' The settling time tRes is Einschwingperioden periods of the lower of Testfrequenz and filter
    ''' 3n's centre, and sampling continues one more test period past it. At 10 Hz with 19 periods
    ''' and f0 above 10 Hz, only 1.9 s to 2.0 s is measured, in steps of deltaT.
    ''' </summary>
    Private Function GetSinusPeak2(terznr As Integer, Testfrequenz As Double, deltaT As Double, Einschwingperioden As Double) As Double
        Dim tRes As Double
        If Testfrequenz > mySignalStore.f0(terznr * 3) Then
            tRes = Einschwingperioden / mySignalStore.f0(terznr * 3)
        Else
            tRes = Einschwingperioden / Testfrequenz
        End If
        Dim tAbtast As Double = tRes + 1 / Testfrequenz
        Dim tIn As Double = 0
        Dim maxp As Double = 0
        Dim pSignal As Double
        Dim pTerz As Double
        While tIn <= tAbtast
            tIn += deltaT
            pSignal = Math.Sin(Testfrequenz * tIn * 2 * Math.PI)
            pTerz = GetSignalTerz(terznr, pSignal, deltaT) 'pTerz ist der Ergebniswert des Gesamtfilters für das Signal pSignal bei Frequenz Testfrequenz
            If tIn > tRes Then 'Einschwingzeiten beachten und Maximum erfassen
                If pTerz < 0 Then pTerz = -pTerz
                If pTerz > maxp Then maxp = pTerz
            End If
        End While
        Return maxp
    End Function
    'Terzfilterwert berechnen, oberste Funktion für einzelnes Filter, aber noch nicht für Schallpegel...
    Private Function GetSignalTerz(terznr As Integer, p As Double, dT3 As Double) As Double
        ' Adds the input step to Tges3, then runs the band's three resonators in series at their
        ' own finer step, holding p, until Tges2 catches up. At a 1/48000 s input and a 0.68 µs
        ' resonator step that is about 31 sub-steps per sample. The result is the last resonator's
        ' state divided by faktor; out-of-range bands return negative infinity.
        If terznr >= 0 And terznr < ChannelCount Then
            Dim Pout As Double

            mySignalStore.Tges3(terznr) = mySignalStore.Tges3(terznr) + dT3 'Zeiten anpassen, Soll-Ist-Vergleich
            ' Preset to the last resonator so the return value is defined even when no sub-step
            ' runs for this sample.
            Dim nr As Integer = terznr * 3 + 2
            Do While mySignalStore.Tges2(terznr) < mySignalStore.Tges3(terznr)
                Pout = p
                mySignalStore.Tges2(terznr) = mySignalStore.Tges2(terznr) + mySignalStore.dT(terznr * 3) 'Integrationszeit nach Resonanzfilter
                nr = terznr * 3
                Pout = GetResonanz(nr, Pout)
                nr = nr + 1
                Pout = GetResonanz(nr, Pout)
                nr = nr + 1
                Pout = GetResonanz(nr, Pout)

            Loop
            Return mySignalStore.x0(nr) / mySignalStore.faktor(terznr)
        Else
            Return Double.NegativeInfinity
        End If
    End Function
    'Resonanzfilterausgangswert berechnen
    Private Function GetResonanz(filternr As Integer, p As Double) As Double
        ' Second-order recursion x(k) = (p − p_old)/k1 + k2·x(k−1) − k3·x(k−2). The history shifts
        ' before the update, and Pold stores p for the next difference. Indices outside 0..149
        ' return negative infinity and change nothing.
        If filternr >= 0 And filternr < TerzFilterCount Then
            mySignalStore.x2(filternr) = mySignalStore.x1(filternr)
            mySignalStore.x1(filternr) = mySignalStore.x0(filternr)
            mySignalStore.x0(filternr) = (p - mySignalStore.Pold(filternr)) / mySignalStore.k1(filternr) + mySignalStore.k2(filternr) * mySignalStore.x1(filternr) - mySignalStore.x2(filternr) * mySignalStore.k3(filternr) 'x(k) = (p-po)/k1 + k2*x(k-1) - x(k-2)*k3
            mySignalStore.Pold(filternr) = p
            Return mySignalStore.x0(filternr)
        Else
            Return Double.NegativeInfinity
        End If
    End Function

    ''' <summary>
    ''' NewSignal True clears the results and the A/C, averager, differential and integral state.
    ''' False continues from the previous call, so a long signal can be fed in chunks while results
    ''' keep accumulating in linear form until WeightedResult.
    ''' </summary>
    Public Sub Calculate(Signal As Single(), CalcFlags As CalcFlags, Optional NewSignal As Boolean = True)
        If NewSignal Then
            ResetResult()
            ResetSignal()
        End If

        For i As Integer = 0 To Signal.Count - 1
            CalcIt(Signal(i), CalcFlags)
        Next
    End Sub

    ''' <summary>
    ''' Same as the Single overload, for Double samples.
    ''' </summary>
    Public Sub Calculate(Signal As Double(), CalcFlags As CalcFlags, Optional NewSignal As Boolean = True)
        If NewSignal Then
            ResetResult()
            ResetSignal()
        End If

        For i As Integer = 0 To Signal.Count - 1
            CalcIt(Signal(i), CalcFlags)
        Next
    End Sub
    ''' <summary>
    ''' These getters return copies of the recorded series. Each throws if called before any
    ''' ResetSignal, because the lists are still Nothing, and returns an empty array if
    ''' ProvideSignalsOfTime was off.
    ''' </summary>
    Public Function GetCWeightedSignal() As Double()
        Return Me.CWeightedSignal.ToArray()
    End Function
    Public Function GetAWeightedSignal() As Double()

        Return Me.AWeightedSignal.ToArray()
    End Function
    Public Function GetCWeightedFastSignal() As Double()
        Return Me.CFastSignal.ToArray()
    End Function
    Public Function GetAWeightedFastSignal() As Double()

        Return Me.AFastSignal.ToArray()
    End Function
    Public Function GetZWeightedFastSignal() As Double()

        Return Me.ZFastSignal.ToArray()
    End Function
    Public Function GetCWeightedSlowSignal() As Double()
        Return Me.CSlowSignal.ToArray()
    End Function
    Public Function GetAWeightedSlowSignal() As Double()

        Return Me.ASlowSignal.ToArray()
    End Function
    Public Function GetZWeightedSlowSignal() As Double()

        Return Me.ZSlowSignal.ToArray()
    End Function

    ''' <summary>
    ''' Per-sample dispatcher; the four branches are independent, so only the flagged measures
    ''' advance their state.
    ''' </summary>
    Private Sub CalcIt(p As Double, CalcFlags As CalcFlags)

        If CalcFlags.A_Do Or CalcFlags.C_Do Or CalcFlags.L_Do Then
            CalcWeightedMeasures(p, CalcFlags)
        End If
        If CalcFlags.Terzen_do Then
            CalcWeightedMeasuresTerzen(p, CalcFlags)
        End If
        If CalcFlags.Differential_do Then
            CalcDifferential(p)
        End If
        If CalcFlags.Integral_do Then
            CalcIntegral(p)
        End If
    End Sub

    ''' <summary>
    ''' Resets Z, A, C and all 45 band result sets.
    ''' </summary>
    Private Sub ResetResult()
        ResetLevels(Of Z_Filter)(Me.myLevels.l)
        ResetLevels(Of A_Filter)(Me.myLevels.a)
        ResetLevels(Of C_Filter)(Me.myLevels.c)
        For i As Integer = LBound(Me.myLevels.Terzen) To UBound(Me.myLevels.Terzen)
            ResetLevels(Of Z_Filter)(Me.myLevels.Terzen(i))
        Next
    End Sub

    ''' <summary>
    ''' Peak fields start at the extreme Double values so that the first sample always replaces
    ''' them; sums and maxima start at 0.
    ''' </summary>
    Private Shared Sub ResetLevels(Of Tf As {New, IFrequencyFilter})(ByRef Level As ResultLevels(Of Tf))
        Level.Fmax = 0
        Level.Smax = 0
        Level.Peak = Double.MinValue
        Level.PeakPlus = Double.MinValue
        Level.PeakMinus = Double.MaxValue
        Level.SEL = 0
    End Sub

    ''' <summary>
    ''' ACSquared holds the weighted samples themselves; squaring happens in CalcWeightedMeasure.
    ''' The cascade runs once per sample when either A or C is flagged, and both weighted samples
    ''' are recorded together when time series are on. Channel 0 (Z), 1 (A) and 2 (C) select the
    ''' Fast/Slow averager slots and which time-series list is filled.
    ''' </summary>
    Private Sub CalcWeightedMeasures(p As Double, CalcFlags As CalcFlags)
        Dim CWeighted As Double
        Dim AWeighted As Double
        Dim ACSquared As ACValues

        If CalcFlags.A_Do Or CalcFlags.C_Do Then
            ACSquared = CalcSignalAC(p)
            If Me._ProvideSignalsOfTime Then
                Me.AWeightedSignal.Add(ACSquared.AValue)
                Me.CWeightedSignal.Add(ACSquared.CValue)
            End If

            If (CalcFlags.A_Do) Then
                AWeighted = ACSquared.AValue
                CalcWeightedMeasure(Of A_Filter)(Me.myLevels.a, 1, AWeighted, CalcFlags.a)
            End If

            If (CalcFlags.C_Do) Then
                CWeighted = ACSquared.CValue
                CalcWeightedMeasure(Of C_Filter)(Me.myLevels.c, 2, CWeighted, CalcFlags.c)
            End If
        End If

        If CalcFlags.L_Do Then
            CalcWeightedMeasure(Of Z_Filter)(Me.myLevels.l, 0, p, CalcFlags.l)
        End If

    End Sub

    ''' <summary>
    ''' Band n uses channel n + 3, keeping the bands clear of channels 0–2. The range must lie
    ''' within 0..44 for the Terzen array, and InitTerzFilter must have run so that the resonators
    ''' have coefficients.
    ''' </summary>
    Private Sub CalcWeightedMeasuresTerzen(p As Double, CalcFlags As CalcFlags)
        Dim TerzenSignal As Double
        If CalcFlags.TerzMin > CalcFlags.TerzMax Then
            Exit Sub
        End If
        For Terznr As Integer = CalcFlags.TerzMin To CalcFlags.TerzMax
            TerzenSignal = GetSignalTerz(Terznr, p, SignalSamplingTime)
            CalcWeightedMeasure(Of Z_Filter)(Me.myLevels.Terzen(Terznr), Terznr + 3, TerzenSignal, CalcFlags.Terzen)
        Next
    End Sub

    ''' <summary>
    ''' SEL sums p²·dt when flag x is set. Fast and Slow average p² exponentially and take the root,
    ''' giving a running RMS whose maximum is kept. With a constant p = 2, the averaged p²
    ''' approaches 4, so Fmax and Smax approach 2.
    ''' </summary>
    Private Sub CalcWeightedMeasure(Of Tf As {New, IFrequencyFilter})(ByRef ResultLevels As ResultLevels(Of Tf), Channel As Integer, p As Double, CalcLevelFlags As CalcLevelFlags)
        Dim SignalSquared As Double
        Dim SignalFast As Double
        Dim SignalSlow As Double

        SignalSquared = p * p

        If (CalcLevelFlags.x) Then
            ResultLevels.SEL += SignalSquared * SignalSamplingTime
        End If

        If (CalcLevelFlags.Peak) Then
            CalcPeak(Of Tf)(ResultLevels, p)
        End If

        If (CalcLevelFlags.Fmax) Then
            SignalFast = CalcSignalFast(Channel, SignalSquared)
            SignalFast = Math.Sqrt(SignalFast)

            If Me._ProvideSignalsOfTime Then
                If Channel = 0 Then
                    Me.ZFastSignal.Add(SignalFast)
                End If

                If Channel = 1 Then
                    Me.AFastSignal.Add(SignalFast)
                End If

                If Channel = 2 Then
                    Me.CFastSignal.Add(SignalFast)
                End If
            End If

            If ResultLevels.Fmax < SignalFast Then
                ResultLevels.Fmax = SignalFast
            End If
        End If

        If (CalcLevelFlags.Smax) Then

            SignalSlow = CalcSignalSlow(Channel, SignalSquared)
            SignalSlow = Math.Sqrt(SignalSlow)

            If Me._ProvideSignalsOfTime Then
                If Channel = 0 Then
                    Me.ZSlowSignal.Add(SignalSlow)
                End If

                If Channel = 1 Then
                    Me.ASlowSignal.Add(SignalSlow)
                End If

                If Channel = 2 Then
                    Me.CSlowSignal.Add(SignalSlow)
                End If
            End If

            If ResultLevels.Smax < SignalSlow Then
                ResultLevels.Smax = SignalSlow
            End If
        End If
    End Sub

    ''' <summary>
    ''' PeakPlus tracks the largest signed value, PeakMinus the smallest, and Peak the largest
    ''' magnitude.
    ''' </summary>
    Private Shared Sub CalcPeak(Of Tf As {New, IFrequencyFilter})(ByRef ResultLevels As ResultLevels(Of Tf), p As Double)
        Dim SignalAbs As Double
        If ResultLevels.PeakPlus < p Then
            ResultLevels.PeakPlus = p
        End If

        If ResultLevels.PeakMinus > p Then
            ResultLevels.PeakMinus = p
        End If

        SignalAbs = Math.Abs(p)
        If ResultLevels.Peak < SignalAbs Then
            ResultLevels.Peak = SignalAbs
        End If
    End Sub

    ''' <summary>
    ''' Converts every result set from linear values to dB in place. A second run would convert
    ''' values that are already in dB, so call it once after the last Calculate.
    ''' </summary>
    Public Sub WeightedResult()
        WeightedLevels(Of Z_Filter)(Me.myLevels.l)
        WeightedLevels(Of A_Filter)(Me.myLevels.a)
        WeightedLevels(Of C_Filter)(Me.myLevels.c)
        For i As Integer = LBound(Me.myLevels.Terzen) To UBound(Me.myLevels.Terzen)
            WeightedLevels(Of Z_Filter)(Me.myLevels.Terzen(i))
        Next
    End Sub

    ''' <summary>
    ''' Amplitudes go through Pa2dB, with the negative peak taken by magnitude; SEL, a sum of p²·dt,
    ''' goes through EQ2dB.
    ''' </summary>
    Private Shared Sub WeightedLevels(Of Tf As {New, IFrequencyFilter})(ByRef Level As ResultLevels(Of Tf))
        Level.Fmax = Pa2dB(Level.Fmax)
        Level.Smax = Pa2dB(Level.Smax)
        Level.Peak = Pa2dB(Math.Abs(Level.Peak))
        Level.PeakPlus = Pa2dB(Math.Abs(Level.PeakPlus))
        Level.PeakMinus = Pa2dB(Math.Abs(Level.PeakMinus))
        Level.SEL = EQ2dB(Level.SEL)
    End Sub

    ''' <summary>
    ''' One-shot path: a fresh instance with the A/C cascade and the fixed faktor table. The
    ''' sampling step is set before InitTerzFilter because the resonator steps depend on it, then
    ''' Calculate runs (resetting again) and WeightedResult converts the returned Result to dB.
    ''' </summary>
    Public Shared Function CalcEinzahlLevels(Signal As Single(), tAbtast As Double, CalcFlags As CalcFlags) As Result
        Dim myEinzahl As Einzahl = New Einzahl(True)
        myEinzahl.SignalSamplingTime = tAbtast
        myEinzahl.ResetSignal()
        If (CalcFlags.Terzen_do) Then
            myEinzahl.InitTerzFilter()
        End If

        myEinzahl.Calculate(Signal, CalcFlags)
        myEinzahl.WeightedResult()
        Return myEinzahl.Levels
    End Function

    ''' <summary>
    ''' Double overload of the same sequence.
    ''' </summary>
    Public Shared Function CalcEinzahlLevels(Signal As Double(), tAbtast As Double, CalcFlags As CalcFlags) As Result
        Dim myEinzahl As Einzahl = New Einzahl(True)
        myEinzahl.SignalSamplingTime = tAbtast
        myEinzahl.ResetSignal()
        If (CalcFlags.Terzen_do) Then
            myEinzahl.InitTerzFilter()
        End If

        myEinzahl.Calculate(Signal, CalcFlags)
        myEinzahl.WeightedResult()
        Return myEinzahl.Levels
    End Function
End Class
