' Defines the relative humidity quantity directly on PhysicalQuantity. Its shared
' UnitsOfRelativeHumidity system and the base unit read from it serve every instance.
Namespace PhysicalQuantities
    Public Class RelativeHumidity
        Inherits PhysicalQuantity

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Relativehumidity_
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfRelativeHumidity

        ''' <summary>
        ''' Reads BaseUnit from the unit system built by the inline New above, which has already run
        ''' when this body starts.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.RelativeHumidity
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
        ''' Returns False, as do all the non-sound quantities shown.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Relativehumidity_ (42) and Relativehumidity_Percent (43) are its unit codes.
        ''' </summary>
        Public Enum Units
            Relativehumidity_ = 42
            Relativehumidity_Percent = 43
        End Enum

    End Class
End Namespace
