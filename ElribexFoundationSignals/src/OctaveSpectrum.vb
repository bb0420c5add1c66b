' Holds an octave-band spectrum on top of LogarithmicSpectrum. The constructors pass straight to
' the base, and the overrides mark the spacing as octave and send band and frequency queries to
' shared formulas that callers can also use without an instance. Octave band n has its centre at
' 10^(0.3·n) Hz, the same centre as third-octave band 3·n, so both classes share one numbering
' origin.
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' オクターブスペクトルを表します．
''' </summary>
Public Class OctaveSpectrum
    Inherits LogarithmicSpectrum
    Implements IOctaveSpectrum

#Region "constructor"
    ''' <summary>
    ''' 入力されたスペクトル値をもつインスタンスを生成します．
    ''' </summary>
    ''' <param name="inspec">スペクトル値．</param>
    Public Sub New(ByVal inspec As OctaveSpectrum)
        MyBase.New(inspec)
    End Sub
    Public Sub New(ByVal in_min_index As Int32, ByVal number_of_lines As Int32)
        MyBase.New(in_min_index, number_of_lines)
    End Sub
    Public Sub New(ByVal in_min_index As Int32, ByVal iNumberOfLines As Int32, ByVal in_fourier As ComplexFourierSpectrum)
        MyBase.New(in_min_index, iNumberOfLines, in_fourier)
    End Sub
#End Region

    ''' <summary>
    ''' オクターブ幅の周波数帯に分けた周波数スペクトルであることを表します．
    ''' </summary>
    Public Overrides ReadOnly Property FrequencyStepType As ILogarithmicSpectrum.FrequencyStepTypes
        Get
            Return ILogarithmicSpectrum.FrequencyStepTypes.Octave
        End Get
    End Property

    ''' <summary>
    ''' 与えられた帯域番号の中心周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band">オクターブバンドの帯域番号．</param>
    Public Overrides Function MiddleFrequency(band As Integer) As Double
        Return GetMiddleFrequency(band)
    End Function

    ''' <summary>
    ''' 与えられた帯域番号の下限周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band">オクターブバンドの帯域番号．</param>
    Public Overrides Function LowerFrequencyEdge(band As Integer) As Double
        Return GetLowerFrequencyEdge(band)
    End Function

    ''' <summary>
    ''' 与えられた帯域番号の上限周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band">オクターブバンドの帯域番号．</param>
    Public Overrides Function UpperFrequencyEdge(band As Integer) As Double
        Return GetUpperFrequencyEdge(band)
    End Function

    ''' <summary>
    ''' 与えられた周波数を含むバンドの帯域番号を返します.
    ''' </summary>
    Public Overrides Function GetBand(frequency As Double) As Integer
        Return GetOctaveBand(frequency)
    End Function

    ''' <summary>
    ''' 帯域番号を元に中心周波数[Hz]を計算します．
    ''' </summary>
    Public Shared Function GetMiddleFrequency(band As Integer) As Double
        ' VB's / is floating division, so band*3/10 is not truncated: band 10 gives 10^3 = 1000 Hz
        ' and band 9 gives about 501 Hz.
        Return 10 ^ (band * 3 / 10)
    End Function

    ''' <summary>
    ''' 帯域番号を元に下側周波数[Hz]を計算します．
    ''' </summary>
    Public Shared Function GetLowerFrequencyEdge(band As Integer) As Double
        ' Edges sit half a band either side of the centre on the log scale, so band 10 spans about
        ' 708 to 1413 Hz, and each band's upper edge equals the next band's lower edge.
        Return 10 ^ (3 * (band - 0.5) / 10)
    End Function

    ''' <summary>
    ''' 帯域番号を元に上側周波数[Hz]を計算します．
    ''' </summary>
    Public Shared Function GetUpperFrequencyEdge(band As Integer) As Double
        Return 10 ^ (3 * (band + 0.5) / 10)
    End Function

    ''' <summary>
    ''' 与えられた周波数を含むオクターブバンド番号を返します．
    ''' </summary>
    Public Shared Function GetOctaveBand(frequency As Double) As Integer
        ' Inverts the centre formula and adds 1/2 (0.5, since / is floating) before Int, so 1000
        ' Hz gives Int(10.5) = 10, and a frequency exactly on an edge falls in the upper band.
        ' Math.Log10 needs frequency > 0 to give a finite value.
        Return [Int](10 / 3 * Math.Log10(frequency) + 1 / 2)
    End Function

    ''' <summary>
    ''' 深く複製したオブジェクトを返します．
    ''' </summary>
    Public Shadows Function DeepCopy() As OctaveSpectrum _
      Implements IOctaveSpectrum.DeepCopy
        ' Activator calls the one-argument constructor of the runtime type with this instance, so
        ' a subclass copies as its own type but must offer such a constructor.
        Return DirectCast(Activator.CreateInstance(Me.GetType(), Me), OctaveSpectrum)
    End Function

    ''' <summary>
    ''' 深く複製します．
    ''' </summary>
    Public Shadows Sub DeepCopyInPlace(ByVal target As OctaveSpectrum) _
      Implements IOctaveSpectrum.DeepCopyInPlace
        MyBase.DeepCopyInPlace(target)
    End Sub
End Class
