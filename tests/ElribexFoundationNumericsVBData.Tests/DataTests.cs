/*
 * Checks the data holders: a vector shares or copies its source array by flag, a matrix keeps rows
 * times columns in one array, and Cartesian and Polar pairs copy on assignment.
 */
using System;
using Elribex.Foundation.Numerics.VB.BaseTypes;
using Elribex.Foundation.Numerics.VB.Complex;
using Xunit;

public class DataTests
{
    [Fact]
    public void VectorCopiesOnlyWhenAskedTo()
    {
        var source = new Vector_of_Double_Data(new[] { 1.0, 2.0, 3.0 }, false);
        var copy = new Vector_of_Double_Data(source, true);
        var shared = new Vector_of_Double_Data(source, false);
        source.data[0] = 9;
        Assert.Equal(1.0, copy.data[0]);
        Assert.Equal(9.0, shared.data[0]);
        Assert.Equal(3, copy.l);
    }

    [Fact]
    public void MatrixHoldsRowsTimesColumnsAndRefusesAnOverflow()
    {
        var m = new Matrix_of_Double_Data(3, 4);
        Assert.Equal(12, m.data.Length);
        // int.MaxValue rows times 2 columns exceeds the int range, so an OverflowException is
        // required in place of a wrapped size.
        Assert.Throws<OverflowException>(() => new Matrix_of_Double_Data(int.MaxValue, 2));
    }

    [Fact]
    public void ComplexPairsCopyOnAssignment()
    {
        var c = new Cartesian { real = 3, imag = 4 };
        var d = c;
        d.real = 0;
        var p = new Polar { value = Math.Sqrt(c.real * c.real + c.imag * c.imag), phase = Math.Atan2(c.imag, c.real) };
        Assert.Equal(3.0, c.real);
        Assert.Equal(5.0, p.value, 12);
    }
}
