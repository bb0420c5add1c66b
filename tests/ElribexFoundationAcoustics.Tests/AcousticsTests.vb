Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Acoustics.Safety
Imports Elribex.Foundation.Basics.Acoustics
Imports MathNet.Spatial.Euclidean
Imports Xunit

Public Class AcousticsTests

    Private Shared Function Sine(frequency As Double, amplitude As Double, rate As Double, seconds As Double) As Double()
        Dim n As Integer = CInt(rate * seconds)
        Dim s(n - 1) As Double
        For i = 0 To n - 1
            s(i) = amplitude * Math.Sin(2 * Math.PI * frequency * i / rate)
        Next
        Return s
    End Function

    Private Shared Function AllLevels() As Einzahl.CalcFlags
        Dim flags As New Einzahl.CalcFlags
        flags.A_Do = True : flags.C_Do = True : flags.L_Do = True : flags.Terzen_do = True
        flags.TerzMin = 28 : flags.TerzMax = 32
        For Each f In {flags.a, flags.c, flags.l, flags.Terzen}
            f.Fmax = True : f.Smax = True : f.x = True : f.Peak = True
        Next
        Return flags
    End Function

    Private Shared Function EnergySum(levels As IEnumerable(Of Double)) As Double
        Return 10 * Math.Log10(levels.Sum(Function(l) 10 ^ (l / 10)))
    End Function

