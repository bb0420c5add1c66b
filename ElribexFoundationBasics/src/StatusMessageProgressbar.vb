''' <summary>
''' Zusatzdaten für eine erweiterte Darstellung eines Fortschrittsbalkens
''' </summary>
Public Class StatusMessageProgressbar : Inherits ccBaseClass


    ''' <summary>
    ''' These defaults remain whenever the constructor rejects its arguments, so an invalid bar
    ''' still reads 0..100 with value 0.
    ''' </summary>
    Private _Min As Integer = 0
    Private _Max As Integer = 100
    Private _Value As Integer = 0
    Private _Valid As Boolean = False

    Sub New(Optional Value As Integer = 0, Optional Min As Integer = 0, Optional Max As Integer = 100)
        ' Min must be strictly below Max and Value must lie between them: New(150) fails because
        ' 150 > 100, which leaves Valid False.
        If Min < Max AndAlso Value >= Min AndAlso Value <= Max Then
            _Min = Min
            _Max = Max
            _Value = Value
            _Valid = True
        Else
            _Valid = False
        End If
    End Sub

    ReadOnly Property Max As Integer
        Get
            Return _Max
        End Get
    End Property

    ReadOnly Property Min As Integer
        Get
            Return _Min
        End Get
    End Property

    Property Value As Integer
        Get
            Return _Value
        End Get
        Set(value As Integer)
            ' Out-of-range values are ignored without error, and this setter never changes Valid.
            If value >= Min AndAlso value <= Max Then
                _Value = value
            End If
        End Set
    End Property

    ReadOnly Property Valid As Boolean
        Get
            Return _Valid
        End Get
    End Property


End Class
