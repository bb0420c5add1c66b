''' <summary>
''' Base for measured points at height h; CompareTo orders by h ascending and ranks any point after
''' Nothing, so sorted lists run upward.
''' </summary>
Public MustInherit Class DataPointBase
    Implements IComparable(Of DataPointBase)

    Public h As Double
    Public Sub New(ByVal in_h As Double)
        Me.h = in_h
    End Sub

    Public Function CompareTo(ByVal other As DataPointBase) As Integer Implements IComparable(Of DataPointBase).CompareTo
        If IsNothing(other) Then Return 1

        If Me.h > other.h Then Return 1
        If Me.h < other.h Then Return -1
        Return 0
    End Function
End Class
