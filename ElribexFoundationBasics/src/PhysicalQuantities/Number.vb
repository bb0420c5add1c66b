' Describes the plain number quantity, derived from NumberOrPercentage, with one unit code. The
' shared constructor builds a unit system and then reads its base unit from it, and every instance
' returns these same objects. The overrides report the kind as Number and state that it is not a
' level.
Namespace PhysicalQuantities
Public Class Number
    Inherits NumberOrPercentage

#Region "Meta-Konstrukte"

    ''' <remarks>Die Enum-Zahlen der Instanzen müssen dieselben sein, wie sie in alten
    ''' Projekten verwendet wurden, um eine Abwärtskompatibilität zu erhalten.</remarks>
    Enum Units
        ''' <summary>
        ''' Code 30 is this quantity's single unit code.
        ''' </summary>
        Number_ = 30
    End Enum
#End Region

#Region "Singleton"

    ''' <summary>
    ''' Typed as the Number_ unit and filled from the unit system in the shared constructor.
    ''' </summary>
    Shared _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.Number_
    Shared _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfNumber


    Shared Sub New()
        _unitsystem = New Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsOfNumber
        _baseunit = _unitsystem.BaseUnit
    End Sub

#End Region

#Region "Eigenschaften"

    Public Overrides ReadOnly Property PhysicalQuantitiesAll As PhysicalQuantitiesAll
        Get
            Return PhysicalQuantitiesAll.Number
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
