/*
 * Helpers for complex spectra held as Complex arrays, mostly by wrapping them in Math.NET dense
 * vectors for norms, scaling, pointwise products and sums, plus two loops that rotate each entry a
 * quarter turn in place. SpekL2Norm's single-sided branch fits the half spectrum that
 * Fourier.ForwardTransform returns. The methods share no state and can be called in any order.
 */
using System;
using System.Numerics;
using MathNet.Numerics.LinearAlgebra;
using MathNet.Numerics.LinearAlgebra.Double;

namespace Elribex.Foundation.Numerics.CSharp
{
    public abstract class ComplexVectorFunctions
    {
        /// <summary>
        /// Sum of the magnitudes of all entries, as Math.NET's L1Norm computes it for a complex
        /// vector.
        /// </summary>
        public static double L1Norm(Complex[] spectrum)
        {
            Vector<Complex> vector = Vector<Complex>.Build.Dense(spectrum);
            return vector.L1Norm();
        }

        /// <summary>
        /// Without dividing the results by (spectrum.Length - 1)
        /// </summary>
        public static double SpekL2Norm(Complex[] spectrum, bool singleSided = true)
        {
            // A single-sided input holds only bins 0 to N/2, so each bin between the first and the
            // last stands for a mirrored pair and is counted twice. For [a, b, c] the result is
            // sqrt(|a|² + 2|b|² + |c|²).
            if (singleSided)
            {
                if (spectrum.Length > 1)
                {
                    double sum = 0;
                    for (int i = 1; i < spectrum.Length - 1; i++)
                    {
                        sum += spectrum[i].Real * spectrum[i].Real + spectrum[i].Imaginary * spectrum[i].Imaginary;
                    }

                    sum *= 2;
                    sum += spectrum[0].Real * spectrum[0].Real + spectrum[0].Imaginary * spectrum[0].Imaginary;
                    int last = spectrum.Length - 1;
                    sum += spectrum[last].Real * spectrum[last].Real + spectrum[last].Imaginary * spectrum[last].Imaginary;
                    return Math.Sqrt(sum);
                }
                else
                {
                    // Arrays with zero or one entry give 0, so a lone first bin is never counted.
                    return 0;
                }
            }
            else
            {
                // A double-sided input already holds every bin, so the plain Euclidean norm is
                // used.
                var vector = Vector<Complex>.Build.Dense(spectrum);
                return vector.L2Norm();
            }
        }

        /// <summary>
        /// The method does not write into the passed array. It points the caller's variable at the
        /// scaled result's array, which is why the parameter is ref.
        /// </summary>
        public static void MultInPlace(ref Complex[] spectrum, double scalar)
        {
            Vector<Complex> vector = Vector<Complex>.Build.Dense(spectrum);
            Vector<Complex> result = vector * scalar;

            spectrum = result.AsArray();
        }

        public static Complex[] Mult(Complex[] spectrum, double scalar)
        {
            Vector<Complex> vector = Vector<Complex>.Build.Dense(spectrum);
            Vector<Complex> result = vector * scalar;

            return result.AsArray();
        }

        /// <summary>
        /// This is an entry-by-entry product, not a dot product, and both arrays need the same
        /// length.
        /// </summary>
        public static Complex[] Mult(Complex[] spectrum1, Complex[] spectrum2)
        {
            Vector<Complex> vector1 = Vector<Complex>.Build.Dense(spectrum1);
            Vector<Complex> vector2 = Vector<Complex>.Build.Dense(spectrum2);
            var result = vector1.PointwiseMultiply(vector2);

            return result.AsArray();
        }

        public static Complex[] Add(Complex[] spectrum1, Complex[] spectrum2)
        {
            Vector<Complex> vector1 = Vector<Complex>.Build.Dense(spectrum1);
            Vector<Complex> vector2 = Vector<Complex>.Build.Dense(spectrum2);
            var result = vector2 + vector1;

            return result.AsArray();
        }

        /// <summary>
        /// Multiplies each value by i, turning it a quarter turn forward: a+bi becomes -b+ai.
        /// </summary>
        public static void Phaseshift_PI_half_in_Place(Complex[] spectrum)
        {
            for (int i = 0; i < spectrum.Length; i++)
            {
                spectrum[i] = new Complex(-spectrum[i].Imaginary, spectrum[i].Real);
            }
        }

        /// <summary>
        /// Multiplies each value by -i, turning it a quarter turn back: a+bi becomes b-ai.
        /// </summary>
        public static void Phaseshift_PI_half_minus_in_Place(Complex[] spectrum)
        {
            for (int i = 0; i < spectrum.Length; i++)
            {
                spectrum[i] = new Complex(spectrum[i].Imaginary, -spectrum[i].Real);
            }
        }
    }
}
