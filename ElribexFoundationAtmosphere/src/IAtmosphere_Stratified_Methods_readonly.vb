' Small read-only interfaces for height-dependent profiles: sound speed c and wind speed v, each
' with its derivative in scalar and array form, plus wind direction, temperature in Celsius and
' Kelvin with its gradient, and humidity. Atmosphere_Stratified_2D_BaseType declares c, v and
' their derivatives with the same signatures.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Public Interface IStratified_Profile_c_readonly
    Function c(ByVal h As Double) As Double
    Function c(ByVal h() As Double) As Double()
    Function dc_dh(ByVal h As Double) As Double
    Function dc_dh(ByVal h() As Double) As Double()
End Interface

Public Interface IStratified_Profile_v_readonly
    Function v(ByVal h As Double) As Double
    Function v(ByVal h() As Double) As Double()
    Function dv_dh(ByVal h As Double) As Double
    Function dv_dh(ByVal h() As Double) As Double()
End Interface

Public Interface IStratified_Profile_v_dir_readonly
    Function v_dir(ByVal h As Double) As Double
End Interface

Public Interface IStratified_Profile_T_readonly

    Function T_in_C(ByVal h As Double) As Double
    Function T_in_K(ByVal h As Double) As Double
    Function dT_dh(ByVal h As Double) As Double
End Interface

Public Interface IStratified_Profile_humidity_readonly
    Function humidity(ByVal h As Double) As Double
End Interface
