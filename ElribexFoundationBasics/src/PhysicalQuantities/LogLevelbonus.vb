' Describes the log-level bonus quantity, a second decibel-based quantity derived from
' LogLevelBase with its own code, unit system and kind. The shared constructor creates the unit
' system and then takes its base unit from it. Both are held once and returned by every instance.
Namespace PhysicalQuantities
Public Class LogLevelbonus
    Inherits LogLevelBase

#Region "Meta-Konstrukte"
    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Code 25, separate from LogLevel's 24 although both units are decibels.
        ''' </summary>
        Loglevelbonus_Decibel = 25
    End Enum

#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Loglevelbonus_Decibel
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLogLevelbonus

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLogLevelbonus
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.LogLevelbonus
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
            ' True, like LogLevel, marking a level quantity.
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace
