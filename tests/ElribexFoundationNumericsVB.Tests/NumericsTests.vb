Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB
Imports Xunit

Public Class LinearRegressionTests

    <Fact>
    Public Sub StraightLineIsFoundExactly()
        ' The data lie exactly on y = 2x + 1, which gives slope 2, shift 1, r² of 1, zero mean
        ' deviation, and a mean x of (0+…+5)/6 = 2.5.
        Dim r As New LinearRegression({0.0, 1, 2, 3, 4, 5}, {1.0, 3, 5, 7, 9, 11})
        Assert.Equal(2.0, r.Slope, 12)
        Assert.Equal(1.0, r.Shift, 12)
        Assert.Equal(1.0, r.CorrelationCoefficientSquare, 12)
        Assert.Equal(0.0, r.MeanDeviation, 12)
        Assert.Equal(2.5, r.xMean, 12)
    End Sub

    <Fact>
    Public Sub WeightsRepeatPoints()
        ' Weights act as repeat counts: weight 0 drops (2,5), leaving (0,0) and (1,1) with slope
        ' 1, and xSeries shows the expanded abscissas.
        Dim r As New LinearRegression({0.0, 1, 2}, {0.0, 1, 5}, {1, 1, 0})
        Assert.Equal({0.0, 1}, r.xSeries)
        Assert.Equal(1.0, r.Slope, 12)
        ' A negative weight drops its point like a zero weight.
        Dim n As New LinearRegression({0.0, 1, 2}, {0.0, 1, 5}, {2, 1, -1})
        ' Weight 2 repeats x = 0 twice and weight −1 drops x = 2, giving {0,0,1}.
        Assert.Equal({0.0, 0, 1}, n.xSeries)
        ' Four points or fewer leave the residual spread undefined.
        Assert.True(Double.IsNaN(r.MeanDeviation))
    End Sub

    <Fact>
    Public Sub EqualAbscissasGiveAFlatLineThroughTheMean()
        ' When every x is equal, the slope is set to 0 and the shift is the mean of y, (1+2+6)/3 =
        ' 3; with no spread in x, r² is NaN.
        Dim flat As New LinearRegression({1.0, 1, 1}, {1.0, 2, 6})
        Assert.Equal(0.0, flat.Slope)
        Assert.Equal(3.0, flat.Shift)
        Assert.True(Double.IsNaN(flat.CorrelationCoefficientSquare))
    End Sub

    <Theory>
    <InlineData(3, 2)>
    <InlineData(2, 3)>
    Public Sub MismatchedLengthsGiveNoResult(nx As Integer, nw As Integer)
        ' In the first case x has 3 values against 2 y values; in the second, 3 weights face 2 x
        ' and 2 y values. Both cases give a NaN slope and leave xSeries as Nothing.
        Dim r As New LinearRegression(New Double(nx - 1) {}, New Double(1) {}, New Integer(nw - 1) {})
        Assert.True(Double.IsNaN(r.Slope))
        Assert.Null(r.xSeries)
    End Sub

    <Fact>
    Public Sub MeanVarianceAndCovarianceOfMissingOrUnequalSeries()
        Assert.True(Double.IsNaN(LinearRegression.GetMean(Nothing)))
        ' The variance divides by n, not n−1: {1,3} has mean 2 and squared deviations 1 + 1, and
        ' 2/2 = 1.
        Assert.Equal(1.0, LinearRegression.GetVariance({1.0, 3}), 12)
        ' Series of unequal length give a NaN covariance.
        Assert.True(Double.IsNaN(LinearRegression.GetCoVariance({1.0, 2}, {1.0})))
    End Sub

End Class

