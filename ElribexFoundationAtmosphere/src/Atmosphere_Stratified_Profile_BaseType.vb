' Defines the abstract contract for a height-dependent value: the value, its derivative, array
' forms of both, linear and logarithmic coefficients, and copying. It also gives a constant
' implementation. The constant profile returns the same value at every height and zero for the
' slope and for both coefficients. It never reads the height, so any input, NaN included, gives
' the same answer. Its copies are separate objects that hold only that value.
Option Explicit On
Option Strict On


Imports Elribex.Foundation.Basics

''' <summary>
''' Generic height dependent profile for any purpose
''' </summary>
Public MustInherit Class Atmosphere_Stratified_Profile_BaseType
    Implements IAtmosphere_Stratified_Profile_BaseType_readonly

    Public MustOverride Function val(h As Double) As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.val
    Public MustOverride Function dval_dh(h As Double) As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.dval_dh
    Public MustOverride Function val(h As Double()) As Double() Implements IAtmosphere_Stratified_Profile_BaseType_readonly.val
    Public MustOverride Function dval_dh(h As Double()) As Double() Implements IAtmosphere_Stratified_Profile_BaseType_readonly.dval_dh

    Public MustOverride Function linear_term() As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.linear_term
    Public MustOverride Function logarithmic_term() As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.logarithmic_term

    Public MustOverride Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
    Public MustOverride Function Clone() As Object Implements ICloneable.Clone


    ''' <summary>
    ''' Protected, so only subclasses can create instances.
    ''' </summary>
    Protected Sub New()
    End Sub

End Class

Public Class Atmosphere_Stratified_Profile_Const
    Inherits Atmosphere_Stratified_Profile_BaseType
    Implements IAtmosphere_Stratified_Profile_Const, IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Const), IAtmosphere_Stratified_Profile_BaseType_readonly

    ''' <summary>
    ''' The only state; DeepCopy and DeepCopyInPlace copy just this value.
    ''' </summary>
    Public Property constval As Double Implements IAtmosphere_Stratified_Profile_Const.constval

    Public Sub New(ival As Double)
        constval = ival
    End Sub

    Public Overrides Function val(h As Double) As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.val
        Return constval
    End Function

    Public Overrides Function dval_dh(h As Double) As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.dval_dh
        Return 0
    End Function

    ''' <summary>
    ''' The result has the same length as h; an empty array gives an empty result, since res(-1) has
    ''' no elements.
    ''' </summary>
    Public Overrides Function val(h As Double()) As Double() Implements IAtmosphere_Stratified_Profile_BaseType_readonly.val
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = constval
        Next
        Return res
    End Function

    Public Overrides Function dval_dh(h As Double()) As Double() Implements IAtmosphere_Stratified_Profile_BaseType_readonly.dval_dh
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = 0
        Next
        Return res
    End Function

    ''' <summary>
    ''' A constant has no height dependence, so both the linear and the logarithmic coefficient are
    ''' zero.
    ''' </summary>
    Public Overrides Function linear_term() As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.linear_term
        Return 0
    End Function

    Public Overrides Function logarithmic_term() As Double Implements IAtmosphere_Stratified_Profile_BaseType_readonly.logarithmic_term
        Return 0
    End Function

    ''' <summary>
    ''' Clone goes through DeepCopy, so the clone is a new instance with the same constval.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Return DeepCopy()
    End Function

    Public Overloads Function DeepCopy() As Atmosphere_Stratified_Profile_Const Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Const).DeepCopy
        Return New Atmosphere_Stratified_Profile_Const(constval)
    End Function

    Public Overrides Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' Nothing or any other type throws here, while the typed overload below quietly ignores
        ' Nothing, so the two entry points react differently to a missing target.
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Profile_Const Then DeepCopyInPlace(CType(target, Atmosphere_Stratified_Profile_Const)) Else Throw ExceptionThrower.ForcedException(Nothing)
    End Sub
    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_Profile_Const) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Const).DeepCopyInPlace
        ' A Nothing target is ignored rather than raising an error.
        If target Is Nothing Then Exit Sub
        target.constval = constval
    End Sub
End Class
