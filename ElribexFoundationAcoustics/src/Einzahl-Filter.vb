' Holds the value types and per-instance memories for the filters. ACFilter carries the A/C
' cascade's step, its gains and its ordered stage settings, and SignalStore keeps every running
' state that the stages, the band resonators and the Fast/Slow averagers overwrite sample by
' sample.
Partial Public Class Einzahl
    Private Class FilterValues
        Public Input As Double
        Public Output As Double
    End Class

    Private Enum FilterType
        LowPass = 0
        HighPass = 1
    End Enum

    Private Class ACValues
        Public AValue As Double
        Public CValue As Double
    End Class

    Private Class ACFilterSettings
        Public Flag As FilterType
        Public Value As Double
    End Class

    Private Class ACFilter
        Public InterpolationTime As Double
        Public ReadOnly Amplification As New ACValues()
        Public ReadOnly Settings As New List(Of ACFilterSettings)
    End Class

    Private Class SignalStore
        Public Sub New()
            ' Six empty slots, one per cascade stage; ResetSignalAC fills them.
            Me.ACValues = New FilterValues(5) {}
        End Sub


        ''' <summary>
        ''' Set once faktor is filled, so later InitTerzFilter calls keep it.
        ''' </summary>
        Public initTerzFilterFlag As Boolean
        Public Differential As Double
        Public Integral As Double
        Public x0(TerzFilterCount - 1) As Double 'Wert Resonanzfilter aktuell
        Public x1(TerzFilterCount - 1) As Double 'Wert Resonanzfilter Einschwingperiode 1
        Public x2(TerzFilterCount - 1) As Double 'Wert Resonanzfilter Einschwingperiode 2
        Public Pold(TerzFilterCount - 1) As Double 'Wert des Eingangssignals Letztperiode
        ''' <summary>
        ''' Indexed by channel: 0 is Z, 1 is A, 2 is C, and band n is at n + 3.
        ''' </summary>
        Public Fast(ChannelCount - 1) As Double
        Public Slow(ChannelCount - 1) As Double
        ''' <summary>
        ''' Per-resonator step and recursion coefficients, written by SetResonanz.
        ''' </summary>
        Public dT(TerzFilterCount - 1) As Double
        Public k1(TerzFilterCount - 1) As Double
        Public k2(TerzFilterCount - 1) As Double
        Public k3(TerzFilterCount - 1) As Double
        Public f0(TerzFilterCount - 1) As Double
        Public Tges3(ChannelCount - 1) As Double 'Integrationszeit absolut_aktuell
        Public Tges2(ChannelCount - 1) As Double 'Integrationszeit nach Resonanzfilter
        Public faktor(ChannelCount - 1) As Double
        Public ReadOnly ACValues As FilterValues()
        ''' <summary>
        ''' Clocks of the A/C oversampling loop, advanced by sample and by sub-step.
        ''' </summary>
        Public TimeIn As Double
        Public TimeOut As Double
    End Class
End Class
