' Holds one measured pressure signal, taken either from arrays or from a WAV file, and derives a
' trimmed, scaled working copy plus acoustic results. Both constructors fill the Orig properties
' through Import or Load and store the outcome in Valid. Only when that succeeds do they call
' Retrigger, which copies the window from Trigger to Trigger plus Duration out of OrigSamples into
' Samples and TimeBase. EvalResults then works only on that working copy, so Retrigger must have
' run first and TimeBase must hold at least three samples; it may also replace Samples with a
' weighted signal.
Imports Elribex.Foundation.Basics.Acoustics.FrequencyFilter
Imports Elribex.Foundation.Media.WAV

Namespace WAV
    Public Class WAVSignal
        Property Name As String = ""
        Property Filename As String = ""
        ''' <summary>
        ''' The Orig properties keep the full signal as imported or loaded. Retrigger reads them and
        ''' writes TimeBase, Samples, SampleCount and SampleRate, so it can be called again with a
        ''' new window without reloading.
        ''' </summary>
        Property OrigTimeBase() As Double() = Nothing
        Property OrigSamples() As Double() = Nothing
        Property OrigDuration() As Double = 0
        Property TimeBase() As Double() = Nothing
        Property Samples() As Double() = Nothing
        Property FastSignal() As Double() = Nothing
        Property SlowSignal() As Double() = Nothing
        Property Trigger() As Double = 0
        Property Duration() As Double = 0
        Property OrigSamplingRate() As Integer = 0
        Property CalibrationFactor() As Double = 1
        Property OrigSampleCount() As Long = 0
        Property SampleRate() As Integer = 0
        Property SampleCount() As Integer = 0
        ''' <summary>
        ''' Set by the constructors to the result of Import or Load. When it is False, Retrigger is
        ''' not run and the working arrays stay Nothing.
        ''' </summary>
        Property Valid() As Boolean = False
        Property Shift() As Double = 0
        Property Channel() As OscarChannel = OscarChannel.CH1
        Property WavChannel() As WavChannel = WavChannel.none
        Property WAVFormat() As WAVFormat = Nothing

        Property Weighting As FrequencyWeighting = FrequencyWeighting.Z
        Property Levels As Elribex.Foundation.Acoustics.Einzahl.Result = Nothing
        Property ThirdOctaves() As Double() = Nothing

        Sub New(TimeBase() As Double, Pressure() As Double, OscarChannel As OscarChannel)
            Filename = "Importiert"
            WavChannel = WavChannel.none
            Channel = OscarChannel
            Valid = Import(TimeBase, Pressure)
            If Valid Then Retrigger()
        End Sub
        Sub New(Filename As String, Track As WavChannel, OscarChannel As OscarChannel)
            Me.Filename = Filename
            WavChannel = Track
            Channel = OscarChannel
            Valid = Load()
            If Valid Then Retrigger()
        End Sub
        Public Sub Retrigger()
            Call Retrigger(0, OrigDuration, 1, 0, FrequencyWeighting.Z)
        End Sub
        ''' <summary>
        ''' Each sample's time comes from its index as i / OrigSamplingRate, not from OrigTimeBase,
        ''' so the window is measured from zero. Example: at 1000 Hz, TriggerAt 0.5 and Duration 0.1
        ''' keep the samples from index 500 to about 600, with both ends inclusive, and each is
        ''' multiplied by Gain. TShift moves only the stored times, not the window test. The
        ''' weighting is only recorded here and takes effect in EvalResults.
        ''' </summary>
        Public Sub Retrigger(TriggerAt As Double, Duration As Double, Gain As Double, TShift As Double, AcuWeighthing As FrequencyWeighting)
            Trigger = TriggerAt
            Me.Duration = Duration
            CalibrationFactor = Gain
            Dim msa As Double = 1 / OrigSamplingRate '1 Schritt = 1/(Samplingrate als FK). Daraus folgt:
            Dim tmp As Double = 0
            Dim Y As New List(Of Double)
            Dim T As New List(Of Double)
            Dim EndTime As Double = Trigger + Duration
            For i = 0 To OrigSamples.Length - 1
                tmp = i * msa
                If tmp >= Trigger AndAlso tmp <= EndTime Then
                    Y.Add(CalibrationFactor * OrigSamples(i))
                    T.Add(tmp + TShift)
                End If
            Next
            Samples = Y.ToArray
            TimeBase = T.ToArray
            SampleCount = Samples.Count
            SampleRate = OrigSamplingRate
            Weighting = AcuWeighthing
        End Sub

        ''' <summary>
        ''' Builds calculation flags for the single weighting stored by Retrigger, runs the
        ''' calculation on Samples, and copies back the time signals, third-octave values and
        ''' levels. For A and C, Samples is replaced by the weighted signal. For Z, Samples is left
        ''' as is and only the slow and fast signals are set.
        ''' </summary>
        Sub EvalResults(WithThirdOctaves As Boolean, WithLevels As Boolean)
            Dim acu As New Elribex.Foundation.Acoustics.Einzahl(True)
            Dim flags As New Elribex.Foundation.Acoustics.Einzahl.CalcFlags
            If WithThirdOctaves Then
                ' Bands 10 through 40 are requested; the same range drives the copy loop further
                ' down.
                flags.TerzMin = 10
                flags.TerzMax = 40
                flags.Terzen.x = True
                acu.InitTerzFilter(False)
            End If

            Select Case Weighting
                Case FrequencyWeighting.Z
                    flags.L_Do = True
                    flags.l = New Elribex.Foundation.Acoustics.Einzahl.CalcLevelFlags()
                    flags.l.Fmax = WithLevels
                    flags.l.Smax = WithLevels
                    flags.l.Peak = WithLevels
                    flags.l.x = WithLevels

                    flags.Terzen_do = WithThirdOctaves
                Case FrequencyWeighting.C
                    flags.C_Do = True
                    flags.c = New Elribex.Foundation.Acoustics.Einzahl.CalcLevelFlags()
                    flags.c.Fmax = WithLevels
                    flags.c.Smax = WithLevels
                    flags.c.Peak = WithLevels
                    flags.c.x = WithLevels

                    flags.Terzen_do = WithThirdOctaves
                Case FrequencyWeighting.A
                    flags.A_Do = True

                    flags.a = New Elribex.Foundation.Acoustics.Einzahl.CalcLevelFlags()
                    flags.a.Fmax = WithLevels
                    flags.a.Smax = WithLevels
                    flags.a.Peak = WithLevels
                    flags.a.x = WithLevels

                    flags.Terzen_do = WithThirdOctaves
            End Select

            ' The sampling interval is taken from the second and third time values, so TimeBase
            ' must have at least three entries or this line throws.
            acu.SignalSamplingTime = TimeBase(2) - TimeBase(1)
            acu.ProvideSignalsOfTime = True
            acu.Calculate(Samples, flags, True)
            If Weighting = FrequencyWeighting.A Then
                Samples = acu.GetAWeightedSignal
                SlowSignal = acu.GetAWeightedSlowSignal
                FastSignal = acu.GetAWeightedFastSignal
            End If
            If Weighting = FrequencyWeighting.C Then
                Samples = acu.GetCWeightedSignal
                SlowSignal = acu.GetCWeightedSlowSignal
                FastSignal = acu.GetCWeightedFastSignal
            End If
            If Weighting = FrequencyWeighting.Z Then
                SlowSignal = acu.GetZWeightedSlowSignal
                FastSignal = acu.GetZWeightedFastSignal
            End If
            If WithThirdOctaves Then
                ' The array has 41 slots, 0 to 40. Only slots 10 to 40 are filled and the lower
                ' ones stay 0. Band i is read from Terzen entry i + 1.
                ReDim ThirdOctaves(40)
                For i = flags.TerzMin To flags.TerzMax
                    ThirdOctaves(i) = acu.Levels.Terzen(i + 1).SEL
                Next
            End If
            ' When WithLevels is False, Levels keeps its previous value.
            If WithLevels Then
                Levels = acu.Levels
            End If
        End Sub
        ''' <summary>
        ''' Takes the arrays as given and derives the rate from the number of intervals over the
        ''' covered time. Example: 101 time points from 0 to 1 s give OrigSampleCount 100 and a rate
        ''' of 100 Hz. An empty array, or a zero duration whose rate CInt cannot convert, throws and
        ''' returns False. Properties set before the exception keep their new values.
        ''' </summary>
        Private Function Import(tim As Double(), pre() As Double) As Boolean
            Dim res As Boolean = False

            Try
                OrigSamples = pre
                OrigTimeBase = tim
                OrigSampleCount = tim.Count - 1
                OrigDuration = tim.Last - tim.First
                OrigSamplingRate = CInt(OrigSampleCount / OrigDuration)
                CalibrationFactor = 1
                Trigger = tim.First
                res = True
            Catch ex As Exception
                res = False
            End Try
            Return res
        End Function
        ''' <summary>
        ''' Reads the format and then the raw samples, and splits them into a sample list (zeiten)
        ''' and a time list (druecke). For two channels the samples are taken as interleaved pairs:
        ''' even indices belong to WavCH1 and odd ones to WavCH2. One time value is added per pair,
        ''' so index i maps to i / 2 sample steps. Mono files keep every sample with time i / rate.
        ''' Any exception while reading returns False.
        ''' </summary>
        Public Function Load() As Boolean
            Dim res As Boolean = False
            Dim zeiten As New List(Of Double)
            Dim druecke As New List(Of Double)

            Try
                WAVFormat = WAVFile.GetAudioFormat(Filename)
                OrigSamples = WAVFile.Read(Filename, WAVFormat.BitsPerSample, WAVFormat.IsStereo)
                ' These first values count the raw, possibly interleaved array; they are
                ' recomputed after the split below.
                OrigSampleCount = OrigSamples.Count
                OrigSamplingRate = WAVFormat.SampleRateHz()
                OrigDuration = (1 / OrigSamplingRate) * OrigSampleCount
                Dim StepWidth As Double = 1 / WAVFormat.SampleRateHz
                Dim ZeitWert As Double = 0
                If WAVFormat.NumChannels = 2 Then
                    For i = 0 To OrigSamples.Length - 1
                        If i Mod 2 = 0 Then
                            ZeitWert = i * StepWidth / 2
                            druecke.Add(ZeitWert)
                            If WavChannel = WavChannel.WavCH1 Then
                                zeiten.Add(OrigSamples(i))
                            End If
                        Else
                            If WavChannel = WavChannel.WavCH2 Then
                                zeiten.Add(OrigSamples(i))
                            End If
                        End If
                    Next
                Else
                    For i = 0 To OrigSamples.Length - 1
                        ZeitWert = i * StepWidth
                        zeiten.Add(OrigSamples(i))
                        druecke.Add(ZeitWert)
                    Next

                End If

                OrigSamples = zeiten.ToArray
                OrigTimeBase = druecke.ToArray
                ' The count follows the time list, which has one entry per frame, so OrigDuration
                ' is count / rate. For example, 96000 frames at 48000 Hz give 2 s.
                OrigSampleCount = druecke.Count
                OrigSamplingRate = WAVFormat.SampleRateHz()
                OrigDuration = (1 / OrigSamplingRate) * OrigSampleCount
                CalibrationFactor = 1
                res = True
            Catch ex As Exception
                res = False
            End Try
            Return res
        End Function
    End Class
End Namespace
