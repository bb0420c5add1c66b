/*
 * Holds a complex number as real and imaginary double parts, zero by default.
 */
namespace Elribex.Foundation.Numerics.VB.Complex
{
    public struct Cartesian
    {
        public double real;
        public double imag;
    }
}