#Region "Acoustics, level conversion and ray tracing"
    <Fact>
    Public Sub AirAbsorptionPureToneAndBands()
        ' ISO 9613-1 at 20 °C, 70 % and 101.325 kPa: about 5 dB/km at 1 kHz.
        Dim iso = Acoustics.GetAtmosphericAbsorptionCoefficientPureTone(1000, 101325, 0.7, 293.15, Acoustics.NormativeReference.ISO9613)
        Dim ansi = Acoustics.GetAtmosphericAbsorptionCoefficientPureTone(1000, 101325, 0.7, 293.15, Acoustics.NormativeReference.ANSI_S26)
        Assert.Equal(0.00498, iso, 5)
        Assert.Equal(0.0054, ansi, 4)
        Assert.True(Acoustics.GetAtmosphericAbsorptionCoefficientPureTone(4000, 101325, 0.7, 293.15, Acoustics.NormativeReference.ISO9613) > 4 * iso)
        ' Bands average over their width, so the wider octave band lies further from the tone.
        Dim third = Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(1000, 101325, 0.7, 293.15, Acoustics.NormativeReference.ISO9613)
        Dim octave = Acoustics.GetAtmosphericAbsorptionCoefficientOctave(1000, 101325, 0.7, 293.15, Acoustics.NormativeReference.ISO9613)
        Assert.InRange(third, iso, octave)
        Assert.Equal(octave, Acoustics.GetAtmosphericAbsorptionCoefficientBand(1000, 101325, 0.7, 293.15, Acoustics.Bandwidth.Octave, Acoustics.NormativeReference.ISO9613))
        Assert.Equal(iso, Acoustics.GetAtmosphericAbsorptionCoefficientBand(1000, 101325, 0.7, 293.15, Acoustics.Bandwidth.PureTone, Acoustics.NormativeReference.ISO9613))
    End Sub

    <Fact>
    Public Sub SpeedOfSound()
        Assert.Equal(343.36, Acoustics.Schallgeschwindigkeit(293.15, 101325, 0), 2)
        ' Cramer (1993) at 20 °C, 101.325 kPa, 50 % RH and 400 ppm CO2: 343.987 m/s.
        Assert.Equal(343.987, Acoustics.Schallgeschwindigkeit(293.15, 101325, 0.5), 3)
        Assert.True(Acoustics.Schallgeschwindigkeit(293.15, 101325, 1) > Acoustics.Schallgeschwindigkeit(293.15, 101325, 0))
        Assert.Equal(20.05 * Math.Sqrt(288.16), Acoustics.SchallgeschwindigkeitLuftIso1996_2(), 9)
    End Sub

    <Fact>
    Public Sub LevelConversions()
        Assert.Equal(93.9794, Acoustics.Pa2dB(1), 4)
        Assert.Equal(1.0, Acoustics.dB2Pa(Acoustics.Pa2dB(1)), 12)
        Assert.Equal(100.0, Acoustics.Watt2dB(0.01), 9)
        Assert.Equal(20.0, Acoustics.Exposition2dB(0.00000004), 9)
        Assert.Equal(4.0, Acoustics.dB2Exposition(20) * 100000000.0, 12)
        Assert.Equal(90.0, LevelConversion.ToLevel(0.001), 9)
        Assert.Equal(Double.NegativeInfinity, Acoustics.Pa2dB(0))
        Assert.Equal(0.0, Acoustics.dB2Pa(Double.NegativeInfinity))
    End Sub

    <Fact>
    Public Sub ThirdOctaveBandTable()
        Dim band30 = Acoustics.GetTerzInfo(30)
        Assert.Equal(30, band30.Number)
        Assert.Equal(1000.0, band30.CenterFrequeny)
        Assert.Equal(0.0, band30.A)
        Assert.Equal("1k", band30.Caption)
        Dim band20 = Acoustics.GetTerzInfo(20)
        Assert.Equal(100.0, band20.NominalCenterFrequency)
        Assert.Equal(-19.1, band20.A)
        Assert.Equal(-0.3, band20.C)
    End Sub

    <Fact>
    Public Sub BlastLevelConversionWithDistance()
        ' No eccentricity, no directional correction.
        Assert.Equal(0.0, LevelConversionEstimation.GetDirectionCorrectionFromExcentricity(0, 1.0))
        ' Eccentricity raises the level along the shooting direction and lowers it against it.
        Assert.True(LevelConversionEstimation.GetDirectionCorrectionFromExcentricity(6, 0) > LevelConversionEstimation.GetDirectionCorrectionFromExcentricity(6, Math.PI))
        ' Radius from the C level at 250 m, interpolated in the table; a louder blast is bigger.
        Dim r1 = LevelConversionEstimation.EstimateQuatazaRadiusFromLX250m(92.45, FrequencyWeighting.C)
        Dim r2 = LevelConversionEstimation.EstimateQuatazaRadiusFromLX250m(100, FrequencyWeighting.C)
        Assert.True(r1 > 0)
        Assert.True(r2 > r1)
        ' The same C exposure level heard farther away needs a bigger blast.
        Dim near = Quataza.GetQuatazaRadius(100.0, 250, FrequencyFilter.FrequencyWeighting.C)
        Dim far = Quataza.GetQuatazaRadius(100.0, 1000, FrequencyFilter.FrequencyWeighting.C)
        Assert.True(near > 0)
        ' Energy grows with r³: 12 dB more spreading alone gives 4^(2/3) ≈ 2.52; absorption adds to it.
        Assert.InRange(far / near, 2.52, 3.5)
    End Sub

    <Fact>
    Public Sub ImageSourceRayTracingInBoxRange()
        Dim conditions As New ASWayEndCondition With {.ReflexionCount = 1}
        Dim range As New ASRange(RangeStandardsBFR.HSA, conditions)
        range.DefineCubicRange(50, 20, 3, 1, 2, 0, 0, 0, 0)
        Dim source As New Point3D(25, 0, 1.6)
        Dim receiver As New Point3D(21, 0, 1.6)
        range.TraceTheScene(source, receiver, False)
        ' Direct sound and the six first-order image sources of the box (walls 10 m to each side, ceiling 3 m).
        Assert.Equal(7, range.Ways.Count)
        Assert.Equal(4.0, range.Ways("Q-E").TotalDistance, 9)
        Assert.Equal(Math.Sqrt(16 + 3.2 * 3.2), range.Ways("Q-B-E").TotalDistance, 9)
        Assert.Equal(Math.Sqrt(16 + 2.8 * 2.8), range.Ways("Q-D-E").TotalDistance, 9)
        Assert.Equal(Math.Sqrt(16 + 20 * 20), range.Ways("Q-Wr-E").TotalDistance, 9)
        Dim floor = range.Ways("Q-B-E")
        Assert.Equal(1.0, range.GetAref(floor.Name))
        Assert.Equal(3.0, range.GetAref("Q-B-D-E"))
        ' A point in the floor plane counts only inside the floor's corners.
        Assert.True(range.Reflectors("B").IsPointOnReflector(New Point3D(25, 0, 0)))
        Assert.False(range.Reflectors("B").IsPointOnReflector(New Point3D(60, 0, 0)))
        ' Without points the source sits 2 m from the wall Wr and the receiver 2 m beside it.
        Dim defaults As New ASRange(RangeStandardsBFR.HSA, conditions)
        defaults.TraceTheScene(Nothing, Nothing, False)
        Assert.Equal(2.0, defaults.Ways("Q-E").TotalDistance, 9)
        Assert.Equal(Math.Sqrt(20), defaults.Ways("Q-Wr-E").TotalDistance, 9)
    End Sub
#End Region

