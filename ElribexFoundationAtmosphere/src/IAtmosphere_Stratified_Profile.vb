''' <summary>
''' Profile of one quantity over height: val gives the value at height h and dval_dh its derivative
''' with respect to h.
''' </summary>
Public Interface IAtmosphere_Stratified_Profile
    ''' <summary>
    ''' The value of the value-profile is grid[index].
    ''' </summary>
    ''' <param name="h">The heigth index of the profile.</param>
    ''' <value>The element in the profile array at the given associated height index and value.</value>
    ''' <returns>The element in the profile array at the given associated height index.</returns>
    Function val(ByVal h As Double) As Double

    ''' <summary>
    ''' The value of the value-profile is grid[index].
    ''' </summary>
    ''' <param name="h">The heigth index of the profile.</param>
    ''' <returns>The element in the profile array at the given associated height index.</returns>
    Function dval_dh(ByVal h As Double) As Double
End Interface
