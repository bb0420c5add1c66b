' Provides the energy density unit system, built from the single
' UnitList_Energydensity_JouleproKilogramm, whose default unit serves as the base unit for all
' instances.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Unitsystem für die Energiedichte
    ''' </summary>
    Public Class UnitsOfEnergyDensity
        Inherits UnitSystem

        Private Shared _baseunit As Energydensity_JouleproKilogramm
        Private Shared _lists As New List(Of UnitList)
        Private Shared _listsreadonly As ObjectModel.ReadOnlyCollection(Of UnitList)

        Shared Sub New()

            Dim BaseList As UnitList = New UnitList_Energydensity_JouleproKilogramm

            ' The base unit is the list's DefaultUnit object itself, not a copy. If that object is
            ' not an Energydensity_JouleproKilogramm, CType throws InvalidCastException and the
            ' shared constructor fails.
            _baseunit = CType(BaseList.DefaultUnit, Energydensity_JouleproKilogramm)

            _lists.Add(BaseList)

            _listsreadonly = New ObjectModel.ReadOnlyCollection(Of UnitList)(_lists)

        End Sub

        ''' <summary>
        ''' Grundeinheit
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit() As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' liste der Einheiten des Einheitensystems
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists() As ObjectModel.ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

End Namespace
