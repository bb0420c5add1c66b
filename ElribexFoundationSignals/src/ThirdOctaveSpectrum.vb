' Third-octave counterpart of OctaveSpectrum, with the same LogarithmicSpectrum base and
' pass-through constructors. Its bands are a tenth of a decade wide, so band n centres on
' 10^(n/10) Hz. Instance overrides delegate to shared formulas, and FrequencyStepType reports
' ThirdOctave so code working through the base class can tell the spacing apart.
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' 3オクターブスペクトルを表します．
''' </summary>
Public Class ThirdOctaveSpectrum
    Inherits LogarithmicSpectrum
    Implements IThirdOctaveSpectrum

#Region "constructor"
    ''' <summary>
    ''' 入力されたスペクトル値をもつインスタンスを生成します．
    ''' </summary>
    ''' <param name="inspec">スペクトル値．</param>
    Public Sub New(ByVal inspec As ThirdOctaveSpectrum)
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
    ''' 3オクターブ幅の周波数帯に分けた周波数スペクトルであることを表します．
    ''' </summary>
    Public Overrides ReadOnly Property FrequencyStepType As ILogarithmicSpectrum.FrequencyStepTypes
        Get
            Return ILogarithmicSpectrum.FrequencyStepTypes.ThirdOctave
        End Get
    End Property

    ''' <summary>
    ''' 与えられた帯域番号の中心周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band"> 3オクターブバンドの帯域番号．</param>
    Public Overrides Function MiddleFrequency(band As Integer) As Double
        Return GetMiddleFrequency(band)
    End Function

    ''' <summary>
    ''' 与えられた帯域番号の下限周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band"> 3オクターブバンドの帯域番号．</param>
    Public Overrides Function LowerFrequencyEdge(band As Integer) As Double
        Return GetLowerFrequencyEdge(band)
    End Function

    ''' <summary>
    ''' 与えられた帯域番号の上限周波数[Hz]を返します．
    ''' </summary>
    ''' <param name="band"> 3オクターブバンドの帯域番号．</param>
    Public Overrides Function UpperFrequencyEdge(band As Integer) As Double
        Return GetUpperFrequencyEdge(band)
    End Function

    ''' <summary>
    ''' 与えられた周波数を含むバンドの帯域番号を返します.
    ''' </summary>
    Public Overrides Function GetBand(frequency As Double) As Integer
        Return GetThirdOctaveBand(frequency)
    End Function

    ''' <summary>
    ''' 帯域番号を元に中心周波数[Hz]を計算します．
    ''' </summary>
    ''' <param name="band">３オクターブバンド番号．</param>
    Public Shared Function GetMiddleFrequency(band As Integer) As Double
        ' Band 30 gives 10^3 = 1000 Hz and band 20 gives 100 Hz. Three third-octave bands make one
        ' octave band, so octave band 10 has the same centre as band 30.
        Return 10 ^ (band / 10)
    End Function

    ''' <summary>
    ''' 帯域番号を元に下側周波数[Hz]を計算します．
    ''' </summary>
    ''' <param name="band"> ３オクターブバンド番号．</param>
    Public Shared Function GetLowerFrequencyEdge(band As Integer) As Double
        ' Half a band below the centre on the log scale: band 30 starts near 891 Hz and ends near
        ' 1122 Hz, where band 31 begins.
        Return 10 ^ ((band - 0.5) / 10)
    End Function

    ''' <summary>
    ''' 帯域番号を元に上側周波数[Hz]を計算します．
    ''' </summary>
    ''' <param name="band"> ３オクターブバンド番号．</param>
    Public Shared Function GetUpperFrequencyEdge(band As Integer) As Double
        Return 10 ^ ((band + 0.5) / 10)
    End Function

    ''' <summary>
    ''' 与えられた周波数を含む「3オクターブバンド番号」を返します．
    ''' </summary>
    ''' <param name="frequency">周波数[Hz]．</param>
    Public Shared Function GetThirdOctaveBand(frequency As Double) As Integer
        ' Adds 0.5 to ten times the decade logarithm before Int: 1000 Hz gives Int(30.5) = 30, and
        ' a frequency exactly on an edge goes to the upper band. frequency must be positive for
        ' Math.Log10 to stay finite.
        Return [Int](10 * Math.Log10(frequency) + 1 / 2)
    End Function

    ''' <summary>
    ''' 深く複製したオブジェクトを返します．
    ''' </summary>
    Public Shadows Function DeepCopy() As ThirdOctaveSpectrum _
      Implements IThirdOctaveSpectrum.DeepCopy
        ' Runs the constructor of the runtime type that takes this instance, so the copy keeps any
        ' subclass type.
        Return DirectCast(Activator.CreateInstance(Me.GetType(), Me),
          ThirdOctaveSpectrum)
    End Function

    ''' <summary>
    ''' 深く複製します．
    ''' </summary>
    Public Shadows Sub DeepCopyInPlace(ByVal target As ThirdOctaveSpectrum) _
      Implements IThirdOctaveSpectrum.DeepCopyInPlace
        ' Shadows rather than Overrides, so through a LogarithmicSpectrum reference the base
        ' DeepCopyInPlace runs directly, which this method calls anyway.
        MyBase.DeepCopyInPlace(target)
    End Sub
End Class
