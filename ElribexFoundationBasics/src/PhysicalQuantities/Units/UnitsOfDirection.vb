' Provides the direction unit system with Direction_radiant as its base unit, drawn from the
' default unit of its only list, UnitList_Direction_radiant.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Unitsystem für die Richtung
    ''' </summary>
    Public Class UnitsOfDirection
        Inherits UnitSystem

        Private Shared _baseunit As Direction_radiant
        Private Shared _lists As New List(Of UnitList)
        Private Shared _listsreadonly As ObjectModel.ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' Runs once, at the latest when UnitSystem creates its cached _unitsofDirection. As a
        ''' result, GetInstance(UnitSystems.Direction) always returns an object whose base unit and
        ''' list are already set.
        ''' </summary>
        Shared Sub New()

            Dim BaseList As UnitList = New UnitList_Direction_radiant

            _baseunit = CType(BaseList.DefaultUnit, Direction_radiant)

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
