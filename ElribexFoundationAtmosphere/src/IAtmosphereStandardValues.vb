''' <summary>
''' Standard reference values an atmosphere reports: temperature, pressure, air density and
''' humidity.
''' </summary>
Public Interface IAtmosphereStandardValues
    ReadOnly Property StandardTemperature As Double
    ReadOnly Property StandardPressure As Double
    ReadOnly Property StandardAirDensity As Double
    ReadOnly Property StandardHumidity As Double
End Interface
