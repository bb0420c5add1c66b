' Empty abstract layer between PhysicalQuantity and its subclasses; declares nothing.
Namespace PhysicalQuantities
    Public MustInherit Class AngleOrDirection
        Inherits PhysicalQuantity

    End Class
End Namespace
