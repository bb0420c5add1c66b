''' <summary>
''' 非周期的な時間信号を表します．
''' </summary>
Public Interface INonperiodicTimeSeries
    Inherits ITimeSeries
    ''' <summary>
    ''' 自己相関関数を計算します．
    ''' </summary>
    ReadOnly Property Autocorrelation As NonPeriodicAutocorrelation
End Interface
