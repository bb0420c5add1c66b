Imports System.Math
''' <summary>
''' Adds overloads that take an array of heights, the linear and logarithmic coefficients, and deep
''' copying.
''' </summary>
Public Interface IAtmosphere_Stratified_Profile_BaseType
    Inherits IAtmosphere_Stratified_Profile, Elribex.Foundation.Basics.IDeepCloneAndDeepCopy

    ''' <summary>
    ''' The element in the profile array at the given associated height index and value.
    ''' </summary>
    ''' <param name="h">The heigth index of the profile.</param>
    Overloads Function val(ByVal h() As Double) As Double()

    ''' <summary>
    ''' The element in the profile array at the given associated height index.
    ''' </summary>
    ''' <param name="h">The heigth index of the profile.</param>
    Overloads Function dval_dh(ByVal h() As Double) As Double()

    ''' <summary>
    ''' Der lineare Koeffizient von Temperature und Windgeschwindigkeit im Harmonoise-Model
    ''' </summary>
    ''' <remarks></remarks>
    Function linear_term() As Double

    ''' <summary>
    ''' The logarithmic counterpart of linear_term.
    ''' </summary>
    Function logarithmic_term() As Double

End Interface
