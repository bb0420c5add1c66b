/*
 * Keeps a matrix's dimensions m and n beside one flat, zero-filled array of m*n doubles.
 */
namespace Elribex.Foundation.Numerics.VB.BaseTypes;

public class Matrix_of_Double_Data
{
    public int m;
    public int n;
    public double[] data;

    public Matrix_of_Double_Data(int in_m, int in_n)
    {
        this.m = in_m;
        this.n = in_n;
        // With checked, a product too large for int throws OverflowException instead of wrapping.
        this.data = new double[checked(this.n * this.m)];
    }
}
