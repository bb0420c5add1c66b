' Read-only contract that exposes standard reference temperature, pressure, air density and
' relative humidity as unit-carrying quantities.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Public Interface IAtmosphereStandardValues_readonly

    ReadOnly Property StandardTemperature As IPhysicalQuantityOfDouble_Temperature_readonly
    ReadOnly Property StandardPressure As IPhysicalQuantityOfDouble_Pressure_readonly
    ReadOnly Property StandardAirDensity As IPhysicalQuantityOfDouble_Density_readonly
    ReadOnly Property StandardHumidity As IPhysicalQuantityOfDouble_RelativeHumidity_readonly

End Interface
