' Provides the Z-filter sound energy level unit system that GetInstance returns for
' UnitSystems.SoundEnergyLevel_Z_Filter, based on the single list
' UnitList_Soundenergylevel_Z_Filter_Decibel.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' Unitsystem for soundenergylevel
    ''' </summary>
    Public Class UnitsOfSoundEnergyLevel_Z_Filter

        Inherits UnitSystem

        Private Shared _baseunit As Soundenergylevel_Z_Filter_Decibel
        Private Shared _lists As New List(Of UnitList)
        Private Shared _listsreadonly As ObjectModel.ReadOnlyCollection(Of UnitList)

        Shared Sub New()

            Dim BaseList As UnitList = New UnitList_Soundenergylevel_Z_Filter_Decibel

            ' CType reuses the list's DefaultUnit object as the base unit. If it is not a
            ' Soundenergylevel_Z_Filter_Decibel, the cast throws InvalidCastException and this
            ' system fails to initialize, which also makes the creation of
            ' _unitsofSoundEnergyLevel_Z_Filter in UnitSystem's shared fields fail.
            _baseunit = CType(BaseList.DefaultUnit, Soundenergylevel_Z_Filter_Decibel)

            _lists.Add(BaseList)

            _listsreadonly = New ObjectModel.ReadOnlyCollection(Of UnitList)(_lists)

        End Sub

        ''' <summary>
        ''' basisunit
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit() As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' list of units of the unitsystem
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists() As ObjectModel.ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

End Namespace
