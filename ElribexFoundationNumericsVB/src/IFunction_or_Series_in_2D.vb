''' <summary>
''' Lets callers check at run time which types the abscissa and ordinate use before reading
''' values through the typed interfaces.
''' </summary>
Public Interface IFunction_or_Series_in_2D_readonly

    ''' <summary>
    ''' Return the type of the abscissa of the function or series
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function TypeOfAbscissa() As System.Type

    ''' <summary>
    ''' Return the type of the ordinate of the function or series
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function TypeOfOrdinate() As System.Type

End Interface

''' <summary>
''' Adds the type of the third coordinate.
''' </summary>
Public Interface IFunction_or_Series_in_3D_readonly
    Inherits IFunction_or_Series_in_2D_readonly

    ''' <summary>
    ''' Return the type of the applicate of the function or series
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function TypeOfApplicate() As System.Type

End Interface
