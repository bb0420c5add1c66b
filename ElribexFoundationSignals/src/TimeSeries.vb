Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' Sampled series held in VectorOfDouble; sample i lies at time i / SamplingRate.
''' </summary>
Public MustInherit Class TimeSeries
    Inherits VectorOfDouble
    Implements ITimeSeries


#Region "Konstruktor-Funktionen"

    ''' <summary>
    ''' Only the constructors set this, and SamplingRate reads it, so a series keeps one rate for
    ''' its whole life. Both constructors refuse a rate of 0.
    ''' </summary>
    Private _samplingRate As Integer

    Public Sub New(isamplingrate As Integer, inumber_of_samples As Integer)
        ' The base vector is built first. The rate check runs only after the base constructor has
        ' finished, so a zero rate throws after that step.
        MyBase.New(inumber_of_samples)
        ' A sampling rate of 0 throws ArgumentException, but a negative rate is accepted.
        If isamplingrate <> 0 Then
            _samplingRate = isamplingrate
        Else
            Throw New ArgumentException
        End If
    End Sub
    Public Sub New(insamplingrate As Integer, insamples As Double())
        MyBase.New(insamples)
        ' Count comes from the base built from insamples. An empty array or a zero rate throws.
        If (Count > 0) And (insamplingrate <> 0) Then
            _samplingRate = insamplingrate
        Else
            Throw New ArgumentException
        End If
    End Sub

#End Region

#Region "TimeSeriesFoundationSignalInterface"

    ''' <summary>
    ''' This is Overridable and TypeOfOrdinate is not, so derived classes can replace only the
    ''' abscissa type.
    ''' </summary>
    Public Overridable Overloads Function TypeOfAbscissa() As Type Implements ITimeSeries.TypeOfAbscissa
        Return GetType(Number)
    End Function

    Function TypeOfOrdinate() As Type Implements ITimeSeries.TypeOfOrdinate
        Return GetType(Time)
    End Function

    Overloads Function GetLowerBound() As Integer Implements ITimeSeries.GetLowerBound
        Return 0
    End Function

    ''' <summary>
    ''' Sample indices here always start at 0, unlike spectra with a min index. Example: 10 samples
    ''' give bounds 0 and 9.
    ''' </summary>
    Overloads Function GetUpperBound() As Integer Implements ITimeSeries.GetUpperBound
        Return Count - 1
    End Function

    Public ReadOnly Property SamplingRate As Integer Implements ITimeSeries.SamplingRate
        Get
            Return _samplingRate
        End Get
    End Property

    Public ReadOnly Property SignalTimeLength() As Double Implements ITimeSeries.SignalTimeLength
        Get
            ' VB's / operator divides as Double, so an Integer count and rate are not truncated. A
            ' negative rate, which the constructors accept, gives a negative length.
            If SamplingRate <> 0 Then
                ' Example: 48000 samples at 48000 Hz last 1 s.
                Return Count / SamplingRate
            Else
                Return [Double].NaN
            End If
        End Get
    End Property
    Public ReadOnly Property Abscissa(index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D_readonly.Abscissa
        Get
            Return Val(index)
        End Get
    End Property
    Public ReadOnly Property Ordinate(index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D_readonly.Ordinate
        Get
            Return Val(index)
        End Get
    End Property
    Public ReadOnly Property ReadonlyVal(index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D.ReadonlyVal
        Get
            Return Val(index)
        End Get
    End Property
    ''' <summary>
    ''' Example: index 480 at 48000 Hz lies at 0.01 s. The index is not checked against Count.
    ''' </summary>
    Public ReadOnly Property SampleTime(index As Integer) As Double Implements ITimeSeries.SampleTime
        Get
            If SamplingRate <> 0 Then
                ' This is the same Double division. Example: index 1 at 8000 Hz gives 0.000125 s,
                ' not 0.
                Return index / SamplingRate
            Else
                Return [Double].NaN
            End If
        End Get
    End Property

    Public ReadOnly Property Length_of_time_of_one_Sample() As Double Implements ITimeSeries.Length_of_time_of_one_Sample
        Get
            If SamplingRate <> 0 Then
                ' Example: 48000 Hz gives about 0.0000208 s per sample.
                Return 1 / SamplingRate
            Else
                Return [Double].NaN
            End If
        End Get
    End Property

#End Region

End Class
