' Per-instance filter state, result levels, A/C chain settings and a 1/48000 s default sampling
' step.
Partial Public Class Einzahl
    Private ReadOnly mySignalStore As New SignalStore
    Private ReadOnly myLevels As New Result()
    Private ReadOnly myACFilter As New ACFilter()
    Property SignalSamplingTime As Double = 2.0833333333333333E-05
End Class
