' Holds a regularly sampled signal in the base TimeSeries sample array (internal.data). It
' converts to and from the single-sided complex spectrum and provides simple arithmetic. Spectrum,
' TimeShift, scaling and addition each build a new instance and leave their operands unchanged.
Imports System.Numerics
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.CSharp
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Numerics.VB.BaseTypes

''' <summary>
''' 規則的な標本化が行われた時間信号を表します．
''' </summary>
Public Class PeriodicTimeSeries
    Inherits TimeSeries

    ''' <summary>
    ''' サンプリング間隔[ms]と標本数を指定して，信号長を指定してゼロ値を持つ信号を作成します．
    ''' </summary>
    ''' <param name="isamplingrate">サンプリング間隔[ms]．</param>
    ''' <param name="inumber_of_samples">標本数．サンプル数</param>
    Public Sub New(ByVal isamplingrate As Int32, ByVal inumber_of_samples As Int32)
        MyBase.New(isamplingrate, inumber_of_samples)
    End Sub

    ''' <summary>
    ''' サンプリング間隔[ms]と信号を指定して，時間信号を作成します．
    ''' </summary>
    ''' <param name="isamplingrate">サンプリング間隔[ms]．</param>
    ''' <param name="samples">信号．</param>
    Public Sub New(ByVal isamplingrate As Int32, ByVal samples() As Double)
        MyBase.New(isamplingrate, samples)
    End Sub

    ''' <summary>
    ''' The time signal of a single-sided spectrum (Fourier.InverseTransform): L lines give 2·(L − 1)
    ''' samples at the spectrum's sampling rate.
    ''' </summary>
    Public Sub New(ByVal spectrum As ComplexFourierSpectrum)
        ' The new signal takes its sampling rate from the spectrum, so a round trip through
        ' Spectrum keeps the rate.
        MyBase.New(spectrum.SamplingRate, Fourier.InverseTransform(spectrum.Data))
    End Sub

    ''' <summary>
    ''' スペクトルを計算します．
    ''' </summary>
    Public ReadOnly Property Spectrum As ComplexFourierSpectrum
        Get
            ' A new spectrum is computed from the current samples on every read, so hold the
            ' result when it is needed more than once.
            Return New ComplexFourierSpectrum(Me)
        End Get
    End Property

    ''' <summary>
    ''' タイムシフトを行います．
    ''' </summary>
    ''' <param name="shifti">インデックスシフト長．</param>
    Public Function TimeShift(ByVal shifti As Int32) As PeriodicTimeSeries
        ' Circular shift: sample i1 moves to i1 + shifti, wrapped once, so with Count 4 and shifti
        ' 1 the last sample lands at index 0. A single correction only covers shifti between
        ' -Count and Count. With Count 0 the result is empty.
        Dim answer As New PeriodicTimeSeries(SamplingRate, Count)
        For i1 As Int32 = 0 To Count - 1
            Dim i2 As Int32 = i1 + shifti
            If i2 >= Count Then i2 -= Count
            If i2 < 0 Then i2 += Count
            answer.internal.data(i2) = internal.data(i1)
        Next

        Return answer
    End Function

    ''' <summary>
    ''' 定数倍した時間信号を取得します．
    ''' </summary>
    Public Shared Operator *(ByVal a As PeriodicTimeSeries, ByVal b As Double) As PeriodicTimeSeries
        Dim answer As New PeriodicTimeSeries(a.SamplingRate, a.Count)
        For i As Int32 = 0 To a.internal.data.Length - 1
            answer.internal.data(i) = a.internal.data(i) * b
        Next
        Return answer
    End Operator

    ''' <summary>
    ''' 加算した時間信号を取得します．
    ''' </summary>
    Public Shared Operator +(ByVal a As PeriodicTimeSeries, ByVal b As PeriodicTimeSeries) As PeriodicTimeSeries
        ' Both operands must share sampling rate and sample count, otherwise an exception with an
        ' empty message is thrown before any sum is built.
        If Not a.SamplingRate = b.SamplingRate Then Throw ExceptionThrower.ForcedException("")
        If Not a.Count = b.Count Then Throw ExceptionThrower.ForcedException("")
        Dim answer As New PeriodicTimeSeries(a.SamplingRate, a.Count)
        For i As Int32 = 0 To a.internal.data.Length - 1
            answer.internal.data(i) = a.internal.data(i) + b.internal.data(i)
        Next
        Return answer
    End Operator

End Class
