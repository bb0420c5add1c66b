Imports Elribex.Foundation.Basics
Imports Xunit

''' <summary>
''' Checks statistics of decibel and SI value series: count, mean, spread, extremes, median and
''' percentiles. It also covers the energetic versus the arithmetic mean, conversion between values
''' and levels, and how missing values are dropped or counted.
''' </summary>
Public Class LevelSeriesTests

    <Fact>
    Public Sub StatisticsOfALevelSeries()
        Dim series As New LevelSeries({55, 51, 58, 52, 60, 53, 56, 59, 54, 57}, AcousticDataType.Decibel)
        Dim result = series.GetStatisticsForLevel()
        Assert.Equal(10, result.DataCount)
        Assert.Equal(55.5, result.Average, 9)
        ' The values are 51 to 60, each once, so the squared deviations from 55.5 sum to 82.5,
        ' which is divided by n − 1 = 9.
        Assert.Equal(Math.Sqrt(82.5 / 9), result.StandardDeviation, 9)
        Assert.Equal(51.0, result.MinValue)
        Assert.Equal(60.0, result.MaxValue)
        ' With ten values the median is the upper of the two middle ones, 56, not 55.5.
        Assert.Equal(56.0, result.Median)
        ' 90 % of 10 values: index 9 -> 60; 10 %: index 1 -> 52
        Dim p = MeasuresOfADataSeries.StandardPercentileValues
        Assert.Equal(60.0, result.Percentile(Array.IndexOf(p, 90)))
        Assert.Equal(52.0, result.Percentile(Array.IndexOf(p, 10)))
    End Sub

    <Fact>
    Public Sub EnergeticMethodAveragesPowers()
        Dim series As New LevelSeries({60, 70}, AcousticDataType.Decibel)
        ' The energetic mean is 10·log10((10^6 + 10^7)/2) = 67.4036, and the arithmetic mean is
        ' 65.
        Assert.Equal(67.4036, series.GetStatisticsForLevel_EnergeticMethod().Average, 4)
        Assert.Equal(65.0, series.GetStatisticsForLevel_ArithmeticMethod().Average, 9)
        Dim p = MeasuresOfADataSeries.StandardPercentileValues
        Assert.Equal(70.0, series.GetStatisticsForLevel_EnergeticMethod().PercentileGT(Array.IndexOf(p, 90)), 6)
        ' A single usable value has no spread.
        Assert.True(Double.IsNaN(New LevelSeries({60, Double.NaN}, AcousticDataType.Decibel).GetStatisticsForLevel_EnergeticMethod().StandardDeviation))
    End Sub

    <Fact>
    Public Sub LevelsAndValuesConvertBothWays()
        Dim series As New LevelSeries({0.2, 0.02}, AcousticDataType.SIMeasure, DecibelReference.PressureInAir_20Times10ToThePowerOfMinus6)
        ' Sound pressure uses 20·log10(p / 20 µPa): 0.2 Pa is 10^4 times the reference, or 80 dB,
        ' and 0.02 Pa gives 60 dB.
        Assert.Equal(80.0, series.Level(0), 6)
        Assert.Equal(60.0, series.Level(1), 6)
        ' A zero value has no level and gives NaN.
        Assert.True(Double.IsNaN(LevelSeries.GetLevelFromValue(0.0, DecibelReference.RefrenceIs1)))
    End Sub

    <Fact>
    Public Sub MissingValuesAreDroppedOrReplaced()
        Dim data = {3.0, Double.NaN, Double.NegativeInfinity, 1.0}
        Assert.Equal({1.0, 3.0, Double.NegativeInfinity}.OrderBy(Function(x) x).ToArray, LevelSeries.CleanData(data, True))
        Assert.Equal({3.0, 1.0, 1.0}, LevelSeries.CleanData(data, False, True, True))
        Dim result = New LevelSeries({50, Double.NaN, 52}, AcousticDataType.Decibel).GetStatisticsForLevel()
        Assert.Equal(2, result.DataCount)
        ' NaN counts as missing and is left out of DataCount.
        Assert.Equal(1, result.MissingDataCount)
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(100)>
    Public Sub PercentilesOutsideOneTo99GiveZero(percentile As Integer)
        Assert.Equal(0.0, LevelSeries.GetPercentile({1.0, 2.0, 3.0}, percentile))
    End Sub

    <Fact>
    Public Sub StandardDeviationNeedsTwoValues()
        Assert.True(Double.IsNaN(LevelSeries.GetStandardDeviation({5.0})))
        ' The sample deviation of 1, 2 and 3 is sqrt(2/2) = 1, while a single value has none.
        Assert.Equal(1.0, LevelSeries.GetStandardDeviation({1.0, 2.0, 3.0}), 9)
    End Sub

End Class
