' Defines the orientation quantity. Every answer comes from class-wide shared fields, so each
' Orientation instance reports the same unit system and base unit. That includes the one
' PhysicalQuantity.GetInstance hands out.
Namespace PhysicalQuantities
    Public Class Orientation
        Inherits AngleOrDirection

        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Orientation_radiant
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfOrientation

        ''' <summary>
        ''' Shared field initializers run before this body, so _unitsystem already exists when its
        ''' BaseUnit is copied. An inline initializer for _baseunit placed above _unitsystem's
        ''' declaration would read Nothing instead.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.Orientation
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
        ''' Explicit values 31 and 32 do not overlap the Units values of the other classes shown
        ''' here.
        ''' </summary>
        Public Enum Units
            Orientation_radiant = 31
            Orientation_Degree = 32
        End Enum
    End Class
End Namespace
