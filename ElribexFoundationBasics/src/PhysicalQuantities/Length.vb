Namespace PhysicalQuantities
''' <summary>
''' Metre is the base unit. The Units codes 18 to 23 run from metre through kilometre down to
''' nanometre and must keep these numbers.
''' </summary>
Public Class Length
    Inherits PhysicalQuantity

#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' In Meter
        ''' </summary>
        Length_Meter = 18

        ''' <summary>
        ''' In Kilometer
        ''' </summary>
        Length_Kilometer = 19

        ''' <summary>
        ''' In Zentimeter
        ''' </summary>
        Length_Zentimeter = 20

        ''' <summary>
        ''' In Millimeter
        ''' </summary>
        Length_Millimeter = 21

        ''' <summary>
        ''' In Mikrometer
        ''' </summary>
        Length_Mikrometer = 22

        ''' <summary>
        ''' In Nanometer
        ''' </summary>
        Length_Nanometer = 23
    End Enum

#End Region

#Region "Singleton"

    ''' <summary>
    ''' These fields are shared by all Length instances, so every instance reports the same unit
    ''' system and base unit.
    ''' </summary>
    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Length_Meter
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLength


    ''' <summary>
    ''' Runs once per type. The base unit is taken from the unit system so the two cannot differ.
    ''' </summary>
    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLength
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Length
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
