' Time-filter descriptor that only supplies fixed metadata to its abstract base: the Eq level
' type, a German display name and a symbol, with no computation of its own.
Imports System.ComponentModel
Imports Elribex.Foundation.Basics.ApplicationSettings

Namespace Acoustics

    Public Class EquivalenceLevel
        Inherits CompleteTimeseriesToSingleValueOperator


        Public Overrides ReadOnly Property TimeFilterEnum As Leveltype
            Get
                Return Leveltype.Eq
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterName As String
            Get
                Return "Equivalenzpegel"
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterSymbol As String
            Get
                ' Lowercase, unlike the enum member Eq; the base allows the symbol and the enum to
                ' differ.
                Return "eq"
            End Get
        End Property

    End Class

End Namespace
