' Time-filter descriptor that only supplies fixed metadata: the X level type, the display name
' "Exposition" and the symbol "X", with no computation of its own.
Imports System.ComponentModel
Imports Elribex.Foundation.Basics.ApplicationSettings

Namespace Acoustics

    Public Class EventLevel
        Inherits CompleteTimeseriesToSingleValueOperator

        Public Overrides ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype
            Get
                Return Leveltype.X
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterName As String
            Get
                Return "Exposition"
            End Get
        End Property

        Public Overrides ReadOnly Property TimeFilterSymbol As String
            Get
                ' Here the symbol matches the enum member name, unlike in EquivalenceLevel.
                Return "X"
            End Get
        End Property


    End Class

End Namespace