Public Class RootFinderTests

    ''' <summary>
    ''' Passes SolveMultiple the current x and f(x) until it returns True, and returns the number of
    ''' extra calls; the cap of 10000 turns a search that does not end into a TimeoutException.
    ''' </summary>
    Private Shared Function Solve(rf As RootFinderModule.RootFinder, f As Func(Of Double, Double), x As Double) As Integer
        Dim n As Integer = 0
        Do Until rf.SolveMultiple(x, f(x))
            n += 1
            If n > 10000 Then Throw New TimeoutException()
        Loop
        Return n
    End Function

    <Fact>
    Public Sub RootsOfASineAreFound()
        ' The range 1 to 7 holds the sine roots π and 2π but not 0; the last argument, False,
        ' keeps the search going after the first root.
        Dim rf As New RootFinderModule.RootFinder(1, 7, 0.0001, 0.000000001, False)
        Solve(rf, AddressOf Math.Sin, 1)
        Assert.Equal(2, rf.roots.Count)
        ' Roots are checked to 3 decimal places.
        Assert.Equal(Math.PI, rf.roots.Min(), 3)
        Assert.Equal(2 * Math.PI, rf.roots.Max(), 3)
    End Sub

    <Fact>
    Public Sub EachRootAndExtremumIsRecordedOnce()
        Dim rf As New RootFinderModule.RootFinder(1, 13, 0.0001, 0.000000001, False)
        Solve(rf, Function(x) -Math.Sin(x), 1)
        ' −sin has roots at π, 2π, 3π and 4π ≈ 12.57, all inside 1..13; dividing by π and rounding
        ' gives 1, 2, 3, 4.
        Assert.Equal({1.0, 2.0, 3.0, 4.0}, rf.roots.Select(Function(r) Math.Round(r / Math.PI, 3)).OrderBy(Function(r) r).ToArray())
        ' Comparing each list's count with its Distinct count proves that no minimum or maximum is
        ' stored twice.
        Assert.Equal(rf.minima.Count, rf.minima.Distinct().Count())
        Assert.Equal(rf.maxima.Count, rf.maxima.Distinct().Count())
    End Sub

    <Fact>
    Public Sub FirstRootOnlyStopsAtTheFirstRoot()
        ' With True, the search ends at the first root, so the list holds a single root.
        Dim rf As New RootFinderModule.RootFinder(1, 7, 0.0001, 0.000000001, True)
        Solve(rf, AddressOf Math.Sin, 1)
        Assert.Single(rf.roots)
    End Sub

    <Fact>
    Public Sub APointBeyondTheRangeThrows()
        Dim rf As New RootFinderModule.RootFinder(0, 1, 0.01, 0.0001, False)
        ' x = 2 lies outside the range 0..1.
        Assert.Throws(Of Exception)(Function() rf.SolveMultiple(2, 0))
    End Sub

End Class

Public Class StatisticsAndAngleTests

    <Fact>
    Public Sub GaussianRandomNumbersHaveTheGivenMean()
        Dim sum As Double = 0
        Dim n As Integer = 40000
        For i As Integer = 1 To n
            ' The mean of 40000 draws must round to 5.0 at one decimal, so it must lie within 0.05
            ' of the given mean.
            sum += Statistics.GetRandomGaussNumber(5.0, 2.0)
        Next
        Assert.Equal(5.0, sum / n, 1)
    End Sub

    <Fact>
    Public Sub AngleDifferenceIsWrappedIntoMinusPiToPi()
        ' The difference is the second angle minus the first, wrapped by 2π: (2π − 0.1) − 0.1 = 2π
        ' − 0.2 becomes −0.2, and −3 − 3 = −6 becomes 2π − 6 ≈ 0.283.
        Assert.Equal(-0.2, Trigonometric.Angle_Diff(0.1, 2 * Math.PI - 0.1), 12)
        Assert.Equal(2 * Math.PI - 6, Trigonometric.Angle_Diff(3, -3), 12)
        ' π + 0.1 is compared with the horizontal direction π, giving π − (π + 0.1) = −0.1.
        Assert.Equal(-0.1, Trigonometric.Angle_Diff_to_Horicontal(Math.PI + 0.1), 12)
        Dim a As Double = 7 * Math.PI / 2
        ' The angle is changed in place: 7π/2 − 4π = −π/2.
        Trigonometric.Bring_Angle_into_Range(a)
        Assert.Equal(-Math.PI / 2, a, 12)
    End Sub

    <Theory>
    <InlineData(1.0, 1.0, Math.PI / 4)>
    <InlineData(-1.0, 0.0, Math.PI)>
    <InlineData(0.0, 1.0, Math.PI / 2)>
    <InlineData(0.0, -1.0, -Math.PI / 2)>
    <InlineData(0.0, 0.0, Math.PI)>
    Public Sub CoordinateToOrientation(x As Double, y As Double, expected As Double)
        ' Results lie in (−π, π]: (−1,0) gives π, not −π, and the undefined direction of (0,0)
        ' also gives π.
        Assert.Equal(expected, Trigonometric.Coordinate_to_Orientation(x, y), 12)
    End Sub

    <Theory>
    <InlineData(0.0, False, True)>
    <InlineData(Math.PI, True, False)>
    <InlineData(Math.PI / 2, True, True)>
    <InlineData(-2.0, False, False)>
    Public Sub UpAndRightHalves(angle As Double, up As Boolean, right As Boolean)
        ' By these cases, 0 points right but not up, π points up but not right, π/2 points both
        ' ways, and −2 rad points neither way.
        Assert.Equal(up, Trigonometric.Is_Pointing_Up(angle))
        Assert.Equal(right, Trigonometric.Is_Pointing_Right(angle))
    End Sub