#Region "Einzahl"
    <Fact>
    Public Sub EinzahlLevelsOfGeneratedSine()
        ' 1 Pa amplitude: 1/√2 Pa rms = 90.97 dB, peak 93.98 dB, 2 s exposure +3 dB.
        Dim res = Einzahl.CalcEinzahlLevels(Sine(1000, 1, 48000, 2), 1 / 48000.0, AllLevels())
        Assert.Equal(90.97, res.l.Fmax, 1)
        Assert.Equal(93.98, res.l.Peak, 1)
        Assert.Equal(93.98, res.l.SEL, 1)
        Assert.InRange(res.l.Fmax - res.l.Smax, 0.1, 1.0)
        Assert.Equal(res.l.Fmax, res.a.Fmax, 0)
        Assert.Equal(res.l.Fmax, res.c.Fmax, 0)
        ' Terzen(i) holds band i - 1: the tone sits in band 30 (1 kHz).
        Assert.Equal(90.97, res.Terzen(31).Fmax, 0)
        Assert.True(res.Terzen(30).Fmax < 80 AndAlso res.Terzen(32).Fmax < 80)
        ' At 100 Hz the A filter takes about 19 dB, the C filter almost nothing.
        Dim low = Einzahl.CalcEinzahlLevels(Sine(100, 1, 48000, 2), 1 / 48000.0, AllLevels())
        Assert.Equal(low.l.Fmax - 19.1, low.a.Fmax, 0)
        Assert.Equal(low.l.Fmax - 0.3, low.c.Fmax, 0)
    End Sub

    <Fact>
    Public Sub EinzahlThirdOctaveWithCalculatedDivisors()
        ' Divisors calibrated by the first InitTerzFilter(True): the 1 Pa tone at 1 kHz gives 90.97 dB in its band.
        Dim ez As New Einzahl(True)
        ez.SignalSamplingTime = 1 / 48000.0
        ez.ResetSignal()
        ez.InitTerzFilter(True)
        ez.Calculate(Sine(1000, 1, 48000, 2), AllLevels())
        ez.WeightedResult()
        Assert.Equal(90.97, ez.Levels.Terzen(31).Fmax, 0)
    End Sub
#End Region

#Region "Quataza"
    <Fact>
    Public Sub QuatazaRadiusSpectraAndTimeSignal()
        Dim r = Quataza.GetQuatazaRadius(1.0)
        Assert.Equal(3.2118, r, 4)
        Assert.Equal(Math.Sqrt(3) * 340.429 / r / 2 / Math.PI, Quataza.GetQuatazaFrequency(r), 9)
        ' The bands split the spectral energy: their energetic sum is the energy between the outer edges.
        Dim third = Quataza.GetBlastThirdOctaveSpectrum(r, 10, 40)
        Dim edgesEnergy = Quataza.GetSpectralEnergy(r, Elribex.Foundation.Signals.ThirdOctaveSpectrum.GetLowerFrequencyEdge(10), Elribex.Foundation.Signals.ThirdOctaveSpectrum.GetUpperFrequencyEdge(40))
        Assert.Equal(Acoustics.Watt2dB(edgesEnergy), EnergySum(third.data), 9)
        Dim octave = Quataza.GetBlastOctaveSpectrum(r, 4, 13)
        Assert.Equal(EnergySum({third(29), third(30), third(31)}), octave(10), 9)
        ' Synthetic time signal: no mean, peak at the start, energy ρc·E/(4πr²) of the spectrum.
        Dim dt = 0.00001
        Dim signal = Quataza.GetQuatazaSignal(r, dt, 16384)
        Assert.InRange(Array.IndexOf(signal, signal.Max), 0, 2)
        Assert.Equal(0.0, signal.Sum() / signal.Max, 3)
        Dim exposure = signal.Sum(Function(p) CDbl(p) * p * dt)
        Dim expected = Quataza.GetSpectralEnergy(r) * 1.25 * 340.0 / (4 * Math.PI * r * r)
        Assert.InRange(exposure / expected, 0.99, 1.01)
        ' The single values of that signal: C exposure above A exposure for a low-frequency blast.
        Dim levels = Quataza.CalcLevelsFromQuatazaRadiusEinzahl(r, AllLevels())
        Assert.True(levels.c.SEL > levels.a.SEL)
        Assert.True(levels.l.Peak > levels.l.Fmax)
    End Sub
#End Region

    <Fact>
    Public Sub RejectsInvalidInputs()
        Assert.Equal(0.0, Acoustics.GetAtmosphericAbsorptionCoefficientPureTone(1000, 101325, 0.7, 293.15, CType(99, Acoustics.NormativeReference)))
        Assert.Equal(0.0, Quataza.GetQuatazaRadius(0.0))
        Assert.Equal(0.0, Quataza.GetSpectralEnergy(-1))
        Assert.ThrowsAny(Of Exception)(Function() LevelConversionEstimation.EstimateQuatazaRadiusFromLX250m(100, FrequencyWeighting.unspezified))
        Assert.ThrowsAny(Of Exception)(Function() LevelConversionEstimation.GetLevelConversionQuatazaBlast(100, 0, 250, 0, FrequencyWeighting.C, TimeWeighting.Fast))
        Dim none = Quataza.CalcLevelsFromQuatazaRadiusEinzahl(0, AllLevels())
        Assert.Equal(0.0, none.l.SEL)
    End Sub

End Class
