' Holds one acoustic data series either as linear SI values or as decibel levels. It keeps
' whichever form was last supplied and derives the other on each read, using the Shared conversion
' functions and the instance's decibel reference. EvalMeasures serves all the statistics getters:
' it cleans and sorts the data, then fills a MeasuresOfADataSeries with count, mean, deviation,
' extremes, median and standard percentiles. It then either converts every result to dB
' (energetic) or adds 10 percent confidence bounds from a table keyed by sample count and
' deviation. The NaN and negative-infinity cleaning options are Shared, so the latest constructor
' call sets them for every instance and every Shared helper.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Public Class LevelSeries
    Inherits ccBaseClass
    ''' <summary>
    ''' After construction, or after either property is set, exactly one of HaveLevel and HaveValue
    ''' is True. That array is authoritative, and the other form is recomputed from it.
    ''' </summary>
    Private HaveLevel As Boolean = False
    Private HaveValue As Boolean = False
    ''' <summary>
    ''' Reference used for every level/value conversion made by this instance. It also selects the
    ''' factor 10 or 20 in the formula.
    ''' </summary>
    Private dBReference As DecibelReference = DecibelReference.RefrenceIs1
    ''' <summary>
    ''' The input is copied element by element, so later changes to the caller's array do not reach
    ''' this series. SIMeasure stores it as values and any other type stores it as levels. Both
    ''' cleaning options are written to Shared fields and so also change the behaviour of every
    ''' other instance.
    ''' </summary>
    Public Sub New(Data As Double(), DataType As AcousticDataType, Optional DecibelReference As DecibelReference = DecibelReference.RefrenceIs1, Optional DeleteDoubleNAN As Boolean = True, Optional ReplaceNegativeInfinityToLowestMeasuredValue As Boolean = False)
        InvalidateAll()
        optDeleteDoubleNAN = DeleteDoubleNAN
        optReplaceNegativeInfinityToLowestMeasuredValue = ReplaceNegativeInfinityToLowestMeasuredValue
        dBReference = DecibelReference
        If DataType = AcousticDataType.SIMeasure Then
            ReDim _Value(Data.Length - 1)
            For i = 0 To Data.Length - 1
                _Value(i) = Data(i)
            Next
            HaveValue = True
        Else
            ReDim _Level(Data.Length - 1)
            For i = 0 To Data.Length - 1
                _Level(i) = Data(i)
            Next
            HaveLevel = True
        End If
    End Sub
    ''' <summary>
    ''' Clears both flags so a setter can mark only its new array as current. Without this, the
    ''' previously stored array would still be returned as valid.
    ''' </summary>
    Private Sub InvalidateAll()
        HaveLevel = False
        HaveValue = False
    End Sub
    Private _Value() As Double
    Public Property Value As Double()
        Get
            ' The converted array is stored in _Value but HaveValue stays False, so every read
            ' converts _Level again. With neither flag set, the property returns Nothing.
            If Not HaveValue Then
                If HaveLevel Then
                    _Value = GetValueFromLevel(_Level, dBReference)
                Else
                    Return Nothing
                End If
            End If
            Return _Value
        End Get
        Set(value As Double())
            ' Assigning Nothing still sets HaveValue, so Value then reads Nothing, and Level
            ' converts Nothing, which also gives Nothing.
            InvalidateAll()
            _Value = value
            HaveValue = True
        End Set
    End Property
    Private _Level() As Double
    Public Property Level As Double()
        Get
            ' Mirrors the Value getter: while HaveLevel is False, _Level is recomputed from _Value
            ' on each read.
            If Not HaveLevel Then
                If HaveValue Then
                    _Level = GetLevelFromValue(_Value, dBReference)
                Else
                    Return Nothing
                End If
            End If
            Return _Level
        End Get
        Set(value As Double())
            InvalidateAll()
            _Level = value
            HaveLevel = True
        End Set
    End Property

    ''' <summary>
    ''' Arithmetic statistics on the linear values; the extremes, mean and percentiles are not
    ''' converted to dB.
    ''' </summary>
    Public Function GetStatisticsForValue() As MeasuresOfADataSeries
        Return EvalMeasures(Value, False)
    End Function

    Public Function GetStatisticsForLevel() As MeasuresOfADataSeries
        Return EvalMeasures(Level, False)
    End Function

    ''' <summary>
    ''' Statistics are taken on the linear values, and EvalMeasures then converts each result to dB,
    ''' giving an energetic mean. For example, levels of 10 and 20 dB (ref 1) are values 10 and 100
    ''' with mean 55, which gives about 17.4 dB instead of 15.
    ''' </summary>
    Public Function GetStatisticsForLevel_EnergeticMethod() As MeasuresOfADataSeries
        Return EvalMeasures(Value, True)
    End Function
    ''' <summary>
    ''' Same call as GetStatisticsForLevel: mean and deviation are taken directly on the dB numbers.
    ''' </summary>
    Public Function GetStatisticsForLevel_ArithmeticMethod() As MeasuresOfADataSeries
        Return EvalMeasures(Level, False)
    End Function
    ''' <summary>
    ''' Null or empty Data, or data that cleaning leaves empty, returns a MeasuresOfADataSeries with
    ''' default contents. The data are cleaned and sorted once with the Shared options, and
    ''' MissingDataCount is the number of entries cleaning removed.
    ''' </summary>
    Private Function EvalMeasures(Data As Double(), EnergeticMethod As Boolean) As MeasuresOfADataSeries
        Dim Result As New MeasuresOfADataSeries
        If Not Data Is Nothing AndAlso Data.Length > 0 Then
            Dim Sorted = CleanData(Data, True, optDeleteDoubleNAN, optReplaceNegativeInfinityToLowestMeasuredValue)
            If Sorted.Length > 0 Then
                Result.DataCount = Sorted.Count
                Result.MissingDataCount = Data.Length - Result.DataCount
                Result.Average = GetAverage(Sorted)
                Result.StandardDeviation = GetStandardDeviation(Sorted)
                ' Sorting makes the first and last entries the extremes. When the options keep NaN
                ' it sorts first, so MinValue can be NaN.
                Result.MinValue = Sorted(0)
                Result.MaxValue = Sorted(Sorted.Length - 1)
                ' The median averages the entries around position n/2 (see GetPercentile). The two
                ' indices come from GetPercentileIndex, which cleans again with the same options
                ' and so sees the same length.
                Result.Median = GetPercentile(Sorted, 50)
                Result.MedianGTIndex = GetPercentileIndex(Sorted, 50, PercentileMethod.OverRun)
                Result.MedianLTIndex = GetPercentileIndex(Sorted, 50, PercentileMethod.UnderRun)
                Dim PercentileSource = MeasuresOfADataSeries.StandardPercentileValues
                For i = 0 To MeasuresOfADataSeries.StandardPercentileCount - 1
                    Result.Percentile(i) = GetPercentile(Sorted, PercentileSource(i))
                    Result.PercentileGTIndex(i) = GetPercentileIndex(Sorted, PercentileSource(i), PercentileMethod.OverRun)
                    ' The OverRun index is Round(n·p/100) and can equal n, so it is clamped to the
                    ' last entry. For example, n = 10 and p = 96 gives 9.6, which rounds to 10.
                    If Result.PercentileGTIndex(i) >= Sorted.Length Then
                        Result.PercentileGT(i) = Sorted(Sorted.Length - 1)
                    Else
                        Result.PercentileGT(i) = Sorted(Result.PercentileGTIndex(i))
                    End If

                    Result.PercentileLTIndex(i) = GetPercentileIndex(Sorted, PercentileSource(i), PercentileMethod.UnderRun)
                    ' Near the top, the UnderRun index falls back to the OverRun value and can
                    ' also reach n, so it needs the same clamp.
                    If Result.PercentileLTIndex(i) >= Sorted.Length Then
                        Result.PercentileLT(i) = Sorted(Sorted.Length - 1)
                    Else
                        Result.PercentileLT(i) = Sorted(Result.PercentileLTIndex(i))
                    End If
                Next
                ' Every statistic so far is on linear values and is converted to dB here. The
                ' deviation becomes the dB distance from mean to mean plus deviation: with ref 1,
                ' mean 100 and deviation 100 give 10·log10(200) − 20 ≈ 3.01 dB. Confidence bounds
                ' stay at their defaults in this branch.
                If EnergeticMethod Then
                    'Energetisch
                    Result.StandardDeviation = GetLevelFromValue(Result.Average + Result.StandardDeviation, dBReference)
                    Result.Average = GetLevelFromValue(Result.Average, dBReference)
                    Result.StandardDeviation = Result.StandardDeviation - Result.Average

                    Result.MinValue = GetLevelFromValue(Result.MinValue, dBReference)
                    Result.MaxValue = GetLevelFromValue(Result.MaxValue, dBReference)
                    Result.Median = GetLevelFromValue(Result.Median, dBReference)
                    For i = 0 To MeasuresOfADataSeries.StandardPercentileCount - 1
                        Result.Percentile(i) = GetLevelFromValue(Result.Percentile(i), dBReference)
                        Result.PercentileGT(i) = GetLevelFromValue(Result.PercentileGT(i), dBReference)
                        Result.PercentileLT(i) = GetLevelFromValue(Result.PercentileLT(i), dBReference)
                    Next
                Else
                    ' Bounds are computed from the Level property, with the average and deviation
                    ' found above passed in so they are not recomputed.
                    Result.ConfidenceInterval10Percentupperbound = GetConfidenceInterval10PercentUpperBound(Level, Result.Average, Result.StandardDeviation)
                    Result.ConfidenceInterval10PercentLowerBound = GetConfidenceInterval10PercentLowerBound(Level, Result.Average, Result.StandardDeviation)
                End If
                Return Result
            End If
        End If
        Return Result
    End Function

#Region "Value"
    ''' <summary>
    ''' Sums and counts only the non-NaN entries from StartIndex up to EndIndex, capped at the last
    ''' index; CountOfDoubleNAN counts the entries that are not NaN. If every entry in range is NaN,
    ''' the result is 0/0, which is NaN. A null array returns 0.
    ''' </summary>
    Public Shared Function GetAverage(Value As Double(), Optional StartIndex As Integer = 0, Optional EndIndex As Integer = Integer.MaxValue) As Double
        Dim Sum As Double = 0
        Dim CountOfDoubleNAN As Integer = 0
        If Not Value Is Nothing Then
            For i As Integer = StartIndex To Math.Min(EndIndex, Value.Length - 1)
                If Not Double.IsNaN(Value(i)) Then
                    CountOfDoubleNAN += 1
                    Sum += Value(i)
                End If
            Next
            Return Sum / CountOfDoubleNAN
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Converts each value to a level as C·log10(v/ref), with C = 20 for the pressure reference and
    ''' 10 otherwise. For example, 2E-4 against the pressure reference is about 20·log10(10) = 20
    ''' dB. Zero or negative values become NaN and NaN stays NaN. The result is built on a clone, so
    ''' the input array is unchanged, and a null array returns Nothing.
    ''' </summary>
    Public Shared Function GetLevelFromValue(Value As Double(), DecibelReference As DecibelReference) As Double()
        Dim UsingRef As Double
        Dim UsingConst As Double
        If Not Value Is Nothing Then
            Select Case DecibelReference
                Case DecibelReference.RefrenceIs1
                    UsingRef = 1
                    UsingConst = 10.0#

                Case DecibelReference.Power_10ToThePowerOfMinus12
                    UsingRef = 0.000000000001#
                    UsingConst = 10.0#

                Case DecibelReference.PressureInAir_20Times10ToThePowerOfMinus6
                    UsingRef = 1.9999999999999998E-05#
                    UsingConst = 20.0#

                Case DecibelReference.Exposure_400Times10ToThePowerOfMinus12
                    UsingRef = 0.0000000004#
                    UsingConst = 10.0#
            End Select
            Dim Result As Double() = TryCast(Value.Clone(), Double())
            For i As Integer = 0 To Result.Length - 1
                If Not Double.IsNaN(Result(i)) Then
                    If Result(i) <= 0 Then
                        Result(i) = Double.NaN
                    Else
                        Result(i) = UsingConst * Math.Log10(Result(i) / UsingRef)
                    End If
                End If
            Next
            Return Result
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Scalar form of the array conversion above, using the same references and factors; NaN, zero
    ''' and negative input return NaN. With ref 1, a value of 100 gives 10·log10(100) = 20.
    ''' </summary>
    Public Shared Function GetLevelFromValue(Value As Double, DecibelReference As DecibelReference) As Double
        Dim UsingRef As Double
        Dim UsingConst As Double

        Select Case DecibelReference
            Case DecibelReference.RefrenceIs1
                UsingRef = 1
                UsingConst = 10.0#

            Case DecibelReference.Power_10ToThePowerOfMinus12
                UsingRef = 0.000000000001#
                UsingConst = 10.0#

            Case DecibelReference.PressureInAir_20Times10ToThePowerOfMinus6
                UsingRef = 1.9999999999999998E-05#
                UsingConst = 20.0#

            Case DecibelReference.Exposure_400Times10ToThePowerOfMinus12
                UsingRef = 0.0000000004#
                UsingConst = 10.0#
        End Select

        Dim Result As Double = Double.NaN

        If Not Double.IsNaN(Value) Then
            If Value <= 0 Then
                Result = Double.NaN
            Else
                Result = UsingConst * Math.Log10(Value / UsingRef)
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Inverse conversion v = ref·10^(L/C); for example, 20 dB with ref 1 gives 1·10^2 = 100. NaN
    ''' and negative-infinity levels keep their cloned value instead of becoming 0. A null array
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetValueFromLevel(Level As Double(), DecibelReference As DecibelReference) As Double()
        Dim UsingRef As Double
        Dim UsingConst As Double
        If Not Level Is Nothing Then
            Select Case DecibelReference
                Case DecibelReference.RefrenceIs1
                    UsingRef = 1
                    UsingConst = 10.0#

                Case DecibelReference.Power_10ToThePowerOfMinus12
                    UsingRef = 0.000000000001#
                    UsingConst = 10.0#

                Case DecibelReference.PressureInAir_20Times10ToThePowerOfMinus6
                    UsingRef = 1.9999999999999998E-05#
                    UsingConst = 20.0#

                Case DecibelReference.Exposure_400Times10ToThePowerOfMinus12
                    UsingRef = 0.0000000004#
                    UsingConst = 10.0#
            End Select
            Dim Result As Double() = TryCast(Level.Clone(), Double())
            For i As Integer = 0 To Level.Length - 1
                If Not Double.IsNaN(Level(i)) AndAlso Not Double.IsNegativeInfinity(Level(i)) Then
                    Result(i) = UsingRef * 10 ^ (Level(i) / UsingConst)
                End If
            Next
            Return Result
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Percentile must lie strictly between 0 and 100, otherwise 0 is returned. The position
    ''' n·p/100 uses the cleaned length n, and the entries of DataSorted at its floor and ceiling
    ''' are averaged. The caller must therefore pass data that are already cleaned and sorted, as
    ''' EvalMeasures does. For example, n = 5 and p = 50 gives 2.5, the mean of entries 2 and 3.
    ''' </summary>
    Public Shared Function GetPercentile(DataSorted As Double(), Percentile As Integer) As Double
        If Not DataSorted Is Nothing AndAlso Percentile > 0 AndAlso Percentile < 100 Then
            Dim PercentileTemp = CleanData(DataSorted, False, optDeleteDoubleNAN, optReplaceNegativeInfinityToLowestMeasuredValue)
            Dim Index = PercentileTemp.Length * Percentile / 100.0
            Dim SearchIndexFloor = Math.Floor(Index)
            Dim SearchIndexCeilling = Math.Ceiling(Index)
            ' A ceiling past the last index falls back to the floor. For example, n = 10 and p =
            ' 95 gives 9.5, so entry 9 alone is used.
            If SearchIndexCeilling > DataSorted.Length - 1 Then
                SearchIndexCeilling = SearchIndexFloor
            End If
            Return (DataSorted(SearchIndexCeilling) + DataSorted(SearchIndexFloor)) / 2.0
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns an index near n·p/100 into the cleaned, sorted data, and cleans and sorts the data
    ''' itself unless DataAreCleanAndSorted is True. Null data, or p outside 1 to 99, give 0, and
    ''' AverageData gives Integer.MinValue. Math.Round rounds halves to even, so n = 5 and p = 50
    ''' (2.5) yields 2 for OverRun and Round(3.5) = 4 for UnderRun.
    ''' </summary>
    Public Shared Function GetPercentileIndex(Data As Double(), Percentile As Integer, Method As PercentileMethod, Optional DataAreCleanAndSorted As Boolean = False) As Integer
        If Not Data Is Nothing AndAlso Percentile > 0 AndAlso Percentile < 100 Then
            Dim DataSorted As Double()
            If DataAreCleanAndSorted Then
                DataSorted = Data
            Else
                DataSorted = CleanData(Data, True, optDeleteDoubleNAN, optReplaceNegativeInfinityToLowestMeasuredValue)
            End If
            Dim SearchIndexFloat = DataSorted.Length * Percentile / 100.0
            If Method = PercentileMethod.AverageData Then
                Return Integer.MinValue
            ElseIf Method = PercentileMethod.OverRun Then
                Return Math.Round(SearchIndexFloat)
            Else
                Method = PercentileMethod.UnderRun
                ' UnderRun normally takes the next index up. When that would pass the last index,
                ' it returns the OverRun value instead.
                If Math.Round(SearchIndexFloat) + 1 > DataSorted.Length - 1 Then
                    Return Math.Round(SearchIndexFloat)
                Else
                    Return Math.Round(SearchIndexFloat + 1)
                End If
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Sample standard deviation with divisor n − 1 over the cleaned values; fewer than two values
    ''' give NaN. For example, {1, 2, 3} has mean 2 and squared deviations summing to 2, so 2/2 = 1
    ''' and the deviation is 1.
    ''' </summary>
    Public Shared Function GetStandardDeviation(Data As Double()) As Double
        Dim Result As Double = 0
        Dim SortedData = CleanData(Data, False, optDeleteDoubleNAN, optReplaceNegativeInfinityToLowestMeasuredValue)
        Dim TheCount = SortedData.Length
        If TheCount > 1 Then
            Dim AV As Double = GetAverage(SortedData)
            For Each TheTest In SortedData
                Result += (TheTest - AV) ^ 2
            Next
            Return Math.Sqrt(Result / (TheCount - 1))
        Else
            Return Double.NaN
        End If
    End Function

    ''' <summary>
    ''' Optionally replaces negative infinity by the lowest entry that is neither NaN nor negative
    ''' infinity, drops NaN when DeleteDoubleNAN is set, and sorts on request; a null array returns
    ''' Nothing. For example, {3, −∞, NaN, 1} with both options and Sort gives {1, 1, 3}. If no such
    ''' lowest entry exists, negative infinity is replaced by positive infinity, the search's start
    ''' value.
    ''' </summary>
    Public Shared Function CleanData(Data As Double(), Optional Sort As Boolean = False, Optional DeleteDoubleNAN As Boolean = True, Optional ReplaceNegativeInfinityToLowestMeasuredValue As Boolean = False) As Double()
        Dim LowestMeasuredValue As Double = Double.PositiveInfinity
        If Not Data Is Nothing Then
            If ReplaceNegativeInfinityToLowestMeasuredValue Then
                For Each TheTest In Data
                    If Not (Double.IsNaN(TheTest) OrElse Double.IsNegativeInfinity(TheTest)) Then
                        LowestMeasuredValue = Math.Min(LowestMeasuredValue, TheTest)
                    End If
                Next
            End If
            Dim NewList As New List(Of Double)
            For i As Integer = 0 To Data.Length - 1
                If ReplaceNegativeInfinityToLowestMeasuredValue AndAlso Double.IsNegativeInfinity(Data(i)) Then
                    NewList.Add(LowestMeasuredValue)
                ElseIf Double.IsNaN(Data(i)) AndAlso DeleteDoubleNAN Then
                    'Ungültigen Wert nicht aufnehmen
                Else
                    NewList.Add(Data(i))
                End If
            Next
            Dim Result() As Double = NewList.ToArray
            If Sort Then
                ' Array.Sort places NaN before all numbers, so any kept NaNs end up at the start.
                Array.Sort(Result)
            End If
            Return Result
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' n is the number of non-NaN entries, and NaN is always dropped here whatever the Shared
    ''' option says. Average and deviation are computed from Data only when passed as NaN. For
    ''' example, n = 10 and σ = 1 give a table factor of 0.85, so the bound is mean + 0.115 − 0.85/3
    ''' ≈ mean − 0.168.
    ''' </summary>
    Public Shared Function GetConfidenceInterval10PercentLowerBound(Data As Double(), Optional Average As Double = Double.NaN, Optional Standarddeviation As Double = Double.NaN) As Double
        Dim SortedData = CleanData(Data, False, True, False)
        Dim AV As Double = 0
        Dim STD As Double = 0
        If Double.IsNaN(Average) Then
            AV = GetAverage(Data)
        Else
            AV = Average
        End If
        If Double.IsNaN(Standarddeviation) Then
            STD = GetStandardDeviation(Data)
        Else
            STD = Standarddeviation
        End If
        Dim Bfactor = TableB2OfDIN45681_Alpha09(SortedData.Length, STD)
        '    Lowerbound = L̅ + 0,115σ2 - Bα σ/√(n-1) dB
        Return AV + 0.115 * STD ^ 2 - STD * Bfactor / Math.Sqrt(SortedData.Length - 1)
    End Function
    ''' <summary>
    ''' Mirrors the lower bound with the table term added. For n = 10 and σ = 1, it is mean + 0.115
    ''' + 0.283 ≈ mean + 0.398.
    ''' </summary>
    Public Shared Function GetConfidenceInterval10PercentUpperBound(Data As Double(), Optional Average As Double = Double.NaN, Optional Standarddeviation As Double = Double.NaN) As Double
        Dim SortedData = CleanData(Data, False, True, False)
        Dim AV As Double = 0
        Dim STD As Double = 0
        If Double.IsNaN(Average) Then
            AV = GetAverage(Data)
        Else
            AV = Average
        End If
        If Double.IsNaN(Standarddeviation) Then
            STD = GetStandardDeviation(Data)
        Else
            STD = Standarddeviation
        End If
        Dim Bfactor = TableB2OfDIN45681_Alpha09(SortedData.Length, STD)
        '    Upperbound = L̅ + 0,115σ2 + Bα σ/√(n-1) dB
        Return AV + 0.115 * STD ^ 2 + STD * Bfactor / Math.Sqrt(SortedData.Length - 1)
    End Function
    ''' <summary>
    ''' Shared cleaning options used by EvalMeasures, GetPercentile, GetPercentileIndex and
    ''' GetStandardDeviation. Each constructor call overwrites them for all instances.
    ''' </summary>
    Private Shared optDeleteDoubleNAN As Boolean = True
    Private Shared optReplaceNegativeInfinityToLowestMeasuredValue As Boolean = False
    ''' <summary>
    ''' Rows keyed by number of measurements, built on the first call to TableB2OfDIN45681_Alpha09
    ''' and reused afterwards.
    ''' </summary>
    Private Shared DIN45681Table5 As Dictionary(Of Integer, Double()) = Nothing
    ''' <summary>
    ''' Returns the plain mean of four table cells: two rows chosen by measurement count and two
    ''' neighbouring columns chosen by standard deviation. Exact keys use one row twice, counts
    ''' between keys use the rows on either side, and counts below 3 or above 75 use the 75 row
    ''' alone. For example, n = 13 and σ = 2.2 select rows 12 and 15 and columns 1 and 2, giving
    ''' (0.95 + 1.15)/2 = 1.05.
    ''' </summary>
    Public Shared Function TableB2OfDIN45681_Alpha09(NumberOfMeasurements As Integer, StandardDeviation As Double) As Double
        Dim WichLine1 As Integer = 0
        Dim WichLine2 As Integer = 0
        Dim Line1 As Double() = Nothing
        Dim Line2 As Double() = Nothing
        'get the list of total results for the Number of Measurements
        If DIN45681Table5 Is Nothing Then
            ' Each row's entries line up with these deviation breakpoints, which the second Select
            ' Case maps to column indices 0 to 7.
            Dim Bottom As Double() = {1.0, 2.0, 2.5, 3.0, 3.5, 4.0, 6.0, 8.0} ' 3,0-3,5-4,0 Standardabweichung
            Dim WichColumn0 = {1.4, 2.4, 2.9, 3.4, 3.8, 4.3, 6.5, 8.9}
            Dim WichColumn1 = {1.1, 1.9, 2.3, 2.7, 3.2, 3.6, 5.5, 7.7}
            Dim WichColumn2 = {0.9, 1.6, 2.0, 2.4, 2.8, 3.1, 4.9, 7.0}
            Dim WichColumn3 = {0.8, 1.4, 1.8, 2.1, 2.5, 2.8, 4.5, 6.5}
            Dim WichColumn4 = {0.7, 1.3, 1.6, 2.0, 2.3, 2.6, 4.2, 6.1}
            Dim WichColumn5 = {0.6, 1.2, 1.5, 1.8, 2.1, 2.4, 4.0, 5.7}
            Dim WichColumn6 = {0.6, 1.1, 1.4, 1.7, 2.0, 2.3, 3.8, 5.4}
            Dim WichColumn7 = {0.6, 1.1, 1.3, 1.6, 1.9, 2.2, 3.6, 5.2}
            Dim WichColumn8 = {0.5, 1.0, 1.3, 1.5, 1.8, 2.1, 3.4, 5.1}
            Dim WichColumn9 = {0.5, 1.0, 1.2, 1.5, 1.7, 2.0, 3.3, 4.9}
            Dim WichColumn10 = {0.5, 0.9, 1.1, 1.3, 1.6, 1.8, 3.0, 4.4}
            Dim WichColumn11 = {0.4, 0.7, 0.9, 1.1, 1.4, 1.6, 2.6, 3.9}
            Dim WichColumn12 = {0.3, 0.6, 0.8, 0.9, 1.1, 1.3, 2.2, 3.3}
            Dim WichColumn13 = {0.3, 0.5, 0.7, 0.8, 1.0, 1.1, 1.9, 2.9}
            Dim WichColumn14 = {0.2, 0.5, 0.6, 0.7, 0.9, 1.0, 1.8, 2.6}
            Dim WichColumn15 = {0.2, 0.4, 0.5, 0.6, 0.7, 0.8, 1.5, 2.0, 2.0}
            DIN45681Table5 = New Dictionary(Of Integer, Double())
            DIN45681Table5.Add(3, WichColumn0)
            DIN45681Table5.Add(4, WichColumn1)
            DIN45681Table5.Add(5, WichColumn2)
            DIN45681Table5.Add(6, WichColumn3)
            DIN45681Table5.Add(7, WichColumn4)
            DIN45681Table5.Add(8, WichColumn5)
            DIN45681Table5.Add(9, WichColumn6)
            DIN45681Table5.Add(10, WichColumn7)
            DIN45681Table5.Add(11, WichColumn8)
            DIN45681Table5.Add(12, WichColumn9)
            DIN45681Table5.Add(15, WichColumn10)
            DIN45681Table5.Add(20, WichColumn11)
            DIN45681Table5.Add(30, WichColumn12)
            DIN45681Table5.Add(40, WichColumn13)
            DIN45681Table5.Add(50, WichColumn14)
            DIN45681Table5.Add(75, WichColumn15)
        End If

        Select Case NumberOfMeasurements
            Case 3
                Line1 = DIN45681Table5(3)
                Line2 = DIN45681Table5(3)
            Case 4
                Line1 = DIN45681Table5(4)
                Line2 = DIN45681Table5(4)
            Case 5
                Line1 = DIN45681Table5(5)
                Line2 = DIN45681Table5(5)
            Case 6
                Line1 = DIN45681Table5(6)
                Line2 = DIN45681Table5(6)
            Case 7
                Line1 = DIN45681Table5(7)
                Line2 = DIN45681Table5(7)
            Case 8
                Line1 = DIN45681Table5(8)
                Line2 = DIN45681Table5(8)
            Case 9
                Line1 = DIN45681Table5(9)
                Line2 = DIN45681Table5(9)
            Case 10
                Line1 = DIN45681Table5(10)
                Line2 = DIN45681Table5(10)
            Case 11
                Line1 = DIN45681Table5(11)
                Line2 = DIN45681Table5(11)
            Case 12
                Line1 = DIN45681Table5(12)
                Line2 = DIN45681Table5(12)
            Case 15
                Line1 = DIN45681Table5(15)
                Line2 = DIN45681Table5(15)
            Case 20
                Line1 = DIN45681Table5(20)
                Line2 = DIN45681Table5(20)
            Case 30
                Line1 = DIN45681Table5(30)
                Line2 = DIN45681Table5(30)
            Case 40
                Line1 = DIN45681Table5(40)
                Line2 = DIN45681Table5(40)
            Case 50
                Line1 = DIN45681Table5(50)
                Line2 = DIN45681Table5(50)
            Case 75
                Line1 = DIN45681Table5(75)
                Line2 = DIN45681Table5(75)
            Case 13, 13 To 14
                Line1 = DIN45681Table5(12)
                Line2 = DIN45681Table5(15)
            Case 16 To 19
                Line1 = DIN45681Table5(15)
                Line2 = DIN45681Table5(20)
            Case 21 To 29
                Line1 = DIN45681Table5(20)
                Line2 = DIN45681Table5(30)
            Case 31 To 39
                Line1 = DIN45681Table5(30)
                Line2 = DIN45681Table5(40)
            Case 41 To 49
                Line1 = DIN45681Table5(40)
                Line2 = DIN45681Table5(50)
            Case 51 To 74
                Line1 = DIN45681Table5(50)
                Line2 = DIN45681Table5(75)
            Case Else
                Line1 = DIN45681Table5(75)
                Line2 = DIN45681Table5(75)
        End Select

        ' Cases are tried in order and each range includes both ends, so a boundary value such as
        ' 2 takes the earlier range (columns 0 and 1). A negative or NaN deviation matches no case
        ' and leaves both columns at 0.
        Select Case StandardDeviation
            Case 0 To 1
                WichLine1 = 0
                WichLine2 = 1
            Case 1 To 2
                WichLine1 = 0
                WichLine2 = 1
            Case 2 To 2.5
                WichLine1 = 1
                WichLine2 = 2
            Case 2.5 To 3
                WichLine1 = 2
                WichLine2 = 3
            Case 3 To 3.5
                WichLine1 = 3
                WichLine2 = 4
            Case 3.5 To 4
                WichLine1 = 4
                WichLine2 = 5
            Case 4 To 6
                WichLine1 = 5
                WichLine2 = 6
            Case 6 To 8
                WichLine1 = 6
                WichLine2 = 7
            Case Is > 8
                WichLine1 = 7
                WichLine2 = 7
        End Select
        Dim Fac1 = (Line1(WichLine1) + Line2(WichLine1)) / 2
        Dim Fac2 = (Line1(WichLine2) + Line2(WichLine2)) / 2
        TableB2OfDIN45681_Alpha09 = (Fac1 + Fac2) / 2
    End Function
#End Region
End Class