End Class

Public Class VectorTests

    <Fact>
    Public Sub ComplexVectorConvertsBetweenCartesianAndPolar()
        ' 2i has magnitude 2 and phase π/2; 3+4i has magnitude 5.
        Dim v As New VectorOfComplex({New Complex.Cartesian With {.real = 0, .imag = 2}, New Complex.Cartesian With {.real = 3, .imag = 4}})
        Assert.Equal(2.0, v.Polar(0).value, 12)
        Assert.Equal(Math.PI / 2, v.Polar(0).phase, 12)
        ' The read-only interface view reads the same data.
        Dim ro As IVectorOfComplex_readonly = v
        Assert.Equal(5.0, ro.Magnitude(1), 12)
        ' Writing a polar value updates the Cartesian view: 2·(cos π, sin π) = (−2, 0).
        v.Polar(1) = New Complex.Polar With {.value = 2, .phase = Math.PI}
        Assert.Equal(-2.0, v.Real(1), 12)
        Assert.Equal(0.0, v.Imaginary(1), 12)
    End Sub

    <Fact>
    Public Sub ComplexDataOfAnotherLengthIsRejected()
        ' The vector is built with two elements, so assigning three through Data throws.
        Dim v As New VectorOfComplex(New Complex.Cartesian(1) {})
        Assert.Throws(Of Exception)(Sub() v.Data = New Complex.Cartesian(2) {})
    End Sub

    <Fact>
    Public Sub DeepCopyOfAVectorOfDoubleIsIndependent()
        Dim v As New VectorOfDouble({1.0, 2, 3})
        Dim c = v.DeepCopy()
        ' Changing the copy leaves the source's value at 1.
        c(0) = 10
        Assert.Equal(1.0, v(0))
        ' The target starts with one element and takes over all three source values.
        Dim target As New VectorOfDouble(1)
        CType(v, IDeepCloneAndDeepCopy).DeepCopyInPlace(target)
        Assert.Equal({1.0, 2, 3}, target.Data)
        ' An argument that is not a vector throws NotSupportedException.
        Assert.Throws(Of NotSupportedException)(Sub() v.DeepCopyInPlace(CObj("x")))
    End Sub

    <Fact>
    Public Sub IndexOutsideTheVectorReadsNaNAndIgnoresWrites()
        Dim v As New VectorOfDouble({1.0, 2})
        ' Index 2 lies past the end and reads NaN, and a write at −1 is dropped.
        Assert.True(Double.IsNaN(v(2)))
        v(-1) = 5
        Assert.Equal({1.0, 2}, v.Data)
    End Sub

End Class
