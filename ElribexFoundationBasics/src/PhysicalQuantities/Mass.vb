Namespace PhysicalQuantities
''' <summary>
''' The file is named Weight, but the quantity is Mass, and PhysicalQuantitiesAll reports Mass.
''' </summary>
Public Class Mass
    Inherits PhysicalQuantity

#Region "Meta-Konstrukte"
    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' In Kilogramm
        ''' </summary>
        Mass_Kilogramm = 26

        ''' <summary>
        ''' In Gramm
        ''' </summary>
        Mass_Gramm = 27

        ''' <summary>
        ''' In Milligramm
        ''' </summary>
        Mass_Milligramm = 28

        ''' <summary>
        ''' In Mikrogramm
        ''' </summary>
        Mass_Mikrogramm = 29

    End Enum

#End Region

#Region "Singleton"

    ''' <summary>
    ''' Kilogram is the base unit. The Units codes 26 to 29 run from kilogram down to microgram and
    ''' must keep these numbers.
    ''' </summary>
    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Mass_Kilogramm
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfMass


    ''' <summary>
    ''' Runs once per type. The base unit is taken from the unit system, so the two always agree.
    ''' </summary>
    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfMass
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Mass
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
