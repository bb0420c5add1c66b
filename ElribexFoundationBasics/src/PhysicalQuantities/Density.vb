' Describes the density quantity with two unit codes, and keeps one unit system and one base unit
' for the whole class. Both are set in the shared constructor, the unit system first, because the
' base unit is read from it. The overrides report the kind as Density, return the shared objects
' and state that density is not a level.
Namespace PhysicalQuantities
Public Class Density
    Inherits PhysicalQuantity

#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Codes 5 and 6 belong to this quantity; Area uses 3 and Direction uses 7 and 8.
        ''' </summary>
        Density_KilogrammproKubikmeter = 5
        Density_GrammproKubikmeter = 6
    End Enum

#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Density_KilogrammproKubikmeter
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfDensity

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfDensity
        _baseunit = _unitsystem.BaseUnit
    End Sub
#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Density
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
