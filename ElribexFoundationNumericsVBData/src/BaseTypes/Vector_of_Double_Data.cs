/*
 * Wraps a double array as a vector whose length l is read from that array; constructors allocate a
 * zero-filled array, copy a source's elements, or share the source array.
 */
using System;
using System.Linq;

namespace Elribex.Foundation.Numerics.VB.BaseTypes;

public class Vector_of_Double_Data
{
    public double[] data;

    public Vector_of_Double_Data(int in_l) => this.data = new double[in_l];

    public Vector_of_Double_Data(Vector_of_Double_Data in_vec, bool makecopy)
    {
        // When makecopy is false, both vectors use one array, so a write through either shows in
        // both.
        if (makecopy)
        {
            this.data = new double[in_vec.data.Count<double>()];
            in_vec.data.CopyTo(this.data, 0);
        }
        else
            this.data = in_vec.data;
    }

    public Vector_of_Double_Data(double[] in_data, bool makecopy)
    {
        if (makecopy)
        {
            this.data = new double[in_data.Count<double>()];
            in_data.CopyTo(this.data, 0);
        }
        else
            this.data = in_data;
    }

    public int l => this.data.Length;
}
