Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.ApplicationSettings

Namespace Acoustics

    ''' <summary>
    ''' Base for all frequency filters
    ''' </summary>
    Public MustInherit Class FrequencyFilter
        Implements IFrequencyFilter


        ''' <summary>
        ''' Type of frequency filter
        ''' </summary>
        Public ReadOnly Property FrequencyFilterType As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                ' Me.GetType yields the concrete subclass such as A_Filter or Z_Filter, never this
                ' abstract base, so every instance of one filter reports the same Type.
                ' FrequencyWeighting starts at 1, so a default value of 0 matches no member.
                Return Me.GetType
            End Get
        End Property

        ''' <summary>
        ''' Frequency filter used in time-based value
        ''' </summary>
        Public MustOverride ReadOnly Property FrequencyFilterEnum As FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum

        ''' <summary>
        ''' Frequency filter used in time-based value
        ''' </summary>
        Public MustOverride ReadOnly Property FrequencyFilterName As String Implements IFrequencyFilter.FrequencyFilterName

        ''' <summary>
        ''' Symbol, if theres any
        ''' </summary>
        Public MustOverride ReadOnly Property FrequencyFilterSymbol As String Implements IFrequencyFilter.FrequencyFilterSymbol

        ''' <summary>
        ''' Frequency filter used in time-based value
        ''' </summary>
        Public Enum FrequencyWeighting
            ''' <summary>Z frequency weighting</summary>
            Z = 1
            ''' <summary>A frequency weighting</summary>
            A = 2
            ''' <summary>B frequency weighting</summary>
            B = 3
            ''' <summary>C frequency weighting</summary>
            C = 4
        End Enum

    End Class

End Namespace
