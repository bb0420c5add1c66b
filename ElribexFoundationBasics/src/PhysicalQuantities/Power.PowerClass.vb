' Defines the power quantity under PowerOrEnergy. Identity, unit system and base unit all come
' from shared fields set once per class, and IsLevel is False.
Namespace PhysicalQuantities
    Public Class Power
        Inherits PowerOrEnergy

        ''' <summary>
        ''' Typed as the specific Power_Watt unit class, yet returned through BaseUnit as the
        ''' general Units.BaseUnit.
        ''' </summary>
        Private Shared _baseunit As Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.Power_Watt
        Private Shared _unitsystem As New Global.Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfPower

        ''' <summary>
        ''' Runs after the inline New of _unitsystem, so the BaseUnit it reads comes from a
        ''' constructed object.
        ''' </summary>
        Shared Sub New()
            _baseunit = _unitsystem.BaseUnit
        End Sub

        Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
            Get
                Return PhysicalQuantitiesAll.Power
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
        ''' Three unit codes, 35 to 37.
        ''' </summary>
        Public Enum Units
            Power_Watt = 35
            Power_Kilowatt = 36
            Power_Milliwatt = 37
        End Enum
    End Class
End Namespace
