Imports Elribex.Foundation.Signals
Imports Xunit

Public Class SignalsTests

    <Fact>
    Public Sub BandFrequenciesAndGetBand()
        ' Octave band 10 has its middle at 10³ Hz and its lower edge 0.15 decade below, 10^2.85 ≈
        ' 708 Hz; the upper edge of band 10 is the lower edge of band 11.
        Assert.Equal(1000.0, OctaveSpectrum.GetMiddleFrequency(10), 6)
        Assert.Equal(10 ^ 2.85, OctaveSpectrum.GetLowerFrequencyEdge(10), 6)
        Assert.Equal(OctaveSpectrum.GetUpperFrequencyEdge(10), OctaveSpectrum.GetLowerFrequencyEdge(11), 9)
        ' Third-octave band 30 also has its middle at 1000 Hz, but its edges lie 0.05 decade away,
        ' so the upper edge is 10^3.05 ≈ 1122 Hz.
        Assert.Equal(1000.0, ThirdOctaveSpectrum.GetMiddleFrequency(30), 6)
        Assert.Equal(10 ^ 3.05, ThirdOctaveSpectrum.GetUpperFrequencyEdge(30), 6)
        Dim octave As New OctaveSpectrum(8, 5)
        Dim third As New ThirdOctaveSpectrum(25, 10)
        ' 1500 Hz has log10 ≈ 3.18, above band 10's upper edge 10^3.15 ≈ 1413 Hz, so it falls in
        ' band 11. 1250 Hz (log10 ≈ 3.097) lies just above third-octave band 30's upper edge and
        ' falls in band 31.
        Assert.Equal(10, octave.GetBand(1000))
        Assert.Equal(11, octave.GetBand(1500))
        Assert.Equal(31, third.GetBand(1250))
        ' Frequency takes the absolute band number 30, not a position counted from the first band.
        Assert.Equal(1000.0, third.Frequency(30), 6)
    End Sub

    <Fact>
    Public Sub FourierLinesSumIntoBands()
        ' 64 lines, 31.25 Hz apart: line 32 is 1000 Hz (octave band 10), line 3 is 93.75 Hz (band 7).
        Dim fourier As New ComplexFourierSpectrum(64, 31.25)
        fourier.SetVal(32, 3, 4)
        fourier.SetVal(3, 1, 0)
        Dim octave As New OctaveSpectrum(5, 7, fourier)
        ' Inner lines count twice (positive and negative frequency): 2 * (3² + 4²) = 50.
        Assert.Equal(50.0, octave(10), 9)
        Assert.Equal(2.0, octave(7), 9)
        ' No line was set in band 8, so its sum is 0.
        Assert.Equal(0.0, octave(8), 9)
    End Sub

    <Fact>
    Public Sub ComplexSpectraAddAndRenormalise()
        Dim a As New ComplexFourierSpectrum(8, 10)
        Dim b As New ComplexFourierSpectrum(8, 10)
        a.SetVal(2, 1, 1)
        b.SetVal(2, 2, -3)
        b.SetVal(5, 0, 1)
        Dim sum = a + b
        Assert.Equal(3.0, sum.Real(2), 12)
        Assert.Equal(-2.0, sum.Imaginary(2), 12)
        Assert.Equal(1.0, sum.Imaginary(5), 12)
        ' Setting Norm rescales every line so that the norm reads back as the new value.
        sum.Norm = 2.0
        Assert.Equal(2.0, sum.Norm, 9)
        ' Scaling keeps the ratio of the lines.
        Assert.Equal(-2.0 / 3.0, sum.Imaginary(2) / sum.Real(2), 12)
    End Sub

    <Fact>
    Public Sub FirAndIirFilterResponse()
        Dim fir As New DigitalFilters_FIR(1)
        ' Order 1 gives two coefficients. With 0.5 each, the output averages the current and
        ' previous inputs: 1 → 0.5, 1 → 1.0, 0 → 0.5.
        fir.a(0) = 0.5 : fir.a(1) = 0.5
        Assert.Equal(0.5, fir.Add(1))
        Assert.Equal(1.0, fir.Add(1))
        Assert.Equal(0.5, fir.Add(0))

        ' a(0) weights the input and b(1) the previous output: 1 → 1, then 1 + 0.5·1 = 1.5, then 0
        ' + 0.5·1.5 = 0.75.
        Dim iir As New DigitalFilters_IIR(0, 1)
        iir.a(0) = 1 : iir.b(1) = 0.5
        Assert.Equal(1.0, iir.Add(1))
        Assert.Equal(1.5, iir.Add(1))
        Assert.Equal(0.75, iir.Add(0))
    End Sub

    <Fact>
    Public Sub PeriodicTimeSeriesShiftsAddsAndGoesToSpectrum()
        Dim samples = New Double() {0, 1, 0, -1, 0, 1, 0, -1}
        ' 8 samples at 8 Hz last 1 s, and sample 3 starts at 3/8 = 0.375 s.
        Dim series As New PeriodicTimeSeries(8, samples)
        Assert.Equal(1.0, series.SignalTimeLength)
        Assert.Equal(0.375, series.SampleTime(3))
        ' The shift is circular, by one sample: new(2) = old(1) = 1 and new(0) = old(7) = −1.
        Dim shifted = series.TimeShift(1)
        Assert.Equal(1.0, shifted(2))
        Assert.Equal(-1.0, shifted(0))
        ' Sum and scalar product work sample by sample: 2·(−1) = −2 and 3·1 = 3.
        Dim doubled = series + series
        Assert.Equal(-2.0, doubled(3))
        Dim scaled = series * 3.0
        Assert.Equal(3.0, scaled(1))

        ' A 2 Hz sine sampled at 8 Hz: all energy in line 2 of the 5 lines 1 Hz apart.
        Dim spectrum = series.Spectrum
        ' 8 real samples give 8/2 + 1 = 5 lines, spaced 8 Hz / 8 = 1 Hz apart.
        Assert.Equal(5, spectrum.Count)
        Assert.Equal(1.0, spectrum.FrequencyDelta, 12)
        Assert.Equal(8, spectrum.SamplingRate)
        For i = 0 To 4
            If i <> 2 Then Assert.Equal(0.0, spectrum.Magnitude(i), 9)
        Next
        Assert.True(spectrum.Magnitude(2) > 0)
        ' The inverse transform restores the 8 original samples to 9 places.
        Dim back = spectrum.Timeseries
        Assert.Equal(8, back.Count)
        For i = 0 To 7
            Assert.Equal(samples(i), back(i), 9)
        Next
    End Sub

    <Fact>
    Public Sub FirstLineAndFineLineSpacing()
        ' A 2 Hz sine on an offset of 0.5, sampled at 8 Hz: line 0 holds the offset.
        Dim spectrum = New PeriodicTimeSeries(8, New Double() {0.5, 1.5, 0.5, -0.5, 0.5, 1.5, 0.5, -0.5}).Spectrum
        Assert.True(spectrum.Real(0) > 0)
        Assert.Equal(spectrum.Real(0), spectrum.Magnitude(0), 12)
        Assert.Equal(spectrum.Real(0), spectrum.Complex(0).Real, 12)
        spectrum.SetVal(0, 0, 0)
        Assert.Equal(0.0, spectrum.Timeseries.Data.Average(), 9)

        ' 3 lines 0.1 Hz apart stand for 4 samples at 0.4 Hz: 10 s long, 2.5 s per sample.
        Dim fine As New ComplexFourierSpectrum(3, 0.1)
        Assert.Equal(10.0, fine.SignalTimeLength, 9)
        Assert.Equal(2.5, fine.Length_of_time_of_one_Sample, 9)
    End Sub

    <Fact>
    Public Sub FrequencyLabels()
        ' The decimal separator depends on the current culture, so a comma is turned into a dot
        ' before comparing.
        Assert.Equal("1k", FrequencyUtilities.GetViewableStringFromDoublePrecisionFrequency(1000))
        Assert.Equal("2.5k", FrequencyUtilities.GetViewableStringFromDoublePrecisionFrequency(2500).Replace(",", "."))
        Assert.Equal("125", FrequencyUtilities.GetViewableStringFromDoublePrecisionFrequency(125))
    End Sub

    <Fact>
    Public Sub RejectsBadIndicesShapesAndRates()
        Dim third As New ThirdOctaveSpectrum(25, 10)
        ' third(35) throws, and Data1 rejects an array of 3 values.
        Assert.ThrowsAny(Of Exception)(Function() third(35))
        Assert.ThrowsAny(Of Exception)(Sub() third.Data1 = New Double(2) {})
        Assert.ThrowsAny(Of Exception)(Function() OctaveSpectrum.GetOctaveBand(0))
        ' Adding spectra of 8 and 4 lines throws, and an all-zero spectrum cannot be scaled to a
        ' norm of 1.
        Assert.ThrowsAny(Of Exception)(Function() New ComplexFourierSpectrum(8, 10) + New ComplexFourierSpectrum(4, 10))
        Dim empty As New ComplexFourierSpectrum(8, 10)
        Assert.ThrowsAny(Of Exception)(Sub() empty.Norm = 1)
        ' A sampling rate of 0 raises ArgumentException.
        Assert.Throws(Of ArgumentException)(Function() New PeriodicTimeSeries(0, 4))
    End Sub

End Class
