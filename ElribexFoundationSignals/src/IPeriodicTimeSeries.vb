''' <summary>
''' 規則的な時刻列を表します．
''' </summary>
Public Interface IPeriodicTimeSeries
    Inherits ITimeSeries
    ''' <summary>
    ''' スペクトルを計算します．
    ''' </summary>
    ReadOnly Property Spectrum As ComplexFourierSpectrum
End Interface
