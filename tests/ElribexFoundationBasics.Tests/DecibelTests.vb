Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Acoustics
Imports Xunit

''' <summary>
''' Checks the energetic level arithmetic: the sum, difference and mean of levels, and how the
''' no-level marker NodB acts as zero energy. It also checks that the not-set marker is refused, and
''' it tests A- and C-weighting at chosen frequencies.
''' </summary>
Public Class DecibelTests

    <Fact>
    Public Sub EnergeticSumDifferenceAndMean()
        ' Two equal levels add to 60 + 10·log10(2) = 63.0103 dB.
        Assert.Equal(63.0103, Levels.LplusLEnergie(60, 60), 4)
        ' 10^6.30103 less 10^6 leaves 10^6, which is 60 dB.
        Assert.Equal(60.0, Levels.LminusLEnergie(10 * Math.Log10(2000000.0), 60), 6)
        ' The mean of 10^6 and 10^7 is 5.5·10^6, which is 67.4036 dB.
        Assert.Equal(67.4036, Levels.LEnergieMittel(60, 70), 4)
        Assert.Equal(66.0206, Levels.SumOfLevels({60, 60, 60, 60}), 4)
    End Sub

    <Fact>
    Public Sub NoLevelCountsAsNoEnergy()
        Assert.Equal(50.0, Levels.LplusLEnergie(Levels.NodB, 50))
        ' NodB adds no energy but still counts as a level, so the mean halves 10^6 and gives 60 −
        ' 3.01 dB.
        Assert.Equal(60 - 10 * Math.Log10(2), Levels.LEnergieMittel(Levels.NodB, 60), 9)
        Assert.Equal(Levels.NodB, Levels.LEnergieMittel(Levels.NodB, Levels.NodB))
        Assert.Equal(70.0, Levels.SumOfLevels({70, Levels.NodB}), 9)
        ' No energy less some energy is no valid level.
        Assert.True(Double.IsNaN(Levels.LminusLEnergie(Levels.NodB, 50)))
    End Sub

    <Fact>
    Public Sub UnsetLevelsAreRejected()
        Assert.Throws(Of Exception)(Function() Levels.LplusLEnergie(Levels.LevelNotSet, 50))
        Assert.Throws(Of Exception)(Function() Levels.LEnergieMittel(50, Levels.LevelNotSet))
        Assert.Throws(Of Exception)(Function() Levels.SumOfLevels({50, Levels.LevelNotSet}))
        Assert.Throws(Of Exception)(Function() Levels.LplusL(50, Levels.NodB))
    End Sub

    <Fact>
    Public Sub AAndCWeightingAtGivenFrequencies()
        Assert.Equal(0.0, A_Filter.A_filter_in_dB(1000), 6)
        Assert.Equal(-19.1, A_Filter.A_filter_in_dB(100), 1)
        Assert.Equal(-8.6, A_Filter.A_filter_in_dB(250), 0.1)
        Assert.Equal(1.2, A_Filter.A_filter_in_dB(2000), 1)
        Assert.Equal(0.0, C_Filter.C_filter_in_dB(1000), 6)
        Assert.Equal(-0.3, C_Filter.C_filter_in_dB(100), 1)
        Assert.Equal(-3.0, C_Filter.C_filter_in_dB(31.5), 1)
    End Sub

End Class
