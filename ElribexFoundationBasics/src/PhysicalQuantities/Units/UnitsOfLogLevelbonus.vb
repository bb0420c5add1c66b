' Provides the Loglevelbonus unit system, kept apart from UnitsOfLogLevel with its own
' UnitList_Loglevelbonus_Decibel and Loglevelbonus_Decibel base unit, so GetDictionary on it
' returns only this list's units.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Unitsystem für Kenngrößen der Verstärkung/Dämpfung
    ''' </summary>
    Public Class UnitsOfLogLevelbonus
        Inherits UnitSystem

        Private Shared _baseunit As Loglevelbonus_Decibel
        Private Shared _lists As New List(Of UnitList)
        Private Shared _listsreadonly As ObjectModel.ReadOnlyCollection(Of UnitList)

        Shared Sub New()

            ' The only list of the system: both the base unit and everything GetDictionary returns
            ' for this system come from it. It is created once because this code runs in the
            ' shared constructor.
            Dim BaseList As UnitList = New UnitList_Loglevelbonus_Decibel

            _baseunit = CType(BaseList.DefaultUnit, Loglevelbonus_Decibel)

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
