Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' 時間信号を表すインターフェースです．
''' </summary>
Public Interface ITimeSeries
    Inherits IDiscreteFunctionOfDoubles2D

    ''' <summary>
    ''' 時間信号としてのサンプリング時間間隔を取得します．
    ''' </summary>
    ReadOnly Property SamplingRate As Integer

    ''' <summary>
    ''' 時間信号のすべての点を含む最短時間長を取得します．
    ''' </summary>
    ReadOnly Property SignalTimeLength As Double

    ''' <summary>
    ''' 末尾の1つ前までの片側開区間で指定される時刻を持つ標本を取得します．
    ''' </summary>
    Default ReadOnly Property SampleTime(index As Integer) As Double

    ''' <summary>
    ''' 時間信号の標本化時間を取得します．
    ''' </summary>
    ReadOnly Property Length_of_time_of_one_Sample As Double
End Interface
