''' <summary>
''' Humidity profile that gives the humidity at height h.
''' </summary>
Public Interface IStratified_Profile_humidity

    Function humidity(h As Double) As Double


End Interface
