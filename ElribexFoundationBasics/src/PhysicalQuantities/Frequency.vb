' Describes the frequency quantity with a single unit code in hertz. The shared constructor
' creates a unit system and base unit once per class. It creates the system before the base unit,
' because the base unit is read from it. The overrides report the kind as Frequency, return the
' shared objects and mark the quantity as not a level.
Namespace PhysicalQuantities
Public Class Frequency
    Inherits PhysicalQuantity

#Region "Meta-Konstrukte"
    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units


        ''' <summary>
        ''' In Hz
        ''' </summary>
        Frequency_Hertz = 17

    End Enum

#End Region

#Region "Singleton"

    ''' <summary>
    ''' Typed as the hertz unit, but assigned from the unit system's BaseUnit when the class is
    ''' initialized.
    ''' </summary>
    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Frequency_Hertz
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfFrequency

    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfFrequency
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Frequency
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
