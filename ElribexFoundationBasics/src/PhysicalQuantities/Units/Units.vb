Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Derived unit whose displayed value differs from the base unit by an additive Shift;
    ''' Temperature_C implements its conversions with it.
    ''' </summary>
    Public MustInherit Class DerivedUnitShifted : Inherits DerivedUnit

        Public MustOverride ReadOnly Property Shift As Double

        Protected Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Derived unit related to its base by multiplication, exposing the factor in each direction
    ''' alongside the conversion functions.
    ''' </summary>
    Public MustInherit Class DerivedUnitProportional : Inherits DerivedUnit

        Public MustOverride ReadOnly Property FactorFromInternalToDisplayed As Double

        Public MustOverride ReadOnly Property FactorFromDisplayedToInternal As Double

        Protected Sub New()
        End Sub

    End Class

    Public MustInherit Class DerivedUnit : Inherits PhysicalUnit

        ''' <summary>
        ''' Type of the base unit class that holds the internal value, such as Time_Sekunden for the
        ''' time units.
        ''' </summary>
        Public MustOverride ReadOnly Property BaseUnit As Type

        Public MustOverride Function ConvertInternalToDisplayed(ByVal [internal] As Double) As Double

        Public MustOverride Function ConvertDisplayedToInternal(ByVal displayed As Double) As Double

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' Every DerivedUnit reports False here and every BaseUnit reports True.
        ''' </summary>
        Public Overrides ReadOnly Property IsBaseUnit As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

    Public MustInherit Class BaseUnit : Inherits PhysicalUnit

        Protected Sub New()
        End Sub

        Public Overrides ReadOnly Property IsBaseUnit As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
