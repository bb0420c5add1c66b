Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities.Units

    ''' <summary>
    ''' DefaultAndBase is 0, so an unset field means the base unit, and the Angle class treats it
    ''' like the base unit in every conversion. The numbers are implicit, so inserting a member
    ''' shifts every later value, for example Angle_Degree = 2.
    ''' </summary>
    Public Enum UnitsEnum
        DefaultAndBase
        ''' <summary>
        ''' Angle_radiant and Angle_Degree are the only members named for Angle. The radiant and
        ''' Degree members of Direction (7, 8) and Orientation (31, 32) are separate values, so they
        ''' never compare equal to an Angle member.
        ''' </summary>
        Angle_radiant
        Angle_Degree
        ''' <summary>
        ''' The Area members, 3 and 4, have no counterpart in UnitLists, so a name-based lookup into
        ''' UnitLists finds nothing for them.
        ''' </summary>
        Area_Quadratmeter
        Area_Quadratkilometer
        Density_KilogrammproKubikmeter
        Density_GrammproKubikmeter
        Direction_radiant
        Direction_Degree
        Energy_Joule
        Energy_Megajoule
        Energy_Kilojoule
        Energy_Millijoule
        Energydensity_JouleproKilogramm
        Energydensity_MegaouleproKilogramm
        Energydensity_KilojouleproKilogramm
        Energydensity_MillijouleproKilogramm
        Frequency_Hertz
        ''' <summary>
        ''' Members that share a prefix before the first underscore belong to one quantity and stay
        ''' together. The first of each group is the one UnitLists also has: Length_Meter is 18, and
        ''' Length_Kilometer through Length_Nanometer are 19 to 23.
        ''' </summary>
        Length_Meter
        Length_Kilometer
        Length_Zentimeter
        Length_Millimeter
        Length_Mikrometer
        Length_Nanometer
        Loglevel_Decibel
        Loglevelbonus_Decibel
        Mass_Kilogramm
        Mass_Gramm
        Mass_Milligramm
        Mass_Mikrogramm
        Number_
        Orientation_radiant
        Orientation_Degree
        Percent_
        Percent_Gramm
        Power_Watt
        Power_Kilowatt
        Power_Milliwatt
        Pressure_Pascal
        Pressure_Kilopascal
        Pressure_Millipascal
        RainfallRate_MeterproSekunde
        Relativehumidity_
        Relativehumidity_Percent
        Temperature_K
        Temperature_C
        Time_Sekunden
        Time_Millisekunden
        Time_Mikrosekunden
        Velocity_MeterproSekunde
        ''' <summary>
        ''' The 24 sound members, 50 to 73, come last, eight per filter A, C and Z. Appending a
        ''' member after 73 leaves every existing value unchanged, unlike inserting one earlier.
        ''' </summary>
        Soundpowerlevel_A_Filter_Decibel
        Soundpower_A_Filter_Watt
        Soundpressureequivalencelevel_A_Filter_Decibel
        Soundpressureequivalence_A_Filter_Pascal
        Soundenergylevel_A_Filter_Decibel
        Soundenergy_A_Filter_Joul
        Soundexposurelevel_A_Filter_Decibel
        Soundexposure_A_Filter_PascalquadratSekunde
        Soundpowerlevel_C_Filter_Decibel
        Soundpower_C_Filter_Watt
        Soundpressureequivalencelevel_C_Filter_Decibel
        Soundpressureequivalence_C_Filter_Pascal
        Soundenergylevel_C_Filter_Decibel
        Soundenergy_C_Filter_Joul
        Soundexposurelevel_C_Filter_Decibel
        Soundexposure_C_Filter_PascalquadratSekunde
        Soundpowerlevel_Z_Filter_Decibel
        Soundpower_Z_Filter_Watt
        Soundpressureequivalencelevel_Z_Filter_Decibel
        Soundpressureequivalence_Z_Filter_Pascal
        Soundenergylevel_Z_Filter_Decibel
        Soundenergy_Z_Filter_Joul
        Soundexposurelevel_Z_Filter_Decibel
        ''' <summary>
        ''' This is the highest value, 73; its namesake in UnitLists is 43.
        ''' </summary>
        Soundexposure_Z_Filter_PascalquadratSekunde
    End Enum

End Namespace
