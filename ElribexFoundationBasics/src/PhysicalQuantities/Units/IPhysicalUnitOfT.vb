Option Explicit On
Option Strict On
Option Infer On

Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' a unit of the physical quantity T
    ''' </summary>
    Public Interface IPhysicalUnit(Of T)
        Inherits IPhysicalUnit
    End Interface

End Namespace
