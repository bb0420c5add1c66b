' Describes the log-level quantity, measured in decibels and derived from LogLevelBase. As in the
' other quantity classes, the shared constructor creates one unit system and then its base unit,
' and all instances share them. The overrides report the kind as LogLevel and return those shared
' objects.
Namespace PhysicalQuantities
Public Class LogLevel
    Inherits LogLevelBase

#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Code 24; LogLevelbonus, also in decibels, uses 25.
        ''' </summary>
        Loglevel_Decibel = 24

    End Enum


#End Region

#Region "Singleton"

    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Loglevel_Decibel
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLogLevel


    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfLogLevel
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.LogLevel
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
            ' True, as for LogLevelbonus; the other quantity classes here return False.
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace
