''' <summary>
''' A mutable pair of X and Y doubles, both starting at 0.
''' </summary>
Public Class SimplePoint
    Public Property X As Double
    Public Property Y As Double

    Public Sub New()

    End Sub

End Class
