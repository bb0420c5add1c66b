Option Explicit On
Option Strict On
Option Infer On


Namespace PhysicalQuantities.Units
    ''' <summary>
    ''' The names match UnitsEnum members, but the numbers differ: Angle_radiant is 0 here and 1 in
    ''' UnitsEnum. Map between the two by name, never by number. Inserting a member renumbers
    ''' everything after it.
    ''' </summary>
    Public Enum UnitLists
        ''' <summary>
        ''' Each member is the first-listed unit of its quantity in UnitsEnum, in the same quantity
        ''' order, but Area has no member, so a name lookup for Area_Quadratmeter finds nothing
        ''' here.
        ''' </summary>
        Angle_radiant
        Density_KilogrammproKubikmeter
        Direction_radiant
        Energy_Joule
        Energydensity_JouleproKilogramm
        Frequency_Hertz
        ''' <summary>
        ''' Length_Meter is 6 here and 18 in UnitsEnum; the twelve extra UnitsEnum members before it
        ''' are DefaultAndBase, both Area units and the non-first units of Angle, Density,
        ''' Direction, Energy and Energydensity.
        ''' </summary>
        Length_Meter
        Loglevel_Decibel
        Loglevelbonus_Decibel
        Mass_Kilogramm
        Number_
        Orientation_radiant
        Percent_
        Power_Watt
        Pressure_Pascal
        RainfallRate_MeterproSekunde
        Relativehumidity_
        Temperature_K
        Time_Sekunden
        Velocity_MeterproSekunde
        ''' <summary>
        ''' The 24 sound members form three blocks of eight, for filters A, C and Z, in the same
        ''' order. UnitsEnum lists them the same way, so each is 30 lower here than there, for
        ''' example 20 against 50.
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
        Soundexposure_Z_Filter_PascalquadratSekunde
    End Enum

End Namespace
