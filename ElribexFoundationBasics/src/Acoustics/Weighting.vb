Imports System.Runtime.CompilerServices
Namespace Acoustics

    ''' <summary>
    ''' Holds the poles shared by the A and C curves. D = Sqrt(0.5) is a power ratio of 0.5, about
    ''' -3 dB.
    ''' </summary>
    Public MustInherit Class A_and_C_Filter
        Inherits FrequencyFilter


        Shared Sub New()
            ' Any change here must leave the results unchanged, because A_Filter and C_Filter call
            ' Initialize again.
            Initialize()
        End Sub


        Protected Shared Sub Initialize()

            _D = Math.Sqrt(0.5)
            _f_r = 1000
            _f_A = 281.8382931264455
            _f_L = 31.622776601683793  ' hz
            _f_H = 7943.282347242814  ' hz

            ' f1^2 and f4^2 are the two roots of x^2 + b*x + c = 0, so f1 * f4 = f_L * f_H. With
            ' these constants f1 is about 20.6 Hz and f4 about 12194 Hz.
            _c = _f_L ^ 2 * _f_H ^ 2
            _b = 1 / (1 - _D) * (_f_r ^ 2 + _c / _f_r ^ 2 - _D * (_f_L ^ 2 + _f_H ^ 2))

            ' This needs b^2 >= 4c, otherwise Math.Sqrt returns NaN and every curve value becomes
            ' NaN.
            _f1 = Math.Sqrt((-_b - Math.Sqrt(_b ^ 2 - 4 * _c)) / 2)
            _f4 = Math.Sqrt((-_b + Math.Sqrt(_b ^ 2 - 4 * _c)) / 2)

        End Sub

        Private Shared _D, _f_r As Double
        Protected Shared _f_A As Double

        Private Shared _f_L As Double
        Private Shared _f_H As Double
        Protected Shared _f1, _f4 As Double
        Private Shared _b, _c As Double

        Public Shared ReadOnly Property f_A() As Double
            Get
                Return _f_A
            End Get

        End Property

    End Class


    ''' <summary>
    ''' Represents the A-weighting filter in Frequency domain
    ''' </summary>
    ''' <remarks>The A-weighting filter is directly derived from 
    ''' ISO 226/2003 as a reference, whereas this standard gives an equation 
    ''' itself. The frequency response of this filter was fitted by least square 
    ''' method to the ANSI1416 standard and the transfer fnction of the resulting 
    ''' filter is lined out in this class.</remarks>
    Public Class A_Filter
        Inherits A_and_C_Filter


        Private Shared Function raw_filter(freq As Double) As Double
            Dim w As Double = freq ^ 2
            ' Because w = freq^2, the sign of freq is ignored. When freq is 0, Log10(0) gives
            ' negative infinity.
            Return 20 * Math.Log10((_f4 ^ 2 * w ^ 2) / ((w + _f1 ^ 2) * Math.Sqrt(w + _f2 ^ 2) * Math.Sqrt(w + _f3 ^ 2) * (w + _f4 ^ 2)))
        End Function


        Private Shared _f2, _f3 As Double

        Shared Sub New()
            ' This sets _f1 and _f4 before raw_filter(1000) runs.
            Initialize()

            ' The two factors multiply to 1, so f2 * f3 = f_A^2. Here f2 is about 107.7 Hz and f3
            ' about 737.9 Hz.
            _f2 = ((3 - Math.Sqrt(5)) / 2) * _f_A
            _f3 = ((3 + Math.Sqrt(5)) / 2) * _f_A
            ' This must come after _f2 and _f3 are set. Otherwise the curve would not read 0 dB at
            ' 1000 Hz.
            A_1000 = raw_filter(1000)
        End Sub

        Public Shared Function A_filter_in_dB(freq As Double) As Double
            Return raw_filter(freq) - A_1000
        End Function

        Public Shared Function A_filter_fac(freq As Double) As Double
            Dim a As Double = A_filter_in_dB(freq)

            ' The result is a power factor: -10 dB gives 0.1, and 1000 Hz gives exactly 1.
            Return 10 ^ (a / 10)
        End Function

        Private Shared A_1000 As Double

        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
            Get
                Return FrequencyWeighting.A
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterName As String
            Get
                Return "A-Filter"
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return "A"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Represents the C-weighting filter in Frequency domain
    ''' </summary>
    ''' <remarks>The C-weighting filter is directly derived from 
    ''' ISO 226/2003 as a reference, whereas this standard gives an equation 
    ''' itself. The frequency response of this filter was fitted by least square 
    ''' method to the ANSI1416 standard and the transfer fnction of the resulting 
    ''' filter is lined out in this class.</remarks>
    Public Class C_Filter
        Inherits A_and_C_Filter

        Private Shared Function raw_filter(freq As Double) As Double
            Dim w As Double = freq ^ 2
            Return 20 * Math.Log10((_f4 ^ 2 * w) / ((w + _f1 ^ 2) * (w + _f4 ^ 2)))
        End Function

        Shared Sub New()
            Initialize()
            ' C_1000 makes C_filter_in_dB(1000) equal to 0.
            C_1000 = raw_filter(1000)
        End Sub


        ''' <summary>
        ''' Calculates the filter with a reference to 1000 Hz
        ''' </summary>
        Public Shared Function C_filter_in_dB(freq As Double) As Double
            Return raw_filter(freq) - C_1000
        End Function

        ''' <summary>
        ''' Calculates the filter with a reference to 1000 Hz
        ''' </summary>
        Public Shared Function C_filter_fac(freq As Double) As Double
            Dim c As Double = C_filter_in_dB(freq)

            Return 10 ^ (c / 10)
        End Function

        Private Shared C_1000 As Double

        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
            Get
                Return FrequencyWeighting.C
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterName As String
            Get
                Return "C-Filter"
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return "C"
            End Get
        End Property


    End Class

End Namespace
