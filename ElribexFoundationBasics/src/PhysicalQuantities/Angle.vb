' Describes the angle quantity: its unit codes, plus a unit system and base unit created once and
' shared by every instance. The shared constructor builds the unit system first and then reads its
' base unit from it. The overrides report the quantity kind and return these two shared objects.
Namespace PhysicalQuantities
Public Class Angle
    Inherits AngleOrDirection
#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Codes 1 and 2; other quantity enums use their own numbers, such as Area 3.
        ''' </summary>
        Angle_radiant = 1
        Angle_Degree = 2
    End Enum

#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Angle_radiant
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfAngle

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfAngle
        _baseunit = _unitsystem.BaseUnit
    End Sub
#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Angle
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
            ' False, unlike LogLevel and LogLevelbonus, which report True.
            Return False
        End Get
    End Property

#End Region

End Class
End Namespace
