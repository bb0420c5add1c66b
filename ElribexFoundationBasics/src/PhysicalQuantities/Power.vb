' Describes two quantities, energy and energy per mass, each with its own unit-code enum and its
' own unit system and base unit held once per class. In each shared constructor the unit system is
' created before the base unit is read from it, so the base unit always comes from that class's
' own system. The overrides report the kind as Energy or EnergyDensity, return the shared objects
' and mark neither as a level.
Namespace PhysicalQuantities
''' <summary>
''' Derives from PowerOrEnergy, whereas EnergyDensity derives directly from PhysicalQuantity.
''' </summary>
Public Class Energy
    Inherits PowerOrEnergy

#Region "Meta-Konstrukte"
    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Codes 9 to 12; EnergyDensity continues with 13 to 16.
        ''' </summary>
        Energy_Joule = 9
        Energy_Megajoule = 10
        Energy_Kilojoule = 11
        Energy_Millijoule = 12
    End Enum

#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Energy_Joule
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfEnergy

    Shared Sub New()
        ' Created before the next line reads BaseUnit from it.
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfEnergy
        _baseunit = _unitsystem.BaseUnit
    End Sub
#End Region

#Region "Eigenschaften"


    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Energy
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

''' <summary>
''' Energy per kilogram, as the unit names show, kept separate from Energy with its own codes and
''' unit system.
''' </summary>
Public Class EnergyDensity
    Inherits PhysicalQuantity
#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Codes 13 to 16 follow Energy's 9 to 12, in the same order of units.
        ''' </summary>
        Energydensity_JouleproKilogramm = 13
        Energydensity_MegaouleproKilogramm = 14
        Energydensity_KilojouleproKilogramm = 15
        Energydensity_MillijouleproKilogramm = 16
    End Enum

#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Energydensity_JouleproKilogramm
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfEnergyDensity

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfEnergyDensity
        _baseunit = _unitsystem.BaseUnit
    End Sub
#End Region

#Region "Eigenschaften"


    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.EnergyDensity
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

    ''' <summary>
    ''' False, as for Energy.
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel As Boolean
        Get
            Return False
        End Get
    End Property

#End Region
End Class
End Namespace
