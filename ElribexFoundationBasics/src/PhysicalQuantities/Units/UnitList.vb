Imports System.Collections.ObjectModel

Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' List of the units a user may choose for one quantity, with the default first. GetInstance
    ''' returns one shared instance per UnitLists value.
    ''' </summary>
    Public MustInherit Class UnitList


        ''' <summary>
        ''' Subclasses keep all state in Shared fields, so every instance of one subclass returns
        ''' the same unit objects.
        ''' </summary>
        Protected Sub New()

        End Sub

        'instances
        Private Shared _unitslistsof_Angle_radiant As New UnitList_Angle_radiant()
        ''' <summary>
        ''' Each field creates one subclass instance when UnitList's shared fields are initialized.
        ''' That first runs the subclass's Shared Sub New, so its list is filled before GetInstance
        ''' can return it.
        ''' </summary>
        Private Shared _unitslistsof_Density_KilogrammproKubikmeter As New UnitList_Density_KilogrammproKubikmeter()
        ''' <summary>
        ''' Gets its own subclass and its own unit objects. UnitList_Direction_radiant creates its
        ''' units separately from UnitList_Angle_radiant, so those two lists never hold the same
        ''' object.
        ''' </summary>
        Private Shared _unitslistsof_Direction_radiant As New UnitList_Direction_radiant()
        Private Shared _unitslistsof_Energy_Joule As New UnitList_Energy_Joule()
        Private Shared _unitslistsof_Energydensity_JouleproKilogramm As New UnitList_Energydensity_JouleproKilogramm()
        Private Shared _unitslistsof_Frequency_Hertz As New UnitList_Frequency_Hertz()
        ''' <summary>
        ''' Field order sets the order in which the subclass shared constructors run. GetInstance
        ''' does not depend on it, because the CLR finishes initializing all of UnitList's shared
        ''' fields before outside code can use any of its shared members.
        ''' </summary>
        Private Shared _unitslistsof_Length_Meter As New UnitList_Length_Meter()
        Private Shared _unitslistsof_Loglevel_Decibel As New UnitList_Loglevel_Decibel()
        Private Shared _unitslistsof_Loglevelbonus_Decibel As New UnitList_Loglevelbonus_Decibel()
        Private Shared _unitslistsof_Mass_Kilogramm As New UnitList_Mass_Kilogramm()
        ''' <summary>
        ''' Each field name is _unitslistsof_ followed by the UnitLists member it serves. That is
        ''' why Number_, Percent_ and Relativehumidity_ keep their trailing underscore.
        ''' </summary>
        Private Shared _unitslistsof_Number_ As New UnitList_Number_()
        Private Shared _unitslistsof_Orientation_radiant As New UnitList_Orientation_radiant()
        Private Shared _unitslistsof_Percent_ As New UnitList_Percent_()
        Private Shared _unitslistsof_Power_Watt As New UnitList_Power_Watt()
        Private Shared _unitslistsof_Pressure_Pascal As New UnitList_Pressure_Pascal()
        Private Shared _unitslistsof_RainfallRate_MeterproSekunde As New UnitList_RainfallRate_MeterproSekunde()
        Private Shared _unitslistsof_Relativehumidity_ As New UnitList_Relativehumidity_()
        Private Shared _unitslistsof_Temperature_K As New UnitList_Temperature_K()
        Private Shared _unitslistsof_Time_Sekunden As New UnitList_Time_Sekunden()
        Private Shared _unitslistsof_Velocity_MeterproSekunde As New UnitList_Velocity_MeterproSekunde()
        ''' <summary>
        ''' The sound fields come in three blocks of eight, one per filter letter: A here, then C,
        ''' then Z. Each block pairs a Decibel level with a second quantity: power with Watt,
        ''' pressure equivalence with Pascal, energy with Joul, and exposure with
        ''' PascalquadratSekunde.
        ''' </summary>
        Private Shared _unitslistsof_Soundpowerlevel_A_Filter_Decibel As New UnitList_Soundpowerlevel_A_Filter_Decibel()
        Private Shared _unitslistsof_Soundpower_A_Filter_Watt As New UnitList_Soundpower_A_Filter_Watt()
        Private Shared _unitslistsof_Soundpressureequivalencelevel_A_Filter_Decibel As New UnitList_Soundpressureequivalencelevel_A_Filter_Decibel()
        Private Shared _unitslistsof_Soundpressureequivalence_A_Filter_Pascal As New UnitList_Soundpressureequivalence_A_Filter_Pascal()
        Private Shared _unitslistsof_Soundenergylevel_A_Filter_Decibel As New UnitList_Soundenergylevel_A_Filter_Decibel()
        ''' <summary>
        ''' Spelled "Joul" in the field, the enum member and the class name alike, so a search for
        ''' "Joule" misses all three Soundenergy lists.
        ''' </summary>
        Private Shared _unitslistsof_Soundenergy_A_Filter_Joul As New UnitList_Soundenergy_A_Filter_Joul()
        Private Shared _unitslistsof_Soundexposurelevel_A_Filter_Decibel As New UnitList_Soundexposurelevel_A_Filter_Decibel()
        Private Shared _unitslistsof_Soundexposure_A_Filter_PascalquadratSekunde As New UnitList_Soundexposure_A_Filter_PascalquadratSekunde()
        ''' <summary>
        ''' C block: the same eight kinds in the same order as the A block.
        ''' </summary>
        Private Shared _unitslistsof_Soundpowerlevel_C_Filter_Decibel As New UnitList_Soundpowerlevel_C_Filter_Decibel()
        Private Shared _unitslistsof_Soundpower_C_Filter_Watt As New UnitList_Soundpower_C_Filter_Watt()
        Private Shared _unitslistsof_Soundpressureequivalencelevel_C_Filter_Decibel As New UnitList_Soundpressureequivalencelevel_C_Filter_Decibel()
        Private Shared _unitslistsof_Soundpressureequivalence_C_Filter_Pascal As New UnitList_Soundpressureequivalence_C_Filter_Pascal()
        Private Shared _unitslistsof_Soundenergylevel_C_Filter_Decibel As New UnitList_Soundenergylevel_C_Filter_Decibel()
        Private Shared _unitslistsof_Soundenergy_C_Filter_Joul As New UnitList_Soundenergy_C_Filter_Joul()
        Private Shared _unitslistsof_Soundexposurelevel_C_Filter_Decibel As New UnitList_Soundexposurelevel_C_Filter_Decibel()
        Private Shared _unitslistsof_Soundexposure_C_Filter_PascalquadratSekunde As New UnitList_Soundexposure_C_Filter_PascalquadratSekunde()
        ''' <summary>
        ''' Z block, the last of the three. A new filter letter would need eight fields, eight
        ''' GetInstance cases and eight subclasses.
        ''' </summary>
        Private Shared _unitslistsof_Soundpowerlevel_Z_Filter_Decibel As New UnitList_Soundpowerlevel_Z_Filter_Decibel()
        Private Shared _unitslistsof_Soundpower_Z_Filter_Watt As New UnitList_Soundpower_Z_Filter_Watt()
        Private Shared _unitslistsof_Soundpressureequivalencelevel_Z_Filter_Decibel As New UnitList_Soundpressureequivalencelevel_Z_Filter_Decibel()
        Private Shared _unitslistsof_Soundpressureequivalence_Z_Filter_Pascal As New UnitList_Soundpressureequivalence_Z_Filter_Pascal()
        Private Shared _unitslistsof_Soundenergylevel_Z_Filter_Decibel As New UnitList_Soundenergylevel_Z_Filter_Decibel()
        Private Shared _unitslistsof_Soundenergy_Z_Filter_Joul As New UnitList_Soundenergy_Z_Filter_Joul()
        Private Shared _unitslistsof_Soundexposurelevel_Z_Filter_Decibel As New UnitList_Soundexposurelevel_Z_Filter_Decibel()
        ''' <summary>
        ''' Last of 44 fields. GetInstance has exactly one case for each, in the same order.
        ''' </summary>
        Private Shared _unitslistsof_Soundexposure_Z_Filter_PascalquadratSekunde As New UnitList_Soundexposure_Z_Filter_PascalquadratSekunde()

        ''' <summary>
        ''' Each UnitLists value needs a case. Any other value, including an integer cast to
        ''' UnitLists, throws NotImplementedException. The same object is returned on every call.
        ''' </summary>
        Public Shared Function GetInstance(index As UnitLists) As UnitList
            ' The returned object was already built when UnitList's shared fields were
            ' initialized. This Select only picks a reference and allocates nothing.
            Select Case index
                ' Example: GetInstance(UnitLists.Angle_radiant).Units.Count is 2. Its Units(1)
                ' holds the Angle_Degree instance created in that subclass's Shared Sub New.
                Case UnitLists.Angle_radiant
                    Return _unitslistsof_Angle_radiant
                Case UnitLists.Density_KilogrammproKubikmeter
                    Return _unitslistsof_Density_KilogrammproKubikmeter
                Case UnitLists.Direction_radiant
                    Return _unitslistsof_Direction_radiant
                Case UnitLists.Energy_Joule
                    Return _unitslistsof_Energy_Joule
                Case UnitLists.Energydensity_JouleproKilogramm
                    Return _unitslistsof_Energydensity_JouleproKilogramm
                Case UnitLists.Frequency_Hertz
                    Return _unitslistsof_Frequency_Hertz
                Case UnitLists.Length_Meter
                    Return _unitslistsof_Length_Meter
                Case UnitLists.Loglevel_Decibel
                    Return _unitslistsof_Loglevel_Decibel
                Case UnitLists.Loglevelbonus_Decibel
                    Return _unitslistsof_Loglevelbonus_Decibel
                Case UnitLists.Mass_Kilogramm
                    Return _unitslistsof_Mass_Kilogramm
                Case UnitLists.Number_
                    Return _unitslistsof_Number_
                Case UnitLists.Orientation_radiant
                    Return _unitslistsof_Orientation_radiant
                Case UnitLists.Percent_
                    Return _unitslistsof_Percent_
                Case UnitLists.Power_Watt
                    Return _unitslistsof_Power_Watt
                Case UnitLists.Pressure_Pascal
                    Return _unitslistsof_Pressure_Pascal
                Case UnitLists.RainfallRate_MeterproSekunde
                    Return _unitslistsof_RainfallRate_MeterproSekunde
                Case UnitLists.Relativehumidity_
                    Return _unitslistsof_Relativehumidity_
                Case UnitLists.Temperature_K
                    Return _unitslistsof_Temperature_K
                Case UnitLists.Time_Sekunden
                    Return _unitslistsof_Time_Sekunden
                Case UnitLists.Velocity_MeterproSekunde
                    Return _unitslistsof_Velocity_MeterproSekunde
                ' The 24 sound cases from here follow the A, C and Z blocks of the fields.
                Case UnitLists.Soundpowerlevel_A_Filter_Decibel
                    Return _unitslistsof_Soundpowerlevel_A_Filter_Decibel
                Case UnitLists.Soundpower_A_Filter_Watt
                    Return _unitslistsof_Soundpower_A_Filter_Watt
                Case UnitLists.Soundpressureequivalencelevel_A_Filter_Decibel
                    Return _unitslistsof_Soundpressureequivalencelevel_A_Filter_Decibel
                Case UnitLists.Soundpressureequivalence_A_Filter_Pascal
                    Return _unitslistsof_Soundpressureequivalence_A_Filter_Pascal
                Case UnitLists.Soundenergylevel_A_Filter_Decibel
                    Return _unitslistsof_Soundenergylevel_A_Filter_Decibel
                Case UnitLists.Soundenergy_A_Filter_Joul
                    Return _unitslistsof_Soundenergy_A_Filter_Joul
                Case UnitLists.Soundexposurelevel_A_Filter_Decibel
                    Return _unitslistsof_Soundexposurelevel_A_Filter_Decibel
                Case UnitLists.Soundexposure_A_Filter_PascalquadratSekunde
                    Return _unitslistsof_Soundexposure_A_Filter_PascalquadratSekunde
                Case UnitLists.Soundpowerlevel_C_Filter_Decibel
                    Return _unitslistsof_Soundpowerlevel_C_Filter_Decibel
                Case UnitLists.Soundpower_C_Filter_Watt
                    Return _unitslistsof_Soundpower_C_Filter_Watt
                Case UnitLists.Soundpressureequivalencelevel_C_Filter_Decibel
                    Return _unitslistsof_Soundpressureequivalencelevel_C_Filter_Decibel
                Case UnitLists.Soundpressureequivalence_C_Filter_Pascal
                    Return _unitslistsof_Soundpressureequivalence_C_Filter_Pascal
                Case UnitLists.Soundenergylevel_C_Filter_Decibel
                    Return _unitslistsof_Soundenergylevel_C_Filter_Decibel
                Case UnitLists.Soundenergy_C_Filter_Joul
                    Return _unitslistsof_Soundenergy_C_Filter_Joul
                Case UnitLists.Soundexposurelevel_C_Filter_Decibel
                    Return _unitslistsof_Soundexposurelevel_C_Filter_Decibel
                Case UnitLists.Soundexposure_C_Filter_PascalquadratSekunde
                    Return _unitslistsof_Soundexposure_C_Filter_PascalquadratSekunde
                Case UnitLists.Soundpowerlevel_Z_Filter_Decibel
                    Return _unitslistsof_Soundpowerlevel_Z_Filter_Decibel
                Case UnitLists.Soundpower_Z_Filter_Watt
                    Return _unitslistsof_Soundpower_Z_Filter_Watt
                Case UnitLists.Soundpressureequivalencelevel_Z_Filter_Decibel
                    Return _unitslistsof_Soundpressureequivalencelevel_Z_Filter_Decibel
                Case UnitLists.Soundpressureequivalence_Z_Filter_Pascal
                    Return _unitslistsof_Soundpressureequivalence_Z_Filter_Pascal
                Case UnitLists.Soundenergylevel_Z_Filter_Decibel
                    Return _unitslistsof_Soundenergylevel_Z_Filter_Decibel
                Case UnitLists.Soundenergy_Z_Filter_Joul
                    Return _unitslistsof_Soundenergy_Z_Filter_Joul
                Case UnitLists.Soundexposurelevel_Z_Filter_Decibel
                    Return _unitslistsof_Soundexposurelevel_Z_Filter_Decibel
                Case UnitLists.Soundexposure_Z_Filter_PascalquadratSekunde
                    Return _unitslistsof_Soundexposure_Z_Filter_PascalquadratSekunde
                Case Else
                    Throw New NotImplementedException()
            End Select
        End Function

        ''' <summary>
        ''' In every subclass here this is the same object as Units(0). Keep the default unit added
        ''' first to preserve that.
        ''' </summary>
        Public MustOverride ReadOnly Property DefaultUnit As PhysicalUnit

        ''' <summary>
        ''' ReadOnlyCollection wraps the shared list without copying. Callers cannot add or remove
        ''' units, but all callers share the same unit objects.
        ''' </summary>
        Public MustOverride ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)

    End Class

    ''' <summary>
    ''' Sets the pattern that the other subclasses repeat: a shared base unit, a shared List and a
    ''' shared read-only view. These are Private Shared fields of this subclass, so sibling
    ''' subclasses with fields of the same names each keep their own.
    ''' </summary>
    Public Class UnitList_Angle_radiant
        Inherits UnitList
        ''' <summary>
        ''' Shared field initializers run before the Shared Sub New body, so _baseunit and _units
        ''' exist when it adds to them.
        ''' </summary>
        Private Shared _baseunit As New Angle_radiant
        ''' <summary>
        ''' Never returned directly. Units hands out only the read-only wrapper, so code outside
        ''' this class cannot add or remove entries.
        ''' </summary>
        Private Shared _units As New List(Of PhysicalUnit)
        ''' <summary>
        ''' Nothing until Shared Sub New finishes.
        ''' </summary>
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        ''' <summary>
        ''' Runs once per class, before the first instance is created or a Shared member is used.
        ''' </summary>
        Shared Sub New()
            ' Same object as DefaultUnit, not a copy.
            _units.Add(_baseunit)
            ' Becomes Units(1). Because it is created once in the shared constructor, Units(1) is
            ' the same object for every caller.
            _units.Add(New Angle_Degree())
            ' Wrapped only after all units are added. The wrapper reflects the list, so anything
            ' added after this line would also show through Units.
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        ''' <summary>
        ''' Returns the very reference stored at Units(0), so a reference comparison of the two is
        ''' True.
        ''' </summary>
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property
        ''' <summary>
        ''' Always returns the same wrapper object. It is assigned at the end of Shared Sub New,
        ''' which completes before this property can run.
        ''' </summary>
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Units.Count is 2: the base unit at index 0 and the Density_GrammproKubikmeter instance at
    ''' index 1.
    ''' </summary>
    Public Class UnitList_Density_KilogrammproKubikmeter
        Inherits UnitList
        ''' <summary>
        ''' Assigned by its initializer before Shared Sub New runs, so the first Add below never
        ''' adds Nothing.
        ''' </summary>
        Private Shared _baseunit As New Density_KilogrammproKubikmeter
        Private Shared _units As New List(Of PhysicalUnit)
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        ''' <summary>
        ''' The CLR runs this once, before the instance that UnitList creates for its shared field
        ''' exists. The list is therefore complete before GetInstance can return that instance.
        ''' </summary>
        Shared Sub New()
            _units.Add(_baseunit)
            _units.Add(New Density_GrammproKubikmeter())
            ' Wrapping after both Adds means the first read of Units already shows both entries.
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same shape as UnitList_Angle_radiant: base unit first, then one alternative.
    ''' </summary>
    Public Class UnitList_Direction_radiant
        Inherits UnitList
        ''' <summary>
        ''' Units(0) and DefaultUnit of the Direction list.
        ''' </summary>
        Private Shared _baseunit As New Direction_radiant
        Private Shared _units As New List(Of PhysicalUnit)
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        Shared Sub New()
            _units.Add(_baseunit)
            ' Becomes Units(1); Units.Count is 2 after this Add.
            _units.Add(New Direction_Degree())
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Base unit first, then the other three in the order added, which is the order callers see in
    ''' Units.
    ''' </summary>
    Public Class UnitList_Energydensity_JouleproKilogramm
        Inherits UnitList
        ''' <summary>
        ''' The base unit sits at index 0, and the three Adds below fill indexes 1, 2 and 3.
        ''' </summary>
        Private Shared _baseunit As New Energydensity_JouleproKilogramm
        Private Shared _units As New List(Of PhysicalUnit)
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        Shared Sub New()
            _units.Add(_baseunit)
            ' Name spelled "Megaoule" as it stands; it becomes Units(1).
            _units.Add(New Energydensity_MegaouleproKilogramm())
            ' Becomes Units(2).
            _units.Add(New Energydensity_KilojouleproKilogramm())
            ' Becomes Units(3), the last entry, leaving Units.Count at 4.
            _units.Add(New Energydensity_MillijouleproKilogramm())
            ' Built after the fourth Add, so the view never shows fewer than four entries.
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same shape as UnitList_Energydensity_JouleproKilogramm: base unit, then three more in the
    ''' same order.
    ''' </summary>
    Public Class UnitList_Energy_Joule
        Inherits UnitList
        ''' <summary>
        ''' DefaultUnit of the Energy list and Units(0).
        ''' </summary>
        Private Shared _baseunit As New Energy_Joule
        Private Shared _units As New List(Of PhysicalUnit)
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        Shared Sub New()
            _units.Add(_baseunit)
            ' Becomes Units(1). The Energy and Energydensity lists add their Mega, Kilo and Milli
            ' variants in the same order, so one index picks the matching variant in both. For
            ' example, index 2 is Energy_Kilojoule here and Energydensity_KilojouleproKilogramm
            ' there.
            _units.Add(New Energy_Megajoule())
            _units.Add(New Energy_Kilojoule())
            _units.Add(New Energy_Millijoule())
            ' Wrapped after all four Adds.
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Holds only the base unit, so Units has exactly one entry and DefaultUnit is the only choice.
    ''' </summary>
    Public Class UnitList_Frequency_Hertz
        Inherits UnitList
        ''' <summary>
        ''' The only unit this list holds.
        ''' </summary>
        Private Shared _baseunit As New Frequency_Hertz
        Private Shared _units As New List(Of PhysicalUnit)
        Private Shared _unitsreadonly As ReadOnlyCollection(Of PhysicalUnit)
        Shared Sub New()
            ' After this single Add, Units.Count is 1, and reading Units(1) throws
            ' ArgumentOutOfRangeException.
            _units.Add(_baseunit)
            _unitsreadonly = New ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub
        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                ' Same object as Units(0), the list's only entry.
                Return _baseunit
            End Get
        End Property
        Public Overrides ReadOnly Property Units As ReadOnlyCollection(Of PhysicalUnit)
            Get
                ' Wraps a one-element list, so callers always see that single entry.
                Return _unitsreadonly
            End Get
        End Property
    End Class

End Namespace
