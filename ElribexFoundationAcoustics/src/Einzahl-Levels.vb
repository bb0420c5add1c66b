' Declares what a calculation should compute and what it returns. CalcFlags switches each path (Z,
' A, C, bands, differential, integral), and one CalcLevelFlags per path picks which measures that
' path gathers. Result holds the linear values until WeightedResult turns them into dB.
Imports Elribex.Foundation.Basics.Acoustics

Partial Public Class Einzahl
    Public Class CalcLevelFlags
        Public Fmax As Boolean
        Public Smax As Boolean
        ''' <summary>
        ''' Enables the SEL sum.
        ''' </summary>
        Public x As Boolean
        Public Peak As Boolean
    End Class

    Public Class CalcFlags
        Public l As CalcLevelFlags = New CalcLevelFlags()
        Public a As CalcLevelFlags = New CalcLevelFlags()
        Public c As CalcLevelFlags = New CalcLevelFlags()
        Public Terzen As CalcLevelFlags = New CalcLevelFlags()
        ''' <summary>
        ''' Band range for the third-octave loop; it must stay within 0..44 to index Result.Terzen.
        ''' </summary>
        Public TerzMin As Integer
        Public TerzMax As Integer
        Public Integral_do As Boolean
        Public Differential_do As Boolean
        Public Terzen_do As Boolean
        Public L_Do As Boolean
        Public A_Do As Boolean
        Public C_Do As Boolean
    End Class

    Public Class ResultLevels(Of Tf As {New, IFrequencyFilter})
        Public Fmax As Double
        Public Smax As Double
        Public SEL As Double
        Public Peak As Double
        Public PeakPlus As Double
        Public PeakMinus As Double
    End Class

    Public Class Result
        Public l As New ResultLevels(Of Z_Filter)()
        Public a As New ResultLevels(Of A_Filter)()
        Public c As New ResultLevels(Of C_Filter)()
        Public Integral As Double
        Public Differential As Double
        ''' <summary>
        ''' Indices 0 to TerzMax + 1, i.e. 45 band slots, each created in the constructor.
        ''' </summary>
        Public Terzen(Einzahl.TerzMax + 1) As ResultLevels(Of Z_Filter)
        Public Sub New()
            For i As Integer = 0 To Einzahl.TerzMax + 1
                Terzen(i) = New ResultLevels(Of Z_Filter)()
            Next
        End Sub
    End Class

End Class
