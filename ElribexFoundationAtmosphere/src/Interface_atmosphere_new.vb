''' <summary>
''' Height profiles for sound speed, wind speed and wind direction. The speed profiles give values
''' and vertical derivatives, each for a single height or an array of heights.
''' </summary>
Public Interface IStratified_Profile_c
    Function c(h As Double) As Double
    Function c(h As Double()) As Double()
    Function dc_dh(h As Double) As Double
    Function dc_dh(h As Double()) As Double()
End Interface

Public Interface IStratified_Profile_v
    Function v(h As Double) As Double
    Function v(h() As Double) As Double()
    Function dv_dh(h As Double) As Double
    Function dv_dh(h() As Double) As Double()
End Interface

Public Interface IStratified_Profile_v_dir
    Function v_dir(h As Double) As Double
End Interface
