''' <summary>
''' Temperature at height h in Celsius or Kelvin, with its vertical gradient.
''' </summary>
Public Interface IStratified_Profile_T

    Function T_in_C(h As Double) As Double
    Function T_in_K(h As Double) As Double
    Function dT_dh(h As Double) As Double
End Interface
