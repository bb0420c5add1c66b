''' <summary>
''' TimeSeries subtype that adds the INonperiodicTimeSeries contract; its constructors pass the
''' sampling rate and either a sample count or a sample array unchanged to TimeSeries.
''' </summary>
Public Class NonPeriodicTimeSeries
    Inherits TimeSeries
    Implements INonperiodicTimeSeries

    Public Sub New(isamplingrate As Integer, inumber_of_samples As Integer)
        MyBase.New(isamplingrate, inumber_of_samples)
    End Sub

    Public Sub New(isamplingrate As Integer, samples As Double())
        MyBase.New(isamplingrate, samples)
    End Sub


    Public ReadOnly Property Autocorrelation() As NonPeriodicAutocorrelation Implements INonperiodicTimeSeries.Autocorrelation
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class
