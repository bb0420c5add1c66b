' Abstract intermediate base that adds no members; EquivalenceLevel and EventLevel derive from it.
Imports Elribex.Foundation.Basics.ApplicationSettings

Namespace Acoustics

    Public MustInherit Class CompleteTimeseriesToSingleValueOperator
        Inherits TimeseriesToSingleValueOperator

    End Class

End Namespace
