''' <summary>
''' Immutable pairing of an integer key with a display label, both fixed by the constructor and
''' exposed read-only.
''' </summary>
Public Class NamedEnumeration

#Region "Eigenschaften"
    Private _Key As Integer
    Private _Label As String

#End Region

#Region "Konstruktoren"

    ''' <summary>
    ''' There are no checks: a Nothing label or a repeated key is stored as given.
    ''' </summary>
    Public Sub New(Key As Integer, Label As String)
        _Key = Key
        _Label = Label
    End Sub

#End Region

#Region "Kalkulationen"

    Public ReadOnly Property Label As String
        Get
            Return _Label
        End Get
    End Property

    Public ReadOnly Property Key As Integer
        Get
            Return _Key
        End Get
    End Property

#End Region

End Class
