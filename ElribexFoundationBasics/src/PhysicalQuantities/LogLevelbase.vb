' Empty abstract layer over PhysicalQuantity; concrete subclasses must still supply its four
' abstract properties.
Namespace PhysicalQuantities
    Public MustInherit Class LogLevelBase
        Inherits PhysicalQuantity

    End Class
End Namespace
