' Empty abstract layer between PhysicalQuantity and Power, adding no members or state.
Namespace PhysicalQuantities
    Public MustInherit Class PowerOrEnergy
        Inherits PhysicalQuantity

    End Class
End Namespace
