/*
 * Tests the Fourier transforms and complex vector helpers against values worked out by hand. The
 * round-trip theory runs single-sided and full spectra with the paired signal and scale types, and
 * requires the inverse to reproduce the input to ten decimals. The remaining facts check one
 * unscaled spectrum, the spectral norm, element-wise arithmetic and quarter-turn phase shifts.
 */
using System;
using System.Linq;
using System.Numerics;
using Elribex.Foundation.Numerics.CSharp;
using Xunit;

public class FourierTests
{
    /// <summary>
    /// One sine cycle over eight samples, lifted by 0.5, so only bin 0 and the first frequency bin
    /// hold energy.
    /// </summary>
    static readonly double[] Signal = Enumerable.Range(0, 8).Select(i => Math.Sin(2 * Math.PI * i / 8) + 0.5).ToArray();

    [Theory]
    [InlineData(true, Fourier.SignalType.Energy, Fourier.ScaleType.Maple)]
    [InlineData(true, Fourier.SignalType.Power, Fourier.ScaleType.MatLab)]
    [InlineData(false, Fourier.SignalType.Energy, Fourier.ScaleType.Maple)]
    [InlineData(false, Fourier.SignalType.Power, Fourier.ScaleType.MatLab)]
    public void InverseOfTheForwardTransformGivesBackTheSignal(bool singleSided, Fourier.SignalType signal, Fourier.ScaleType scale)
    {
        var spectrum = Fourier.ForwardTransform(Signal, singleSided, signal, scale);
        // A single-sided spectrum of 8 samples keeps bins 0 through N/2, that is 5 values, while
        // the full spectrum keeps all 8.
        Assert.Equal(singleSided ? 5 : 8, spectrum.Length);
        var back = Fourier.InverseTransform(spectrum, singleSided, signal, scale);
        Assert.Equal(Signal.Length, back.Length);
        for (int i = 0; i < Signal.Length; i++) Assert.Equal(Signal[i], back[i], 10);
    }

    [Fact]
    public void UnscaledForwardTransformPutsTheSineIntoItsBin()
    {
        var spectrum = Fourier.ForwardTransform(Signal, true, Fourier.SignalType.Power, Fourier.ScaleType.MatLab);
        // Bin 0 is the plain sum, where eight samples of 0.5 give 4 and the sine adds nothing, and
        // a sine of amplitude 1 gives magnitude N/2 = 4 in bin 1.
        Assert.Equal(4.0, spectrum[0].Real, 10);
        Assert.Equal(4.0, spectrum[1].Magnitude, 10);
        Assert.Equal(0.0, spectrum[2].Magnitude, 10);
    }

    [Fact]
    public void SingleSidedNormCountsInnerBinsTwice()
    {
        var s = new[] { new Complex(1, 0), new Complex(0, 1), new Complex(2, 0) };
        // By default the inner bin counts twice, so 1 + 2·1 + 4 = 7, while passing false weights
        // every bin once for 1 + 1 + 4 = 6, and a one-bin spectrum gives 0.
        Assert.Equal(Math.Sqrt(1 + 2 + 4), ComplexVectorFunctions.SpekL2Norm(s), 12);
        Assert.Equal(Math.Sqrt(1 + 1 + 4), ComplexVectorFunctions.SpekL2Norm(s, false), 12);
        Assert.Equal(0.0, ComplexVectorFunctions.SpekL2Norm(new[] { new Complex(3, 0) }));
    }

    [Fact]
    public void VectorFunctionsScaleAddAndMultiply()
    {
        var a = new[] { new Complex(1, 2), new Complex(3, -1) };
        var b = new[] { new Complex(0, 1), new Complex(2, 2) };
        Assert.Equal(new[] { new Complex(1, 3), new Complex(5, 1) }, ComplexVectorFunctions.Add(a, b));
        // Mult works element by element, so (1+2i)·i = -2+i and (3-i)(2+2i) = 8+4i.
        Assert.Equal(new[] { new Complex(-2, 1), new Complex(8, 4) }, ComplexVectorFunctions.Mult(a, b));
        ComplexVectorFunctions.MultInPlace(ref a, 2);
        Assert.Equal(new Complex(2, 4), a[0]);
        // L1Norm adds magnitudes, so |3+4i| + |1| = 5 + 1 = 6.
        Assert.Equal(6.0, ComplexVectorFunctions.L1Norm(new[] { new Complex(3, 4), new Complex(1, 0) }), 12);
    }

    [Fact]
    public void PhaseShiftsTurnByAQuarter()
    {
        var plus = new[] { new Complex(1, 2), new Complex(-3, 0.5) };
        ComplexVectorFunctions.Phaseshift_PI_half_in_Place(plus);
        // The plus shift multiplies by i and maps (a, b) to (-b, a), and the minus shift
        // multiplies by -i and gives (b, -a).
        Assert.Equal(new[] { new Complex(-2, 1), new Complex(-0.5, -3) }, plus);
        var minus = new[] { new Complex(1, 2), new Complex(-3, 0.5) };
        ComplexVectorFunctions.Phaseshift_PI_half_minus_in_Place(minus);
        Assert.Equal(new[] { new Complex(2, -1), new Complex(0.5, 3) }, minus);
    }
}
