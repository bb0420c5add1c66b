' Concrete Fourier spectrum whose lines sit at 0, delta_f, 2·delta_f and so on. It can be built
' from explicit dimensions, by copying, or by transforming a PeriodicTimeSeries. Line storage, the
' frequency axis, normalisation and phase shifting come from ComplexFourierSpectrum_base. This
' class adds spectrum addition, conversion back to a time series, and shifted or deep copies.
Imports System.Numerics
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Numerics.CSharp

Public Class ComplexFourierSpectrum
    Inherits ComplexFourierSpectrum_base
    Implements IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum)

    Public Sub New(spectrum As ComplexFourierSpectrum)
        MyBase.New(spectrum)
    End Sub

    Public Sub New(iNumberOfLines As Integer, iDeltaF As Double)
        MyBase.New(iNumberOfLines, iDeltaF)
    End Sub

    ''' <summary>
    ''' Single-sided spectrum of a periodic time series (energy scaling of Fourier.ForwardTransform):
    ''' N samples give N/2 + 1 lines spaced SamplingRate/N apart.
    ''' </summary>
    Public Sub New(timeseries As PeriodicTimeSeries)
        ' Example: 8 samples at a sampling rate of 8000 give 8 \ 2 + 1 = 5 lines at 1000 Hz
        ' spacing; integer division drops the remainder, so 9 samples also give 5 lines.
        MyBase.New(timeseries.Count \ 2 + 1, timeseries.SamplingRate / timeseries.Count)
        ' The Data setter throws unless the transform returns exactly Number_of_Lines values.
        Data = Fourier.ForwardTransform(timeseries.Data)
    End Sub

    Public Shared Operator +(ByVal a As ComplexFourierSpectrum, ByVal b As ComplexFourierSpectrum) As ComplexFourierSpectrum
        ' Both operands must match exactly in line count and spacing; the Double comparison has no
        ' tolerance, so spacings that differ only by rounding are rejected.
        If a.Number_of_Lines <> b.Number_of_Lines Then Throw ExceptionThrower.ForcedException("Dimensionen der zu addierenden Spektren passen nicht")
        If a.delta_f <> b.delta_f Then Throw ExceptionThrower.ForcedException("Dimensionen der zu addierenden Spektren passen nicht")

        Dim result As New ComplexFourierSpectrum(a.Number_of_Lines, a.delta_f)
        result.Data = ComplexVectorFunctions.Add(a.Data, b.Data)

        Return result

    End Operator


#Region "Erzeuge eine Periodische Zeitreihe durch Reverse Fourier-Transformation"
    Public ReadOnly Property Timeseries() As PeriodicTimeSeries
        Get
            ' Each access builds a new PeriodicTimeSeries from this spectrum, so keep the result
            ' when reading it repeatedly.
            Return New PeriodicTimeSeries(Me)
        End Get
    End Property
#End Region

    Public Function ReturnWithTimeShift(ByRef Shift As Double) As ComplexFourierSpectrum
        ' The copy constructor gives the copy its own line array, so shifting it leaves this
        ' spectrum unchanged.
        Dim erg As New ComplexFourierSpectrum(Me)
        erg.TimeShift(Shift)
        Return erg
    End Function

#Region " DeepCloneAndDeepCopy "

    Public Shadows Function DeepCopy() As ComplexFourierSpectrum Implements IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum).DeepCopy
        ' Calls the runtime type's public one-argument constructor with this instance, so a
        ' derived class must provide such a constructor or the copy fails.
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), ComplexFourierSpectrum)
    End Function

    Public Overloads Sub DeepCopyInPlace(target As ComplexFourierSpectrum) Implements IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum).DeepCopyInPlace
        MyBase.DeepCopyInPlace(target)
    End Sub

#End Region


End Class
