''' <summary>
''' Both classes are spectra over logarithmic band indices: one uses octave bands and the other uses
''' third-octave bands. They differ only in how a band index maps to frequencies. Each instance
''' override forwards to a shared function, so callers can get band centres, edges or the band
''' holding a frequency without an instance. Construction and in-place copying are passed straight
''' to LogarithmicSpectrum.
''' </summary>
Public Class OctaveSpectrum
    Inherits LogarithmicSpectrum
    Implements Numerics.VB.IOctaveSpectrum

    Public Sub New(inspec As OctaveSpectrum)
        MyBase.New(inspec)
    End Sub
    Public Sub New(in_min_index As Integer, number_of_lines As Integer)
        MyBase.New(in_min_index, number_of_lines)
    End Sub
    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer, in_fourier As Numerics.VB.ComplexFourierSpectrum)
        MyBase.New(in_min_index, iNumberOfLines, in_fourier)
    End Sub

    Public Overrides ReadOnly Property FrequencyStepType As Numerics.VB.ILogarithmicSpectrum.FrequencyStepTypes
        Get
            Return Numerics.VB.ILogarithmicSpectrum.FrequencyStepTypes.OctaveBands
        End Get
    End Property

    Public Overrides Function MiddleFrequency(band As Integer) As Double
        Return GetMiddleFrequency(band)
    End Function
    Public Overrides Function LowerFrequencyEdge(band As Integer) As Double
        Return GetLowerFrequencyEdge(band)
    End Function
    Public Overrides Function UpperFrequencyEdge(band As Integer) As Double
        Return GetUpperFrequencyEdge(band)
    End Function
    Public Overrides Function GetBand(frequency As Double) As Integer
        Return GetOctaveBand(frequency)
    End Function

    Public Shared Function GetMiddleFrequency(band As Integer) As Double
        ' Band n centres at 10^(0.3n), so band 10 gives 10^3 = 1000 and band 0 gives 1.
        Return 10 ^ (3 * band / 10)
    End Function
    Public Shared Function GetLowerFrequencyEdge(band As Integer) As Double
        ' Edges lie half a band either side of the centre. Band 10 spans 10^2.85 ≈ 708 to 10^3.15
        ' ≈ 1413, a ratio of 10^0.3 ≈ 2.
        Return 10 ^ ((3 * (band - 0.5)) / 10)
    End Function
    Public Shared Function GetUpperFrequencyEdge(band As Integer) As Double
        Return 10 ^ ((3 * (band + 0.5)) / 10)
    End Function
    Public Shared Function GetOctaveBand(frequency As Double) As Integer
        ' Inverts GetMiddleFrequency and rounds to the nearest band, because Int floors after
        ' adding 0.5. For 1000, (10/3)·3 + 0.5 = 10.5 gives band 10. Frequency must be positive,
        ' since Log10 of zero or less gives no finite band.
        Return Int((10 / 3) * Math.Log10(frequency) + 0.5)
    End Function

    Public Shadows Function DeepCopy() As OctaveSpectrum
        ' Passing Me picks the runtime type's constructor that takes that type, so each subclass
        ' needs such a constructor.
        Return Activator.CreateInstance(Me.GetType, Me)
    End Function
    Public Shadows Sub DeepCopyInPlace(ByVal target As OctaveSpectrum)
        MyBase.DeepCopyInPlace(target)
    End Sub
End Class
Public Class ThirdOctaveSpectrum
    Inherits LogarithmicSpectrum
    Implements Numerics.VB.IThirdOctaveSpectrum

    Public Sub New(inspec As ThirdOctaveSpectrum)
        MyBase.New(inspec)
    End Sub
    Public Sub New(in_min_index As Integer, number_of_lines As Integer)
        MyBase.New(in_min_index, number_of_lines)
    End Sub
    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer, in_fourier As Numerics.VB.ComplexFourierSpectrum)
        MyBase.New(in_min_index, iNumberOfLines, in_fourier)
    End Sub

    Public Overrides ReadOnly Property FrequencyStepType As Numerics.VB.ILogarithmicSpectrum.FrequencyStepTypes
        Get
            Return Numerics.VB.ILogarithmicSpectrum.FrequencyStepTypes.ThirdOctaveBands
        End Get
    End Property

    Public Overrides Function MiddleFrequency(band As Integer) As Double
        Return GetMiddleFrequency(band)
    End Function
    Public Overrides Function LowerFrequencyEdge(band As Integer) As Double
        Return GetLowerFrequencyEdge(band)
    End Function
    Public Overrides Function UpperFrequencyEdge(band As Integer) As Double
        Return GetUpperFrequencyEdge(band)
    End Function
    Public Overrides Function GetBand(frequency As Double) As Integer
        Return GetThirdOctaveBand(frequency)
    End Function

    Public Shared Shadows Function GetMiddleFrequency(band As Integer) As Double
        ' Here each band is a tenth of a decade: band 30 centres at 1000, with edges at about 891
        ' and 1122.
        Return 10 ^ (band / 10)
    End Function
    Public Shared Shadows Function GetLowerFrequencyEdge(band As Integer) As Double
        Return 10 ^ ((band - 0.5) / 10)
    End Function
    Public Shared Shadows Function GetUpperFrequencyEdge(band As Integer) As Double
        Return 10 ^ ((band + 0.5) / 10)
    End Function
    Public Shared Function GetThirdOctaveBand(frequency As Double) As Integer
        ' For 900, 10·2.954 + 0.5 = 30.04 gives band 30, matching the 891 lower edge of band 30.
        Return Int(10 * Math.Log10(frequency) + 0.5)
    End Function

    Public Shadows Function DeepCopy() As ThirdOctaveSpectrum
        ' Same copy route as OctaveSpectrum.DeepCopy, resolved on the runtime type.
        Return Activator.CreateInstance(Me.GetType, Me)
    End Function
    Public Shadows Sub DeepCopyInPlace(ByVal target As ThirdOctaveSpectrum)
        MyBase.DeepCopyInPlace(target)
    End Sub
End Class
