' Frequency-filter descriptor for Z weighting that reports FrequencyWeighting.Z and has no filter
' function of its own.
Namespace Acoustics

    Public Class Z_Filter
        Inherits FrequencyFilter


        ''' <summary>
        ''' The frequency filter type
        ''' </summary>
        Public Overrides ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting
            Get
                Return FrequencyWeighting.Z
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterName As String
            Get
                ' Name and symbol are empty here, whereas A_Filter and C_Filter return non-empty
                ' labels.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return ""
            End Get
        End Property

    End Class

End Namespace
