' Describes the direction quantity, which shares the AngleOrDirection base with Angle but has its
' own codes, unit system and kind. The shared constructor creates the unit system and base unit
' once. It creates the system first, since the base unit comes from it, and every instance returns
' those same objects.
Namespace PhysicalQuantities
Public Class Direction
    Inherits AngleOrDirection

#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Codes 7 and 8 are separate from Angle's 1 and 2, although the unit names mirror them.
        ''' </summary>
        Direction_radiant = 7
        Direction_Degree = 8
    End Enum
#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Direction_radiant
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfDirection

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfDirection
        _baseunit = _unitsystem.BaseUnit
    End Sub
#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Direction
        End Get
    End Property

    Public Overrides ReadOnly Property BaseUnit As Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    Public Overrides ReadOnly Property UnitSystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    Public Overrides ReadOnly Property IsLevel As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

End Class
End Namespace
