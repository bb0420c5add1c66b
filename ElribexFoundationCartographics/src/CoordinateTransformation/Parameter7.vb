' Holds eight Double settings, each starting at 0: three deltas, three omegas, a scale and a
' Greenwich offset, with no logic beyond storing them.
Namespace CoordinateTransformation
    Public Class Parameter7

        Public Sub New()

        End Sub
        Public Property DeltaX As Double = 0
        Public Property DeltaY As Double = 0
        Public Property DeltaZ As Double = 0
        Public Property OmegaX As Double = 0
        Public Property OmegaY As Double = 0
        Public Property OmegaZ As Double = 0
        Public Property Scale As Double = 0
        Public Property GreenwichOffset As Double = 0

    End Class
End Namespace
