' Declares the profile contract: a value and a derivative at one height, plus array forms, the
' linear and logarithmic coefficients, and deep copying.
Imports Elribex.Foundation.Basics


Public Interface IAtmosphere_Stratified_Profile_readonly
    Function val(ByVal h As Double) As Double
    Function dval_dh(ByVal h As Double) As Double
End Interface

Public Interface IAtmosphere_Stratified_Profile_BaseType_readonly
    Inherits IAtmosphere_Stratified_Profile_readonly, IDeepCloneAndDeepCopy

    Overloads Function val(ByVal h() As Double) As Double()
    Overloads Function dval_dh(ByVal h() As Double) As Double()
    Function linear_term() As Double
    Function logarithmic_term() As Double
End Interface
