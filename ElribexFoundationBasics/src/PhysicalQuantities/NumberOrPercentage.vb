' Empty abstract layer between PhysicalQuantity and Percent, adding no members.
Namespace PhysicalQuantities
    Public MustInherit Class NumberOrPercentage
        Inherits PhysicalQuantity

    End Class
End Namespace
