' Provides the orientation unit system, separate from UnitsOfDirection and UnitsOfAngle. Its only
' list is UnitList_Orientation_radiant, and that list's default unit is the Orientation_radiant
' base unit.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Unitsystem für die Orientierung
    ''' </summary>
    Public Class UnitsOfOrientation
        Inherits UnitSystem

        Private Shared _baseunit As Orientation_radiant
        Private Shared _lists As New List(Of UnitList)
        Private Shared _listsreadonly As ObjectModel.ReadOnlyCollection(Of UnitList)

        Shared Sub New()

            Dim BaseList As UnitList = New UnitList_Orientation_radiant

            ' Assigns the base unit before the list is added. Either order works, because both
            ' steps finish inside the shared constructor before BaseUnit or UnitLists can be read.
            _baseunit = CType(BaseList.DefaultUnit, Orientation_radiant)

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
