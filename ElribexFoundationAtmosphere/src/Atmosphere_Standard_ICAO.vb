Imports Elribex.Foundation.Basics.PhysicalQuantities

''' <summary>
''' Sea-level values and the values at the 11 km layer boundary of the ICAO standard atmosphere,
''' as used by Atmosphere_Stratified_ICAO (temperature falls 0.0065 K/m from 288.16 K).
''' </summary>
Public Module Atmosphere_Standard_ICAO

    ''' <summary>Kelvin at 11000 m: 288.16 - 0.0065 * 11000.</summary>
    Public Const Temperature11km As Double = 216.66
    ''' <summary>Pascal at 11000 m: 101325 * (216.66 / 288.16)^5.2561.</summary>
    Public Const Pressure11km As Double = 22632.0
    ''' <summary>kg/m³ at 11000 m: 1.225 * (216.66 / 288.16)^4.2561.</summary>
    Public Const Density11km As Double = 0.36391
    ''' <summary>m/s at 11000 m: 340.429 * Sqrt(216.66 / 288.16).</summary>
    Public Const SoundVelocity11km As Double = 295.188

    Friend ReadOnly _standardTemperature As IPhysicalQuantityOfDouble_Temperature_readonly = New PhysicalQuantityOfDouble_Temperature_readonly(288.16)
    Friend ReadOnly _standardPressure As IPhysicalQuantityOfDouble_Pressure_readonly = New PhysicalQuantityOfDouble_Pressure_readonly(101325.0)
    Friend ReadOnly _standardSoundspeed As IPhysicalQuantityOfDouble_Velocity_readonly = New PhysicalQuantityOfDouble_Velocity_readonly(340.429)
    Public ReadOnly DefaultDensity As IPhysicalQuantityOfDouble_Density_readonly = New PhysicalQuantityOfDouble_Density_readonly(1.225)

End Module
