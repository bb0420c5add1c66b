' Defines the pressure quantity, deriving from PhysicalQuantity directly with no intermediate
' abstract layer. A shared UnitsOfPressure system supplies the base unit once per class.
Namespace PhysicalQuantities
    Public Class Pressure
        Inherits PhysicalQuantity

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Pressure_Pascal
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfPressure

        ''' <summary>
        ''' Copies the base unit after the unit system's inline initializer has run; both fields are
        ''' then shared by all instances.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.Pressure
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

        ''' <summary>
        ''' Pressure is not a level quantity.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Three unit codes, 38 to 40.
        ''' </summary>
        Public Enum Units
            Pressure_Pascal = 38
            Pressure_Kilopascal = 39
            Pressure_Millipascal = 40
        End Enum
    End Class
End Namespace
