''' <summary>
''' Streaming digital filters: each Add call takes one input sample and returns one output. xs holds
''' the latest inputs, newest at index 0, and is shifted one place per call. The coefficients a, and
''' b for IIR, are public arrays of order + 1 zeros that the caller fills after construction. FIR
''' computes y = Σ a(i)·x[n−i].
''' </summary>
Public MustInherit Class DigitalFilters
    Protected order_a As Integer
    Public a() As Double
    Protected xs() As Double

    Public MustOverride Function Add(x As Double) As Double
End Class

Public Class DigitalFilters_FIR
    Inherits DigitalFilters

    Public Sub New(in_order_a As Integer)
        order_a = in_order_a
        ReDim a(order_a)
        ReDim xs(order_a)
    End Sub

    Public Overrides Function Add(x As Double) As Double
        ' Shifting before storing drops the oldest sample, and the buffer starts at zero, so early
        ' outputs treat the missing history as zeros.
        Array.Copy(xs, 0, xs, 1, order_a)
        xs(0) = x
        Dim y As Double = 0
        For i = 0 To order_a
            y += a(i) * xs(i)
        Next
        Return y
    End Function
End Class

Public Class DigitalFilters_IIR
    Inherits DigitalFilters

    Private order_b As Integer
    Public b() As Double
    Private ys() As Double

    Public Sub New(in_order_a As Integer, in_order_b As Integer)
        order_a = in_order_a
        order_b = in_order_b

        ReDim a(order_a)
        ReDim b(order_b)

        ReDim xs(order_a)
        ReDim ys(order_b)

    End Sub

    Public Overrides Function Add(x As Double) As Double
        Array.Copy(xs, 0, xs, 1, order_a)
        Array.Copy(ys, 0, ys, 1, order_b)
        ys(0) = 0
        xs(0) = x
        For i = 0 To order_a
            ys(0) += a(i) * xs(i)
        Next
        ' Feedback starts at b(1) and is added, not subtracted: y[n] = Σ a(i)·x[n−i] + Σ
        ' b(i)·y[n−i], with ys(0) holding the new output.
        For i = 1 To order_b
            ys(0) += b(i) * ys(i)
        Next
        Return ys(0)
    End Function
End Class
