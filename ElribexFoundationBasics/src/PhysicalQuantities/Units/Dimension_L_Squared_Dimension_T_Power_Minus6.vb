' Defines one unit class for each filtered acoustic quantity. Each class derives from BaseUnit and
' implements IPhysicalUnit for its quantity type, so code holding a unit can ask which quantity,
' enum member, name, symbol and prefix belong to it. No instance holds state of its own: every
' class reads three shared fields, set once when the type is first used, and returns constants
' from read-only overrides. The filter letter A, C or Z is carried by the quantity type, the two
' enum members and, for decibel units only, the symbol. No UnitName carries the filter letter, so
' the enum values are what reliably separate filtered variants.
Namespace PhysicalQuantities.Units


    ''' <summary>
    ''' Decibel unit for the C-filtered sound energy level. Every property returns a fixed value, so
    ''' any two instances give identical answers and callers may share or recreate them freely.
    ''' </summary>
    Public Class Soundenergylevel_C_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergyLevel_C_Filter)

        ''' <summary>
        ''' GetCurrentMethod inside a shared field initializer runs in the type's shared
        ''' constructor, so DeclaringType yields this class itself. A copy of this class pasted
        ''' under a new name therefore picks up its own type without editing this line.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' _pqtype, the Implements clause and PhysicalQuantitiesEnum must all name
        ''' SoundEnergyLevel_C_Filter. The code keeps them aligned by hand, and changing only one
        ''' makes the unit report two different quantities.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundEnergyLevel_C_Filter)
        ''' <summary>
        ''' Fetched once per type and stored typed as None. If the object returned for Prefixes.None
        ''' could not be converted to None, shared initialization would fail and every later use of
        ''' this class would throw a TypeInitializationException.
        ''' </summary>
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                ' Same text as the Z variant and every other decibel unit in this namespace, so
                ' display or lookup code cannot tell these units apart by name.
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Among the text properties, only the symbol shows the filter. dB(C) is also
                ' returned by the exposure, power and equivalence level C units, so the symbol
                ' alone does not identify the quantity either.
                Return "dB(C)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundEnergyLevel_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Fully qualified so the reference resolves to the enum type rather than to this
                ' property of the same name.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundenergylevel_C_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                ' Returns the one shared object on every call, so all instances of this unit
                ' report the same prefix reference.
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered counterpart of Soundenergylevel_C_Filter_Decibel. The two differ only in the
    ''' quantity type, the two enum members and the dB(Z) symbol.
    ''' </summary>
    Public Class Soundenergylevel_Z_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergyLevel_Z_Filter)

        ''' <summary>
        ''' Evaluates to Soundenergylevel_Z_Filter_Decibel because the initializer runs in this
        ''' class's own shared constructor. UnitType hands it back unchanged, even when called on a
        ''' derived instance.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Caches the same quantity type named in the Implements clause, so PhysicalQuantityType
        ''' and the generic interface agree.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundEnergyLevel_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Example: a caller labelling a SoundEnergyLevel_Z_Filter value gets Decibel from
                ' UnitName but dB(Z) here. The symbol is the only display text that shows the
                ' filter.
                Return "dB(Z)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Must match the _pqtype field above. Code that selects a unit by this enum value
                ' and then casts to the interface relies on both pointing at
                ' SoundEnergyLevel_Z_Filter.
                Return PhysicalQuantities.SoundEnergyLevel_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundenergylevel_Z_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Unit for A-filtered sound energy. Its name and symbol, Joul and J, are the same in the A, C
    ''' and Z classes, so only the type and enum properties tell these three apart.
    ''' </summary>
    Public Class Soundenergy_A_Filter_Joul
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergy_A_Filter)

        ''' <summary>
        ''' Resolved once through reflection when the type initializes, not on each UnitType call.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Ties this unit to SoundEnergy_A_Filter. The same type appears in the Implements clause
        ''' and, as an enum member, in PhysicalQuantitiesEnum.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundEnergy_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                ' Returned verbatim. Code matching units by name must compare against this exact
                ' string, which is shared by all three Joul classes.
                Return "Joul"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' J carries no filter marker, unlike the decibel symbols, so a formatted value
                ' reads the same whichever filter produced it.
                Return "J"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundEnergy_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' The enum member is what distinguishes this class from Soundenergy_C_Filter_Joul
                ' and Soundenergy_Z_Filter_Joul when a unit is looked up or compared.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundenergy_A_Filter_Joul
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound energy in Joul. It is identical to the A class except for the quantity type
    ''' and the two enum members.
    ''' </summary>
    Public Class Soundenergy_C_Filter_Joul
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergy_C_Filter)

        ''' <summary>
        ''' Evaluated in the shared constructor, so its value is Soundenergy_C_Filter_Joul
        ''' regardless of which instance reads UnitType.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Keep in step with the generic argument of IPhysicalUnit and with
        ''' PhysicalQuantities.SoundEnergy_C_Filter below.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundEnergy_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Joul"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "J"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundEnergy_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Example: Soundenergy_A_Filter_Joul and this class both return Joul and J, but
                ' here this returns Soundenergy_C_Filter_Joul, so a comparison on UnitsEnum
                ' separates them while one on UnitSymbol does not.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundenergy_C_Filter_Joul
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                ' Same shared instance for every object of this class, fetched once from
                ' Prefix.GetInstance.
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound energy unit in Joul, the third of the three Joul classes that differ only
    ''' in quantity type and enum members.
    ''' </summary>
    Public Class Soundenergy_Z_Filter_Joul
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundEnergy_Z_Filter)

        ''' <summary>
        ''' Yields this class's own Type because the initializer's executing method is this type's
        ''' shared constructor.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Names SoundEnergy_Z_Filter, matching the Implements clause. A mismatch would not be
        ''' caught by the compiler, since the field is typed only as Type.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundEnergy_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Joul"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "J"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Must stay consistent with _pqtype. Both describe the same quantity, one as an
                ' enum value and one as a runtime type.
                Return PhysicalQuantities.SoundEnergy_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundenergy_Z_Filter_Joul
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Decibel unit for the A-filtered sound exposure level. It follows the same fixed-value
    ''' pattern as the other units, with dB(A) as its symbol.
    ''' </summary>
    Public Class Soundexposurelevel_A_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposureLevel_A_Filter)

        ''' <summary>
        ''' Shared, so the reflection lookup happens once when the type is first used rather than
        ''' per instance.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundExposureLevel_A_Filter here, in the Implements clause and in PhysicalQuantitiesEnum
        ''' must agree for the unit to be consistent.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposureLevel_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                ' Decibel is shared by all twelve decibel classes in this namespace. Use
                ' UnitsEnum, not the name, when a specific level quantity matters.
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' dB(A) is also returned by Soundpowerlevel_A_Filter_Decibel and
                ' Soundpressureequivalencelevel_A_Filter_Decibel, so parsing a symbol back to a
                ' unit cannot be unambiguous.
                Return "dB(A)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundExposureLevel_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Unique to this class among the units defined here, unlike the name and symbol.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposurelevel_A_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered counterpart of the sound exposure level unit above, with dB(C) as its symbol.
    ''' </summary>
    Public Class Soundexposurelevel_C_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposureLevel_C_Filter)

        ''' <summary>
        ''' Resolves to Soundexposurelevel_C_Filter_Decibel through the shared constructor that runs
        ''' this initializer.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Mirrors the generic argument SoundExposureLevel_C_Filter so PhysicalQuantityType can be
        ''' compared with a quantity's runtime type.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposureLevel_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Same symbol as the sound energy, power and equivalence level C units.
                Return "dB(C)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundExposureLevel_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' The only member that separates this unit from Soundpowerlevel_C_Filter_Decibel,
                ' since name, symbol and prefix all match.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposurelevel_C_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound exposure level in decibels. It completes the A, C and Z set for this
    ''' quantity.
    ''' </summary>
    Public Class Soundexposurelevel_Z_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposureLevel_Z_Filter)

        ''' <summary>
        ''' Set once per type. UnitType on any instance returns this same Type object.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must name SoundExposureLevel_Z_Filter, like the Implements clause and the
        ''' PhysicalQuantitiesEnum value.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposureLevel_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Example: formatting a level of 85 with this unit gives text ending in dB(Z),
                ' while the C and A exposure level classes give dB(C) and dB(A).
                Return "dB(Z)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundExposureLevel_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposurelevel_Z_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                ' Every sound exposure level class returns the prefix fetched for Prefixes.None,
                ' each holding its own shared reference.
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Unit Pascalquadrat Sekunde for A-filtered sound exposure. Name and symbol are the same in
    ''' all three filter variants.
    ''' </summary>
    Public Class Soundexposure_A_Filter_PascalquadratSekunde
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposure_A_Filter)

        ''' <summary>
        ''' Uses the shared constructor's declaring type, so the value is this class and not
        ''' BaseUnit.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundExposure_A_Filter, also named in the Implements clause. The Type and the enum
        ''' member below must describe the same quantity.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposure_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                ' Returned as written, with a space, and identical in the C and Z classes.
                ' Name-based lookups find all three.
                Return "Pascalquadrat Sekunde"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The symbol contains a superscript two and a space. Code that compares or stores
                ' symbols must keep that exact character sequence.
                Return "Pa² s"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundExposure_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Separates this class from the C and Z Pascalquadrat Sekunde units, which share
                ' every display string with it.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposure_A_Filter_PascalquadratSekunde
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound exposure unit in Pa² s, identical to the A class apart from quantity type
    ''' and enum members.
    ''' </summary>
    Public Class Soundexposure_C_Filter_PascalquadratSekunde
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposure_C_Filter)

        ''' <summary>
        ''' Reflection picks up Soundexposure_C_Filter_PascalquadratSekunde here without the class
        ''' name being written in.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Keep in step with IPhysicalUnit(Of SoundExposure_C_Filter) and
        ''' PhysicalQuantities.SoundExposure_C_Filter.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposure_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Pascalquadrat Sekunde"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "Pa² s"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundExposure_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Distinct per filter, whereas UnitName and UnitSymbol are not.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposure_C_Filter_PascalquadratSekunde
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound exposure unit, the last of the three Pa² s classes.
    ''' </summary>
    Public Class Soundexposure_Z_Filter_PascalquadratSekunde
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundExposure_Z_Filter)

        ''' <summary>
        ''' Computed in the shared constructor, so it always names this class no matter how the
        ''' instance is reached.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Matches the generic argument SoundExposure_Z_Filter. The field is a plain Type, so the
        ''' compiler does not enforce that match.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundExposure_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Pascalquadrat Sekunde"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "Pa² s"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Enum form of the quantity held in _pqtype. The two must change together.
                Return PhysicalQuantities.SoundExposure_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundexposure_Z_Filter_PascalquadratSekunde
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Decibel unit for the A-filtered sound power level, following the same fixed-value layout as
    ''' every unit here.
    ''' </summary>
    Public Class Soundpowerlevel_A_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPowerLevel_A_Filter)

        ''' <summary>
        ''' The one reflection call for this class, made once when the type initializes.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundPowerLevel_A_Filter here, in the interface and in PhysicalQuantitiesEnum keeps the
        ''' three views of the quantity aligned.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPowerLevel_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Shares dB(A) with the exposure level and equivalence level A units, so the
                ' symbol cannot be mapped back to a single class.
                Return "dB(A)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPowerLevel_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Use this value, not the symbol, to pick out the A-filtered power level unit.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpowerlevel_A_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound power level in decibels.
    ''' </summary>
    Public Class Soundpowerlevel_C_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPowerLevel_C_Filter)

        ''' <summary>
        ''' Equals this class's own Type, because GetCurrentMethod runs inside its shared
        ''' constructor.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must match IPhysicalUnit(Of SoundPowerLevel_C_Filter) above.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPowerLevel_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "dB(C)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPowerLevel_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' The only identifier here unique to this class, since Decibel and dB(C) recur in
                ' four level units.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpowerlevel_C_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound power level in decibels, completing this quantity's three filter variants.
    ''' </summary>
    Public Class Soundpowerlevel_Z_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPowerLevel_Z_Filter)

        ''' <summary>
        ''' Set once, as in every class here, and never reassigned.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundPowerLevel_Z_Filter must agree with the Implements clause and
        ''' PhysicalQuantitiesEnum.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPowerLevel_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Example: of the three sound power level classes, only this one returns dB(Z). A
                ' and C return dB(A) and dB(C).
                Return "dB(Z)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPowerLevel_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpowerlevel_Z_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Watt unit for A-filtered sound power. Watt and W are returned by all three filter variants.
    ''' </summary>
    Public Class Soundpower_A_Filter_Watt
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPower_A_Filter)

        ''' <summary>
        ''' Uses the shared constructor's declaring type, so this holds Soundpower_A_Filter_Watt.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Names SoundPower_A_Filter, which also appears in the Implements clause and in the enum
        ''' returned below.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPower_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Watt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' W has no filter marker, so a value printed in this unit reads the same for A, C
                ' and Z.
                Return "W"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPower_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Separates this unit from the C and Z Watt classes when units are compared or
                ' looked up.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpower_A_Filter_Watt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound power in Watt. It differs from the A and Z classes only by quantity type
    ''' and enum members.
    ''' </summary>
    Public Class Soundpower_C_Filter_Watt
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPower_C_Filter)

        ''' <summary>
        ''' Reflection-derived so the class name never has to be repeated in this initializer.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Keep aligned with SoundPower_C_Filter in the Implements clause and
        ''' PhysicalQuantitiesEnum.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPower_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Watt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "W"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPower_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' The filter is visible only in this value and the quantity-related members, not
                ' in UnitName or UnitSymbol.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpower_C_Filter_Watt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound power in Watt.
    ''' </summary>
    Public Class Soundpower_Z_Filter_Watt
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPower_Z_Filter)

        ''' <summary>
        ''' Holds this class's own Type, computed once when the type initializes.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must stay equal to the IPhysicalUnit generic argument, SoundPower_Z_Filter.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPower_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Watt"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "W"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Enum counterpart of _pqtype. Code comparing the two expects them to name the
                ' same quantity.
                Return PhysicalQuantities.SoundPower_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpower_Z_Filter_Watt
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Decibel unit for the A-filtered sound pressure equivalence level, another fixed-value class
    ''' following the same layout.
    ''' </summary>
    Public Class Soundpressureequivalencelevel_A_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalenceLevel_A_Filter)

        ''' <summary>
        ''' The declaring type of the running shared constructor, which is this class itself.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundPressureEquivalenceLevel_A_Filter here, in the interface and in
        ''' PhysicalQuantitiesEnum must name the same quantity.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalenceLevel_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Same dB(A) as the exposure level and power level A units.
                Return "dB(A)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Unique per class, and so the dependable key when several dB(A) units must be
                ' told apart.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalencelevel_A_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound pressure equivalence level in decibels.
    ''' </summary>
    Public Class Soundpressureequivalencelevel_C_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalenceLevel_C_Filter)

        ''' <summary>
        ''' Evaluated once during type initialization, so it names
        ''' Soundpressureequivalencelevel_C_Filter_Decibel.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Keep in step with IPhysicalUnit(Of SoundPressureEquivalenceLevel_C_Filter).
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalenceLevel_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "dB(C)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Distinguishes this class from the other dB(C) units, whose name and symbol are
                ' identical to this one.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalencelevel_C_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound pressure equivalence level in decibels.
    ''' </summary>
    Public Class Soundpressureequivalencelevel_Z_Filter_Decibel
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalenceLevel_Z_Filter)

        ''' <summary>
        ''' Resolved once through reflection and returned as-is by UnitType.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must match the quantity type in the Implements clause,
        ''' SoundPressureEquivalenceLevel_Z_Filter.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalenceLevel_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Decibel"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' dB(Z) is shared with the energy, exposure and power level Z units.
                Return "dB(Z)"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPressureEquivalenceLevel_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalencelevel_Z_Filter_Decibel
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Pascal unit for A-filtered sound pressure equivalence. Pascal and Pa are the same in all
    ''' three filter variants.
    ''' </summary>
    Public Class Soundpressureequivalence_A_Filter_Pascal
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalence_A_Filter)

        ''' <summary>
        ''' Shared and set once, and it holds this class's own Type because the initializer runs in
        ''' its shared constructor.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' SoundPressureEquivalence_A_Filter, matching the generic argument and the
        ''' PhysicalQuantitiesEnum value.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalence_A_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Pascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Plain Pa with no filter marker, so formatted values look the same across A, C
                ' and Z.
                Return "Pa"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPressureEquivalence_A_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' The filter-specific identifier for this Pascal unit, which otherwise matches the
                ' C and Z classes in name, symbol and prefix.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalence_A_Filter_Pascal
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-filtered sound pressure equivalence in Pascal.
    ''' </summary>
    Public Class Soundpressureequivalence_C_Filter_Pascal
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalence_C_Filter)

        ''' <summary>
        ''' Yields Soundpressureequivalence_C_Filter_Pascal without naming the class explicitly.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Keep aligned with SoundPressureEquivalence_C_Filter in the interface and the enum below.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalence_C_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Pascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "Pa"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.SoundPressureEquivalence_C_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Only this value and the quantity members separate the C Pascal unit from its A
                ' and Z variants.
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalence_C_Filter_Pascal
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-filtered sound pressure equivalence in Pascal, the last unit class defined here.
    ''' </summary>
    Public Class Soundpressureequivalence_Z_Filter_Pascal
        Inherits BaseUnit
        Implements IPhysicalUnit(Of SoundPressureEquivalence_Z_Filter)

        ''' <summary>
        ''' Computed once, during this type's shared initialization.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Must name SoundPressureEquivalence_Z_Filter, as the Implements clause does.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(SoundPressureEquivalence_Z_Filter)
        Private Shared _none As None = Prefix.GetInstance(Prefixes.None)

        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Pascal"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                Return "Pa"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                ' Enum form of _pqtype. Changing one without the other leaves the unit describing
                ' two different quantities.
                Return PhysicalQuantities.SoundPressureEquivalence_Z_Filter
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.Soundpressureequivalence_Z_Filter_Pascal
            End Get
        End Property

        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                ' As in every class here, returns the shared prefix fetched for Prefixes.None.
                Return _none
            End Get
        End Property

    End Class

End Namespace
