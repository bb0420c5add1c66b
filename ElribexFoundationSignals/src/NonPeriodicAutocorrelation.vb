''' <summary>
''' TimeSeries subtype returned by NonPeriodicTimeSeries.Autocorrelation; both constructors pass
''' their arguments straight to TimeSeries.
''' </summary>
Public Class NonPeriodicAutocorrelation
    Inherits TimeSeries

    Public Sub New(isamplingrate As Integer, inumber_of_samples As Integer)
        MyBase.New(isamplingrate, inumber_of_samples)
    End Sub

    Public Sub New(isamplingrate As Integer, samples As Double())
        MyBase.New(isamplingrate, samples)
    End Sub

End Class
