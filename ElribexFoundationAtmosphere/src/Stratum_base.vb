' Base for all strata: a height interval with a stability class, ordered so that strata whose
' intervals do not overlap sort by height.
Option Explicit On
Option Strict On

Imports Elribex.Foundation.Basics

Public MustInherit Class Stratum_base
    Implements IComparable(Of Stratum_base)

    Public hmin As Double
    Public hmax As Double

    ''' <summary>
    ''' Keep the bounds given at construction, because hmin and hmax are public fields that can be
    ''' changed afterwards.
    ''' </summary>
    Private hminorg As Double
    Private hmaxorg As Double

    Public stability As Stability = stability.unknown

    Protected Sub New(in_hmin As Double, in_hmax As Double)
        hmin = in_hmin
        hmax = in_hmax
        hminorg = hmin
        hmaxorg = hmax
    End Sub

    Public Function CompareTo(other As Stratum_base) As Integer Implements IComparable(Of Stratum_base).CompareTo
        If IsNothing(other) Then Return 1
        ' Touching intervals count as ordered and identical ones as equal, while any partial
        ' overlap throws, so sorting a list of overlapping strata fails; a Nothing other sorts
        ' first.
        If hmin >= other.hmax Then Return 1
        If hmax <= other.hmin Then Return -1
        If (hmin = other.hmin And hmax = other.hmax) Then Return 0
        Throw ExceptionThrower.ForcedException("invalid comparisson")
    End Function

End Class
