' Defines the percent quantity under NumberOrPercentage. It returns PhysicalQuantitiesAll.Percent,
' a shared UnitsOfPercent system and the base unit that system names, and reports IsLevel as
' False.
Namespace PhysicalQuantities
    Public Class Percent
        Inherits NumberOrPercentage

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Percent_
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfPercent

        ''' <summary>
        ''' Fills _baseunit from the unit system already built by its inline New, so every instance
        ''' sees the same pair.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.Percent
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Percent_ (33) and Percent_Gramm (34) are the unit codes this quantity lists.
        ''' </summary>
        Public Enum Units
            Percent_ = 33
            Percent_Gramm = 34
        End Enum
    End Class
End Namespace
