Imports Elribex.Foundation.Basics.PhysicalQuantities.Units


Namespace PhysicalQuantities

    ''' <summary>
    ''' An interface for read only physical quantities
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IPhysicalQuantityOfDoubleBase_readonly
        Inherits IPhysicalQuantityBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleBase)

        ''' <summary>
        ''' Default property indexed by a UnitsEnum value, so q(u) reads the quantity in unit u;
        ''' there is no setter at this level.
        ''' </summary>
        Default ReadOnly Property Value(ByVal u As UnitsEnum) As Double

    End Interface

    Public Interface IPhysicalQuantityOfDoubleBase
        Inherits IPhysicalQuantityOfDoubleBase_readonly, IDeepCloneable(Of IPhysicalQuantityOfDoubleBase)

        ''' <summary>
        ''' Shadows hides the read-only indexer inherited from the _readonly interface and declares
        ''' it again with a setter, so a quantity can be assigned per unit.
        ''' </summary>
        Default Shadows Property Value(ByVal u As UnitsEnum) As Double

    End Interface

    Public Interface IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly

        ' explicite symbol eventually with defaults
        Inherits IPhysicalQuantityOfDoubleBase_readonly

        ''' <summary>
        ''' Adds a parameterless Value beside the unit-indexed default property.
        ''' </summary>
        Overloads ReadOnly Property Value As Double

    End Interface

    Public Interface IPhysicalQuantityOfDoubleBaseWithUnitDefault

        ' explicite symbol eventually with defaults
        Inherits IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly

        ''' <summary>
        ''' Adds a setter to the parameterless Value. The unit-indexed Value stays read-only here,
        ''' because this interface derives only from the _readonly chain and not from
        ''' IPhysicalQuantityOfDoubleBase.
        ''' </summary>
        Overloads Property Value As Double

    End Interface

End Namespace
