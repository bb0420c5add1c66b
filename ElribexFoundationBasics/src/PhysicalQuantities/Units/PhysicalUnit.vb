' Defines the abstract base for unit descriptors and a lookup that maps each UnitsEnum value to
' one shared, pre-built unit object. Derived unit classes supply the quantity type, quantity enum,
' unit type, unit enum value, symbol, name, prefix and base-unit flag through the abstract
' properties. The base class keeps no instance state of its own. Every unit object is created by a
' shared field initializer, and all of these run once, before any field is read. After that,
' GetInstance only selects one of those fields, so repeated requests for the same enum value yield
' the same object.
Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' IPhysicalUnit is implemented entirely through MustOverride members, so each concrete unit
    ''' decides every reported value itself and nothing is cached or computed at this level.
    ''' </summary>
    Public MustInherit Class PhysicalUnit
        Implements IPhysicalUnit


        ''' <summary>
        ''' PhysicalQuantityType and PhysicalQuantitiesEnum describe the measured quantity in two
        ''' forms, a Type and an enum member, while UnitType and UnitsEnum describe the unit itself
        ''' in the same two forms. UnitsEnum has the type GetInstance takes, so a unit's own value
        ''' can be passed back to reach the shared object registered for that member.
        ''' </summary>
        Public MustOverride ReadOnly Property PhysicalQuantityType As Type Implements IPhysicalUnit.PhysicalQuantityType
        Public MustOverride ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities Implements IPhysicalUnit.PhysicalQuantitiesEnum
        Public MustOverride ReadOnly Property UnitType As Type Implements IPhysicalUnit.UnitType
        Public MustOverride ReadOnly Property UnitsEnum As UnitsEnum Implements IPhysicalUnit.UnitsEnum
        Public MustOverride ReadOnly Property UnitSymbol As String Implements IPhysicalUnit.UnitSymbol
        Public MustOverride ReadOnly Property UnitName As String Implements IPhysicalUnit.UnitName
        ''' <summary>
        ''' Unitprefix and IsBaseUnit are whatever each derived class reports, and nothing here
        ''' checks that they agree with UnitSymbol or UnitName.
        ''' </summary>
        Public MustOverride ReadOnly Property Unitprefix As Prefix Implements IPhysicalUnit.Unitprefix
        Public MustOverride ReadOnly Property IsBaseUnit As Boolean Implements IPhysicalUnit.IsBaseUnit

        ''' <summary>
        ''' The constructor is protected and empty, so PhysicalUnit cannot be created directly and
        ''' derived classes get no base setup. The only instances created in this class are the
        ''' shared fields below.
        ''' </summary>
        Protected Sub New()

        End Sub


        ''' <summary>
        ''' Returns the shared unit object for a UnitsEnum value without allocating anything. Each
        ''' case hands back a field filled by a shared initializer. For example, two calls with
        ''' UnitsEnum.Length_Meter both return the single _Length_Meter object, so results for equal
        ''' inputs compare equal by reference. This holds as long as the fields keep their initial
        ''' values, and no code in this class assigns them again.
        ''' </summary>
        Public Shared Function GetInstance(ByVal index As UnitsEnum) As PhysicalUnit

            ' Each listed enum member appears in exactly one case, so the order of the cases does
            ' not change any result. Adding a unit takes three matching pieces: a UnitsEnum
            ' member, a shared field holding an instance of the new class, and a case returning
            ' that field. Without the case, the new member falls through to the exception at the
            ' end.
            Select Case index
                Case UnitsEnum.Angle_radiant 'PhysicalQuantity.Angle
                    Return _Angle_radiant
                Case UnitsEnum.Angle_Degree 'PhysicalQuantity.Angle
                    Return _Angle_Degree


                Case UnitsEnum.Area_Quadratmeter
                    Return _Area_Quadratmeter
                Case UnitsEnum.Area_Quadratkilometer
                    Return _Area_Quadratkilometer


                Case UnitsEnum.Density_KilogrammproKubikmeter
                    Return _Density_KilogrammproKubikmeter
                Case UnitsEnum.Density_GrammproKubikmeter
                    Return _Density_GrammproKubikmeter


                ' Direction and Orientation have their own classes and fields. So
                ' GetInstance(UnitsEnum.Direction_Degree) returns a different object from
                ' GetInstance(UnitsEnum.Angle_Degree), even though both are degree units of an
                ' angle.
                Case UnitsEnum.Direction_radiant 'PhysicalQuantity.Angle
                    Return _Direction_radiant
                Case UnitsEnum.Direction_Degree 'PhysicalQuantity.Angle
                    Return _Direction_Degree


                Case UnitsEnum.Energy_Joule 'PhysicalQuantity.Energy
                    Return _Energy_Joule
                Case UnitsEnum.Energy_Megajoule 'PhysicalQuantity.Energy
                    Return _Energy_Megajoule
                Case UnitsEnum.Energy_Kilojoule 'PhysicalQuantity.Energy
                    Return _Energy_Kilojoule
                Case UnitsEnum.Energy_Millijoule 'PhysicalQuantity.Energy
                    Return _Energy_Millijoule


                Case UnitsEnum.Energydensity_JouleproKilogramm
                    Return _Energydensity_JouleproKilogramm
                Case UnitsEnum.Energydensity_MegaouleproKilogramm
                    Return _Energydensity_MegaouleproKilogramm
                Case UnitsEnum.Energydensity_KilojouleproKilogramm
                    Return _Energydensity_KilojouleproKilogramm
                Case UnitsEnum.Energydensity_MillijouleproKilogramm
                    Return _Energydensity_MillijouleproKilogramm


                Case UnitsEnum.Frequency_Hertz
                    Return _Frequency_Hertz


                Case UnitsEnum.Length_Meter
                    Return _Length_Meter
                Case UnitsEnum.Length_Kilometer
                    Return _Length_Kilometer
                Case UnitsEnum.Length_Zentimeter
                    Return _Length_Zentimeter
                Case UnitsEnum.Length_Millimeter
                    Return _Length_Millimeter
                Case UnitsEnum.Length_Mikrometer
                    Return _Length_Mikrometer
                Case UnitsEnum.Length_Nanometer
                    Return _Length_Nanometer


                ' Loglevel_Decibel and Loglevelbonus_Decibel are distinct enum members backed by
                ' distinct objects, although both use the decibel.
                Case UnitsEnum.Loglevel_Decibel
                    Return _Loglevel_Decibel
                Case UnitsEnum.Loglevelbonus_Decibel
                    Return _Loglevelbonus_Decibel


                Case UnitsEnum.Mass_Kilogramm
                    Return _Mass_Kilogramm
                Case UnitsEnum.Mass_Gramm
                    Return _Mass_Gramm
                Case UnitsEnum.Mass_Milligramm
                    Return _Mass_Milligramm
                Case UnitsEnum.Mass_Mikrogramm
                    Return _Mass_Mikrogramm


                Case UnitsEnum.Number_
                    Return _Number_


                Case UnitsEnum.Orientation_radiant 'PhysicalQuantity.Angle
                    Return _Orientation_radiant
                Case UnitsEnum.Orientation_Degree 'PhysicalQuantity.Angle
                    Return _Orientation_Degree


                Case UnitsEnum.Percent_
                    Return _Percent_
                Case UnitsEnum.Percent_Gramm
                    Return _Percent_Gramm


                Case UnitsEnum.Power_Watt
                    Return _Power_Watt
                Case UnitsEnum.Power_Kilowatt
                    Return _Power_Kilowatt
                Case UnitsEnum.Power_Milliwatt
                    Return _Power_Milliwatt


                Case UnitsEnum.Pressure_Pascal
                    Return _Pressure_Pascal
                Case UnitsEnum.Pressure_Kilopascal
                    Return _Pressure_Kilopascal
                Case UnitsEnum.Pressure_Millipascal
                    Return _Pressure_Millipascal


                Case UnitsEnum.RainfallRate_MeterproSekunde
                    Return _RainfallRate_MeterproSekunde

                Case UnitsEnum.Relativehumidity_
                    Return _Relativehumidity_
                Case UnitsEnum.Relativehumidity_Percent
                    Return _Relativehumidity_Percent


                ' The two temperature units are separate objects. This lookup carries no
                ' conversion factors or offsets, only object identity, so any conversion between
                ' units depends on the members the derived classes expose.
                Case UnitsEnum.Temperature_K
                    Return _Temperature_K
                Case UnitsEnum.Temperature_C
                    Return _Temperature_C


                Case UnitsEnum.Time_Sekunden
                    Return _Time_Sekunden
                Case UnitsEnum.Time_Millisekunden
                    Return _Time_Millisekunden
                Case UnitsEnum.Time_Mikrosekunden
                    Return _Time_Mikrosekunden


                Case UnitsEnum.Velocity_MeterproSekunde
                    Return _Velocity_MeterproSekunde


                ' The acoustic cases come in three blocks of eight, one block each for the A, C
                ' and Z filters. Within a block, each decibel level member is followed by the
                ' matching power, pressure, energy or exposure unit. Each of the 24 members
                ' resolves to its own field.
                Case UnitsEnum.Soundpowerlevel_A_Filter_Decibel
                    Return _Soundpowerlevel_A_Filter_Decibel
                Case UnitsEnum.Soundpower_A_Filter_Watt
                    Return _Soundpower_A_Filter_Watt
                Case UnitsEnum.Soundpressureequivalencelevel_A_Filter_Decibel
                    Return _Soundpressureequivalencelevel_A_Filter_Decibel
                Case UnitsEnum.Soundpressureequivalence_A_Filter_Pascal
                    Return _Soundpressureequivalence_A_Filter_Pascal
                Case UnitsEnum.Soundenergylevel_A_Filter_Decibel
                    Return _Soundenergylevel_A_Filter_Decibel
                Case UnitsEnum.Soundenergy_A_Filter_Joul
                    Return _Soundenergy_A_Filter_Joul
                Case UnitsEnum.Soundexposurelevel_A_Filter_Decibel
                    Return _Soundexposurelevel_A_Filter_Decibel
                Case UnitsEnum.Soundexposure_A_Filter_PascalquadratSekunde
                    Return _Soundexposure_A_Filter_PascalquadratSekunde

                Case UnitsEnum.Soundpowerlevel_C_Filter_Decibel
                    Return _Soundpowerlevel_C_Filter_Decibel
                Case UnitsEnum.Soundpower_C_Filter_Watt
                    Return _Soundpower_C_Filter_Watt
                Case UnitsEnum.Soundpressureequivalencelevel_C_Filter_Decibel
                    Return _Soundpressureequivalencelevel_C_Filter_Decibel
                Case UnitsEnum.Soundpressureequivalence_C_Filter_Pascal
                    Return _Soundpressureequivalence_C_Filter_Pascal
                Case UnitsEnum.Soundenergylevel_C_Filter_Decibel
                    Return _Soundenergylevel_C_Filter_Decibel
                Case UnitsEnum.Soundenergy_C_Filter_Joul
                    Return _Soundenergy_C_Filter_Joul
                Case UnitsEnum.Soundexposurelevel_C_Filter_Decibel
                    Return _Soundexposurelevel_C_Filter_Decibel
                Case UnitsEnum.Soundexposure_C_Filter_PascalquadratSekunde
                    Return _Soundexposure_C_Filter_PascalquadratSekunde

                Case UnitsEnum.Soundpowerlevel_Z_Filter_Decibel
                    Return _Soundpowerlevel_Z_Filter_Decibel
                Case UnitsEnum.Soundpower_Z_Filter_Watt
                    Return _Soundpower_Z_Filter_Watt
                Case UnitsEnum.Soundpressureequivalencelevel_Z_Filter_Decibel
                    Return _Soundpressureequivalencelevel_Z_Filter_Decibel
                Case UnitsEnum.Soundpressureequivalence_Z_Filter_Pascal
                    Return _Soundpressureequivalence_Z_Filter_Pascal
                Case UnitsEnum.Soundenergylevel_Z_Filter_Decibel
                    Return _Soundenergylevel_Z_Filter_Decibel
                Case UnitsEnum.Soundenergy_Z_Filter_Joul
                    Return _Soundenergy_Z_Filter_Joul
                Case UnitsEnum.Soundexposurelevel_Z_Filter_Decibel
                    Return _Soundexposurelevel_Z_Filter_Decibel
                Case UnitsEnum.Soundexposure_Z_Filter_PascalquadratSekunde
                    Return _Soundexposure_Z_Filter_PascalquadratSekunde

                ' Any value without a case ends here with NotImplementedException rather than
                ' Nothing. This covers both a UnitsEnum member missing from the list above and an
                ' integer cast to UnitsEnum that matches no defined member.
                Case Else
                    Throw New NotImplementedException

            End Select

        End Function

        ''' <summary>
        ''' Each unit gets one shared instance, created by initializers that run in the order they
        ''' are written when the class's shared state is first set up. A derived constructor that
        ''' called GetInstance during this setup would read Nothing for any field declared further
        ''' down.
        ''' </summary>
        Private Shared _Angle_radiant As Angle_radiant = New Angle_radiant
        Private Shared _Angle_Degree As Angle_Degree = New Angle_Degree

        ''' <summary>
        ''' The field types must derive from PhysicalUnit for the Return statements above to hand
        ''' them out as PhysicalUnit. Creating each one runs the protected base constructor.
        ''' </summary>
        Private Shared _Area_Quadratmeter As Area_Quadratmeter = New Area_Quadratmeter
        Private Shared _Area_Quadratkilometer As Area_Quadratkilometer = New Area_Quadratkilometer

        Private Shared _Density_KilogrammproKubikmeter As Density_KilogrammproKubikmeter = New Density_KilogrammproKubikmeter
        Private Shared _Density_GrammproKubikmeter As Density_GrammproKubikmeter = New Density_GrammproKubikmeter

        Private Shared _Direction_radiant As Direction_radiant = New Direction_radiant
        Private Shared _Direction_Degree As Direction_Degree = New Direction_Degree

        Private Shared _Energy_Joule As Energy_Joule = New Energy_Joule
        Private Shared _Energy_Megajoule As Energy_Megajoule = New Energy_Megajoule
        Private Shared _Energy_Kilojoule As Energy_Kilojoule = New Energy_Kilojoule
        Private Shared _Energy_Millijoule As Energy_Millijoule = New Energy_Millijoule

        Private Shared _Energydensity_JouleproKilogramm As Energydensity_JouleproKilogramm = New Energydensity_JouleproKilogramm
        Private Shared _Energydensity_MegaouleproKilogramm As Energydensity_MegaouleproKilogramm = New Energydensity_MegaouleproKilogramm
        Private Shared _Energydensity_KilojouleproKilogramm As Energydensity_KilojouleproKilogramm = New Energydensity_KilojouleproKilogramm
        Private Shared _Energydensity_MillijouleproKilogramm As Energydensity_MillijouleproKilogramm = New Energydensity_MillijouleproKilogramm

        Private Shared _Frequency_Hertz As Frequency_Hertz = New Frequency_Hertz

        ''' <summary>
        ''' The six length units are six independent objects. The prefix each one reports comes from
        ''' its own Unitprefix override, not from its position in this list.
        ''' </summary>
        Private Shared _Length_Meter As Length_Meter = New Length_Meter
        Private Shared _Length_Kilometer As Length_Kilometer = New Length_Kilometer
        Private Shared _Length_Zentimeter As Length_Zentimeter = New Length_Zentimeter
        Private Shared _Length_Millimeter As Length_Millimeter = New Length_Millimeter
        Private Shared _Length_Mikrometer As Length_Mikrometer = New Length_Mikrometer
        Private Shared _Length_Nanometer As Length_Nanometer = New Length_Nanometer

        Private Shared _Loglevel_Decibel As Loglevel_Decibel = New Loglevel_Decibel
        Private Shared _Loglevelbonus_Decibel As Loglevelbonus_Decibel = New Loglevelbonus_Decibel

        Private Shared _Mass_Kilogramm As Mass_Kilogramm = New Mass_Kilogramm
        Private Shared _Mass_Gramm As Mass_Gramm = New Mass_Gramm
        Private Shared _Mass_Milligramm As Mass_Milligramm = New Mass_Milligramm
        Private Shared _Mass_Mikrogramm As Mass_Mikrogramm = New Mass_Mikrogramm

        ''' <summary>
        ''' Number_ and the other members whose names end in an underscore are looked up exactly
        ''' like the others: one field, one case.
        ''' </summary>
        Private Shared _Number_ As Number_ = New Number_

        Private Shared _Orientation_radiant As Orientation_radiant = New Orientation_radiant
        Private Shared _Orientation_Degree As Orientation_Degree = New Orientation_Degree

        Private Shared _Percent_ As Percent_ = New Percent_
        Private Shared _Percent_Gramm As Percent_Gramm = New Percent_Gramm

        Private Shared _Power_Watt As Power_Watt = New Power_Watt
        Private Shared _Power_Kilowatt As Power_Kilowatt = New Power_Kilowatt
        Private Shared _Power_Milliwatt As Power_Milliwatt = New Power_Milliwatt

        Private Shared _Pressure_Pascal As Pressure_Pascal = New Pressure_Pascal
        Private Shared _Pressure_Kilopascal As Pressure_Kilopascal = New Pressure_Kilopascal
        Private Shared _Pressure_Millipascal As Pressure_Millipascal = New Pressure_Millipascal

        Private Shared _RainfallRate_MeterproSekunde As RainfallRate_MillimeterproStunde = New RainfallRate_MillimeterproStunde

        Private Shared _Relativehumidity_ As Relativehumidity_ = New Relativehumidity_
        Private Shared _Relativehumidity_Percent As Relativehumidity_Percent = New Relativehumidity_Percent

        ''' <summary>
        ''' The temperature fields are initialized after all the fields declared above them,
        ''' following the ordering rule noted on the first field.
        ''' </summary>
        Private Shared _Temperature_K As Temperature_K = New Temperature_K
        Private Shared _Temperature_C As Temperature_C = New Temperature_C

        Private Shared _Time_Sekunden As Time_Sekunden = New Time_Sekunden
        Private Shared _Time_Millisekunden As Time_Millisekunden = New Time_Millisekunden
        Private Shared _Time_Mikrosekunden As Time_Mikrosekunden = New Time_Mikrosekunden

        ''' <summary>
        ''' Velocity_MeterproSekunde is the last non-acoustic unit. The acoustic fields after it are
        ''' grouped by filter in the same order as the cases in GetInstance.
        ''' </summary>
        Private Shared _Velocity_MeterproSekunde As Velocity_MeterproSekunde = New Velocity_MeterproSekunde


        '########### Akustische größen A-Filter
        'Schall ; A-Filter
        Private Shared _Soundpowerlevel_A_Filter_Decibel As Soundpowerlevel_A_Filter_Decibel = New Soundpowerlevel_A_Filter_Decibel
        ''' <summary>
        ''' The A-filter block pairs each decibel level with its linear counterpart, following the
        ''' pattern of the cases. These are eight objects distinct from the C- and Z-filter ones,
        ''' even where the symbols might match.
        ''' </summary>
        Private Shared _Soundpower_A_Filter_Watt As Soundpower_A_Filter_Watt = New Soundpower_A_Filter_Watt
        Private Shared _Soundpressureequivalencelevel_A_Filter_Decibel As Soundpressureequivalencelevel_A_Filter_Decibel = New Soundpressureequivalencelevel_A_Filter_Decibel
        Private Shared _Soundpressureequivalence_A_Filter_Pascal As Soundpressureequivalence_A_Filter_Pascal = New Soundpressureequivalence_A_Filter_Pascal
        Private Shared _Soundenergylevel_A_Filter_Decibel As Soundenergylevel_A_Filter_Decibel = New Soundenergylevel_A_Filter_Decibel
        Private Shared _Soundenergy_A_Filter_Joul As Soundenergy_A_Filter_Joul = New Soundenergy_A_Filter_Joul
        Private Shared _Soundexposurelevel_A_Filter_Decibel As Soundexposurelevel_A_Filter_Decibel = New Soundexposurelevel_A_Filter_Decibel
        Private Shared _Soundexposure_A_Filter_PascalquadratSekunde As Soundexposure_A_Filter_PascalquadratSekunde = New Soundexposure_A_Filter_PascalquadratSekunde

        ''' <summary>
        ''' The C-filter block holds the same eight unit kinds as the A block, each as a separate
        ''' instance with its own type, so A and C results never share a reference.
        ''' </summary>
        Private Shared _Soundpowerlevel_C_Filter_Decibel As Soundpowerlevel_C_Filter_Decibel = New Soundpowerlevel_C_Filter_Decibel
        Private Shared _Soundpower_C_Filter_Watt As Soundpower_C_Filter_Watt = New Soundpower_C_Filter_Watt
        Private Shared _Soundpressureequivalencelevel_C_Filter_Decibel As Soundpressureequivalencelevel_C_Filter_Decibel = New Soundpressureequivalencelevel_C_Filter_Decibel
        Private Shared _Soundpressureequivalence_C_Filter_Pascal As Soundpressureequivalence_C_Filter_Pascal = New Soundpressureequivalence_C_Filter_Pascal
        Private Shared _Soundenergylevel_C_Filter_Decibel As Soundenergylevel_C_Filter_Decibel = New Soundenergylevel_C_Filter_Decibel
        Private Shared _Soundenergy_C_Filter_Joul As Soundenergy_C_Filter_Joul = New Soundenergy_C_Filter_Joul
        Private Shared _Soundexposurelevel_C_Filter_Decibel As Soundexposurelevel_C_Filter_Decibel = New Soundexposurelevel_C_Filter_Decibel
        Private Shared _Soundexposure_C_Filter_PascalquadratSekunde As Soundexposure_C_Filter_PascalquadratSekunde = New Soundexposure_C_Filter_PascalquadratSekunde


        ''' <summary>
        ''' The Z-filter block completes the three acoustic groups. These are the last fields
        ''' initialized, so they are also the last to become non-Nothing during shared setup.
        ''' </summary>
        Private Shared _Soundpowerlevel_Z_Filter_Decibel As Soundpowerlevel_Z_Filter_Decibel = New Soundpowerlevel_Z_Filter_Decibel
        Private Shared _Soundpower_Z_Filter_Watt As Soundpower_Z_Filter_Watt = New Soundpower_Z_Filter_Watt
        Private Shared _Soundpressureequivalencelevel_Z_Filter_Decibel As Soundpressureequivalencelevel_Z_Filter_Decibel = New Soundpressureequivalencelevel_Z_Filter_Decibel
        Private Shared _Soundpressureequivalence_Z_Filter_Pascal As Soundpressureequivalence_Z_Filter_Pascal = New Soundpressureequivalence_Z_Filter_Pascal
        Private Shared _Soundenergylevel_Z_Filter_Decibel As Soundenergylevel_Z_Filter_Decibel = New Soundenergylevel_Z_Filter_Decibel
        Private Shared _Soundenergy_Z_Filter_Joul As Soundenergy_Z_Filter_Joul = New Soundenergy_Z_Filter_Joul
        Private Shared _Soundexposurelevel_Z_Filter_Decibel As Soundexposurelevel_Z_Filter_Decibel = New Soundexposurelevel_Z_Filter_Decibel
        Private Shared _Soundexposure_Z_Filter_PascalquadratSekunde As Soundexposure_Z_Filter_PascalquadratSekunde = New Soundexposure_Z_Filter_PascalquadratSekunde


    End Class
End Namespace
