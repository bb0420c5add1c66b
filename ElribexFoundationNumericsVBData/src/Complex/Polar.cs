/*
 * Pairs two doubles, value and phase, for a complex number in polar form.
 */
namespace Elribex.Foundation.Numerics.VB.Complex
{
    public struct Polar
    {
        public double value;
        public double phase;
    }
}
