' Fits a least-squares line y = Slope·x + Shift to paired samples, optionally weighted by integer
' repeat counts. Both constructors hand everything to Initialize. Initialize checks lengths,
' expands weighted samples into repeated points and calls DoRegression once, so the results are
' fixed after construction. The shared helpers GetMean, GetVariance and GetCoVariance do the
' arithmetic and can be called on their own. GetVariance returns a population standard deviation,
' and the fields named variance hold that value.
Option Strict On
Imports Elribex.Foundation.Numerics.VB
Namespace Global.Elribex.Foundation.Basics
Public Class LinearRegression
    ''' <summary>
    ''' Set when x and y differ in length, or when given weights differ in length from them.
    ''' Initialize then returns early, the series stay Nothing and every statistic stays NaN.
    ''' </summary>
    Private Invalid As Boolean = False
    Private Count As Integer = 0

    Private _xMean As Double = Double.NaN
    Private _yMean As Double = Double.NaN
    Private _xVariance As Double = Double.NaN
    Private _yVariance As Double = Double.NaN
    Private _CoVariance As Double = Double.NaN
    Private _Slope As Double = Double.NaN
    Private _Shift As Double = Double.NaN
    Private _MeanDeviation As Double = Double.NaN
    Private _CorrelationCoefficientSquare As Double = Double.NaN
    Private _x As Double() = Nothing
    Private _y As Double() = Nothing
    Private _Weight As Integer() = Nothing

    Public Sub New(x() As Double, y() As Double)
        MyBase.New()
        ' Passes the still-Nothing _Weight field, so Initialize gives every sample a weight of 1.
        Call Me.Initialize(x, y, Me._Weight)
    End Sub
    Public Sub New(x() As Double, y() As Double, Weight() As Integer)
        MyBase.New()
        Call Me.Initialize(x, y, Weight)
    End Sub

    Private Sub Initialize(x() As Double, y() As Double, Weight() As Integer)
        Me.Invalid = False
        If x.Length = y.Length Then
            Me.Count = x.Length
            If Weight Is Nothing Then
                ReDim Weight(0 To Count - 1)
                For i As Integer = 0 To Me.Count - 1
                    Weight(i) = 1
                Next
                Me.Invalid = False
            Else
                If Weight.Length <> Me.Count Then
                    Me.Invalid = True
                Else
                    Me.Invalid = False
                End If
            End If
        Else
            Me.Invalid = True
        End If
        If Me.Invalid Then Exit Sub
        Me._x = x
        Me._y = y
        Me._Weight = Weight
        ' Expansion runs unless every weight equals 1. Each sample is repeated Weight(i) times,
        ' and samples with zero or negative weight are dropped; e.g. x={1,2}, y={3,4},
        ' Weight={2,0} gives x={1,1}, y={3,3}. Without expansion the caller's arrays are stored as
        ' they are, so xSeries and ySeries return those same arrays.
        If Me._Weight.Max() <> Me._Weight.Min() OrElse Me._Weight(0) <> 1 Then
            Dim total As Integer = Math.Max(Me._Weight.Where(Function(w) w > 0).Sum(), 0)
            Dim xExpanded(0 To total - 1) As Double
            Dim yExpanded(0 To total - 1) As Double
            Dim k As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me._Weight(i) > 0 Then
                    For p As Integer = 1 To Me._Weight(i)
                        xExpanded(k) = Me._x(i)
                        yExpanded(k) = Me._y(i)
                        k += 1
                    Next
                End If
            Next
            Me._x = xExpanded
            Me._y = yExpanded
        End If
        Call Me.DoRegression()
    End Sub

    Private Sub DoRegression()
        Me._xMean = GetMean(Me._x)
        Me._yMean = GetMean(Me._y)
        Me._xVariance = GetVariance(Me._x, Me._xMean)
        Me._yVariance = GetVariance(Me._y, Me._yMean)
        Me._CoVariance = GetCoVariance(Me._x, Me._y, Me.xMean, Me.yMean)
        ' All x values are equal, so no finite slope exists. The sign of the covariance chooses an
        ' infinite slope, and Shift takes the sign of yMean − Slope·xMean in that limit. A zero
        ' covariance gives a flat line through yMean, and CorrelationCoefficientSquare stays NaN
        ' on this branch.
        If Me._xVariance = 0 Then
            If Me._CoVariance < 0 Then
                Me._Slope = Double.NegativeInfinity
                If Me._xMean > 0 Then
                    Me._Shift = Double.PositiveInfinity
                Else
                    Me._Shift = Double.NegativeInfinity
                End If
            ElseIf Me._CoVariance > 0 Then
                Me._Slope = Double.PositiveInfinity
                If Me._xMean < 0 Then
                    Me._Shift = Double.PositiveInfinity
                Else
                    Me._Shift = Double.NegativeInfinity
                End If
            Else
                Me._Slope = 0
                Me._Shift = Me._yMean
            End If
            Me._MeanDeviation = Double.NaN
        Else
            ' _xVariance holds a standard deviation, so squaring it gives the population variance
            ' of x. Example: x={0,1,2}, y={1,3,5} gives cov=4/3 and sd²=2/3, so the slope is 2 and
            ' the shift is 3−2·1=1.
            Me._Slope = Me._CoVariance / Me._xVariance ^ 2
            Me._Shift = Me._yMean - Me._Slope * Me._xMean
            ' Residual spread is computed only for more than four points: the squared residuals
            ' are summed and divided by n − 3, so with five points the divisor is 2.
            If Me._x.Length > 4 Then
                Dim temp As Double = 0
                For i As Integer = 0 To Me._x.Length - 1
                    temp += (Me._y(i) - Me._Slope * Me._x(i) - Me._Shift) ^ 2
                Next
                temp = temp / (Me._x.Length - 3)
                Me._MeanDeviation = Math.Sqrt(temp)
            Else
                Me._MeanDeviation = Double.NaN
            End If
            ' Dividing the covariance by both standard deviations gives the correlation
            ' coefficient r, which is then squared.
            Me._CorrelationCoefficientSquare = (Me._CoVariance / Me._xVariance / Me._yVariance) ^ 2
        End If
    End Sub

    Public ReadOnly Property MeanDeviation As Double
        Get
            Return Me._MeanDeviation
        End Get
    End Property
    Public ReadOnly Property ySeries As Double()
        Get
            Return Me._y
        End Get
    End Property
    Public ReadOnly Property xSeries As Double()
        Get
            Return Me._x
        End Get
    End Property
    Public ReadOnly Property CoVariance As Double
        Get
            Return Me._CoVariance
        End Get
    End Property
    Public ReadOnly Property Slope As Double
        Get
            Return Me._Slope
        End Get
    End Property
    Public ReadOnly Property Shift As Double
        Get
            Return Me._Shift
        End Get
    End Property
    Public ReadOnly Property CorrelationCoefficientSquare As Double
        Get
            Return Me._CorrelationCoefficientSquare
        End Get
    End Property
    Public ReadOnly Property xMean As Double
        Get
            Return Me._xMean
        End Get
    End Property
    Public ReadOnly Property yMean As Double
        Get
            Return Me._yMean
        End Get
    End Property
    Public ReadOnly Property xVariance As Double
        Get
            Return Me._xVariance
        End Get
    End Property
    Public ReadOnly Property yVariance As Double
        Get
            Return Me._yVariance
        End Get
    End Property

    Public Shared Function GetMean(Series() As Double) As Double
        If IsArray(Series) Then
            ' Nothing gives NaN, and an empty array also yields NaN because the sum 0 is divided
            ' by a length of 0.
            Return System.Linq.Enumerable.Sum(Series) / Series.Length
        Else
            Return Double.NaN
        End If
    End Function
    Public Shared Function GetVariance(Series() As Double) As Double
        Return GetVariance(Series, GetMean(Series))
    End Function
    ''' <summary>
    ''' Square root of the mean squared deviation from the given Mean, dividing by n rather than n −
    ''' 1.
    ''' </summary>
    Public Shared Function GetVariance(Series() As Double, Mean As Double) As Double
        Dim temp As Double
        If Series IsNot Nothing Then
            For i As Integer = 0 To Series.Length - 1
                temp += (Series(i) - Mean) ^ 2
            Next
            Return Math.Sqrt(temp / Series.Length)
        Else
            Return Double.NaN
        End If
    End Function
    Public Shared Function GetCoVariance(Series1() As Double, Series2() As Double) As Double
        Return GetCoVariance(Series1, Series2, GetMean(Series1), GetMean(Series2))
    End Function
    ''' <summary>
    ''' Population covariance, dividing by n. Returns NaN when either series is Nothing, the lengths
    ''' differ or either mean is NaN.
    ''' </summary>
    Public Shared Function GetCoVariance(Series1() As Double, Series2() As Double, Series1Mean As Double, Series2Mean As Double) As Double
        Dim temp As Double
        If Series1 IsNot Nothing AndAlso Series2 IsNot Nothing Then
            If Series1.Length = Series2.Length AndAlso Not Double.IsNaN(Series1Mean) AndAlso Not Double.IsNaN(Series2Mean) Then
                For i As Integer = 0 To Series1.Length - 1
                    temp += (Series1(i) - Series1Mean) * (Series2(i) - Series2Mean)
                Next
                Return temp / Series1.Length
            Else
                Return Double.NaN
            End If
        Else
            Return Double.NaN
        End If
    End Function
End Class
End Namespace
