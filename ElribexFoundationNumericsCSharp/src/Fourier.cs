/*
 * Wraps Math.NET's in-place FFT for real signals. ForwardTransform copies the samples into a
 * complex buffer, transforms it with Matlab or default options, and returns either the full
 * spectrum or bins 0 to N/2. InverseTransform rebuilds a full spectrum from a half one by
 * conjugate mirroring before the inverse FFT, and keeps only the real parts. The Energy setting
 * scales the forward result and undoes that scale on the way back, so the two methods round-trip
 * only with matching flags.
 */
using System;
using System.Numerics;
using MathNet.Numerics.IntegralTransforms;
using MathNet.Numerics.LinearAlgebra;
using MathNet.Numerics.LinearAlgebra.Double;

namespace Elribex.Foundation.Numerics.CSharp
{
    public abstract class Fourier
    {
        /// <summary>
        /// Chooses which Math.NET FourierOptions are passed to both the forward and the inverse
        /// transform.
        /// </summary>
        public enum ScaleType
        {
            MatLab // Matlab FFT: Computes the DFT 
            , Maple // 1/sqrt(N) Maple fourier function. 
        }

        /// <summary>
        /// Energy adds the extra scaling factors below and their inverses, while Power leaves the
        /// library result as it is.
        /// </summary>
        public enum SignalType
        {
            Power,
            Energy
        }

        public static Complex[] ForwardTransform(double[] timeSignal, bool singleSided = true, SignalType signalType = SignalType.Energy, ScaleType scaleType = ScaleType.Maple)
        {
            if (singleSided)
            {
                int moreSamples = timeSignal.Length;
                // For N = 8 this keeps bins 0 to 4, which is 5 values. For N = 7 it keeps bins 0
                // to 3.
                int halfSamples = timeSignal.Length / 2 + 1; // include 0
                Complex[] doubleSidedSpectrum = new Complex[moreSamples];
                Complex[] singleSidedSpectrum = new Complex[halfSamples];

                for (int i = 0; i < moreSamples; i++)
                {
                    doubleSidedSpectrum[i] = new Complex(timeSignal[i], 0);
                }

                if (scaleType == ScaleType.MatLab)
                {
                    // The transform overwrites doubleSidedSpectrum in place, and timeSignal is
                    // only read.
                    MathNet.Numerics.IntegralTransforms.Fourier.Forward(doubleSidedSpectrum, FourierOptions.Matlab);
                }
                else
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Forward(doubleSidedSpectrum, FourierOptions.Default);
                }

                if (signalType == SignalType.Energy)
                {
                    for (int i = 0; i < halfSamples; i++)
                    {
                        // Every kept bin, including the first and the last, is scaled by
                        // sqrt(2)/N. InverseTransform multiplies by sqrt(0.5)·N to undo this.
                        singleSidedSpectrum[i] = doubleSidedSpectrum[i] * Math.Sqrt(2) / moreSamples;
                    }
                }
                else
                {
                    for (int i = 0; i < halfSamples; i++)
                    {
                        singleSidedSpectrum[i] = doubleSidedSpectrum[i];
                    }
                }

                return singleSidedSpectrum;
            }
            else
            {
                int moreSamples = timeSignal.Length;
                Complex[] doubleSidedSpectrum = new Complex[moreSamples];

                for (int i = 0; i < moreSamples; i++)
                {
                    doubleSidedSpectrum[i] = new Complex(timeSignal[i], 0);
                }

                if (scaleType == ScaleType.MatLab)
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Forward(doubleSidedSpectrum, FourierOptions.Matlab);
                }
                else
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Forward(doubleSidedSpectrum, FourierOptions.Default);
                }

                if (signalType == SignalType.Energy)
                {
                    for (int i = 0; i < moreSamples; i++)
                    {
                        // The double-sided energy scaling divides by N only, and the inverse
                        // multiplies by N again.
                        doubleSidedSpectrum[i] = doubleSidedSpectrum[i] / moreSamples;
                    }
                }

                return doubleSidedSpectrum;
            }
        }

        public static double[] InverseTransform(Complex[] frequencySignal, bool singleSided = true, SignalType signalType = SignalType.Energy, ScaleType scaleType = ScaleType.Maple)
        {
            if (singleSided)
            {
                int halfSamples = frequencySignal.Length;
                // The output length is always even; for example, 5 bins give 8 samples.
                int moreSamples = (halfSamples - 1) * 2;

                Complex[] doubleSidedSpectrum = new Complex[moreSamples];
                double[] timeSignal = new double[moreSamples];

                doubleSidedSpectrum[0] = frequencySignal[0];

                // Bin i and its conjugate at N - i fill both halves so the inverse yields a real
                // signal. At the last i both indices meet at N/2, so the Nyquist bin is replaced
                // by its own conjugate before the step below clears its imaginary part.
                for (int i = 1; i < halfSamples; i++)
                {
                    doubleSidedSpectrum[i] = frequencySignal[i];
                    doubleSidedSpectrum[moreSamples - i] = Complex.Conjugate(doubleSidedSpectrum[i]);
                }

                // Merges the imaginary part of the Nyquist represented nth sample into it's real part, because it's
                // different for odd and even cases. Also there might be numerical errors related to the Nyquist, 
                // that causes an error in InverseFFT's internal error check.
                doubleSidedSpectrum[moreSamples / 2] = new Complex(doubleSidedSpectrum[moreSamples / 2].Real, 0);

                if (scaleType == ScaleType.MatLab)
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Inverse(doubleSidedSpectrum, FourierOptions.Matlab); //Does the Inverse-FFT 
                }
                else
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Inverse(doubleSidedSpectrum, FourierOptions.Default); //Does the Inverse-FFT 
                }

                if (signalType == SignalType.Energy)
                {
                    for (int i = 0; i < moreSamples; i++)
                    {
                        // Undoes the forward sqrt(2)/N factor. The imaginary parts, which the
                        // mirroring should bring near zero, are dropped.
                        timeSignal[i] = doubleSidedSpectrum[i].Real * Math.Sqrt(0.5) * moreSamples;
                    }
                }
                else
                {
                    for (int i = 0; i < moreSamples; i++)
                    {
                        timeSignal[i] = doubleSidedSpectrum[i].Real;
                    }
                }

                return timeSignal;
            }
            else
            {
                // This branch runs the inverse directly on frequencySignal, so the caller's array
                // is overwritten with time-domain values.
                int moreSamples = frequencySignal.Length;
                double[] timeSignal = new double[moreSamples];

                if (scaleType == ScaleType.MatLab)
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Inverse(frequencySignal, FourierOptions.Matlab); //Does the Inverse-FFT 
                }
                else
                {
                    MathNet.Numerics.IntegralTransforms.Fourier.Inverse(frequencySignal, FourierOptions.Default); //Does the Inverse-FFT 
                }

                if (signalType == SignalType.Energy)
                {
                    for (int i = 0; i < moreSamples; i++)
                    {
                        // Multiplying by N undoes the forward energy division by N, and only the
                        // real parts are kept.
                        timeSignal[i] = frequencySignal[i].Real * moreSamples;
                    }
                }
                else
                {
                    for (int i = 0; i < moreSamples; i++)
                    {
                        timeSignal[i] = frequencySignal[i].Real;
                    }
                }

                return timeSignal;
            }
        }
    }
}
