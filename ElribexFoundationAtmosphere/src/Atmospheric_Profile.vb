' Implements height profiles for stratified atmospheres. The log-linear profile evaluates an
' offset plus a linear term and a logarithmic term in height, gives their first derivative, and
' copies itself through its four coefficients. The Legendre profile holds measured samples, fit
' ranges and coefficients, and deep-copies them into fresh arrays. Both use the same copy pattern:
' Clone calls DeepCopy, and the Object form of DeepCopyInPlace checks the type before delegating
' to the typed form.
Imports Elribex.Foundation.Basics
Public Class Atmosphere_Stratified_Profile_LogLin
    Inherits Atmosphere_Stratified_Profile_BaseType
    Implements IAtmosphere_Stratified_Profile_LogLin
    Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_LogLin)

    ''' <summary>
    ''' Writes the backing fields of the auto-properties directly with no checks, so H0 = 0 or h at
    ''' or below -H0 only show up later as infinite or NaN results from val.
    ''' </summary>
    Sub New(ByVal ioffset As Double, ByVal ih0 As Double, ByVal ilinfac As Double, ByVal ilogfac As Double)
        _OffSet = ioffset
        _H0 = ih0
        _LinFac = ilinfac
        _LogFac = ilogfac
    End Sub

    Public Overrides Function val(ByVal h As Double) As Double
        ' At h = 0 the logarithm is ln 1 = 0 and the result is OffSet. Example: OffSet 340, LinFac
        ' 0.1, LogFac 2, H0 1 and h 1 give 340 + 0.1 + 2·ln 2 ≈ 341.49. For positive H0 the
        ' argument reaches zero at h = -H0, where Math.Log returns negative infinity; below that
        ' it returns NaN.
        Return _OffSet + _LinFac * h + _LogFac * Math.Log(h / _H0 + 1)
    End Function
    Public Overrides Function dval_dh(ByVal h As Double) As Double
        ' Analytic derivative of val: LogFac/(h/H0+1)·(1/H0) equals LogFac/(h+H0). With the
        ' numbers above, 0.1 + 2/2·1 gives 1.1.
        Return _LinFac + _LogFac / (h / _H0 + 1) * (1 / _H0)
    End Function

    Public Overrides Function val(ByVal h() As Double) As Double()
        ' n is the upper bound, so g has as many elements as h; an empty h gives n = -1 and an
        ' empty result, and a Nothing h throws at h.Length.
        Dim n As Integer = h.Length - 1
        Dim g(n) As Double
        For i As Integer = 0 To n
            ' Every element goes through the scalar overload, so the array and scalar forms give
            ' the same values.
            g(i) = val(h(i))
        Next
        Return g
    End Function
    Public Overrides Function dval_dh(ByVal h() As Double) As Double()
        Dim n As Integer = h.Length - 1
        Dim g(n) As Double
        For i As Integer = 0 To n
            g(i) = dval_dh(h(i))
        Next
        Return g
    End Function

    Public Overrides Function linear_term() As Double
        Return _LinFac
    End Function

    Public Overrides Function logarithmic_term() As Double
        Return _LogFac
    End Function

    Public Overrides Function Clone() As Object
        Return DeepCopy()
    End Function

    Public Function DeepCopy() As Atmosphere_Stratified_Profile_LogLin Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_LogLin).DeepCopy
        ' Builds the copy from the four property values, so nothing is shared with the source.
        Return New Atmosphere_Stratified_Profile_LogLin(OffSet, H0, LinFac, LogFac)
    End Function

    Public Overrides Sub DeepCopyInPlace(ByVal target As Object)
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Profile_LogLin Then
            DeepCopyInPlace(CType(target, Atmosphere_Stratified_Profile_LogLin))
        Else
            ' Nothing targets and targets of any other type both end here.
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub
    Public Overloads Sub DeepCopyInPlace(ByVal target As Atmosphere_Stratified_Profile_LogLin) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_LogLin).DeepCopyInPlace
        ' A Nothing target is ignored without an error, unlike in the Object overload.
        If (target IsNot Nothing) Then
            target.OffSet = Me.OffSet
            target.H0 = Me.H0
            target.LinFac = Me.LinFac
            target.LogFac = Me.LogFac
        End If
    End Sub

    ''' <summary>
    ''' Physikalische Höhe mit c0=u0(h), OffSet = c0(h=0), LinFac = (c0'(h=0)/c0(h=0)) H0, (LogFac c0(h=0))/(c0(h=0)-c0'(h=0) H0)
    ''' Druckhöhe : OffSet = p0, LinFac = (gamma/p0) H0, LogFac= (gamma/p0)(1-1/q)
    ''' </summary>
    Public Property OffSet As Double Implements IAtmosphere_Stratified_Profile_LogLin.OffSet
    ''' <summary>
    ''' Referenzhöhe
    ''' </summary>
    Public Property H0 As Double Implements IAtmosphere_Stratified_Profile_LogLin.H0
    ''' <summary>
    ''' Vorfaktor von h
    ''' </summary>
    Public Property LinFac As Double Implements IAtmosphere_Stratified_Profile_LogLin.LinFac
    ''' <summary>
    ''' Vorfaktor von ln(h/h0)
    ''' </summary>
    Public Property LogFac As Double Implements IAtmosphere_Stratified_Profile_LogLin.LogFac
End Class

Public Class Atmosphere_Stratified_Profile_Legendre
    Inherits Atmosphere_Stratified_Profile_BaseType
    Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Legendre)

    ''' <summary>
    ''' The only constructor copies an existing instance through DeepCopyInPlace; a Nothing source
    ''' raises ArgumentNullException.
    ''' </summary>
    Sub New(ByVal sourceProfile As Atmosphere_Stratified_Profile_Legendre)
        If sourceProfile IsNot Nothing Then
            sourceProfile.DeepCopyInPlace(Me)
        Else
            Throw New ArgumentNullException
        End If
    End Sub
    ''' <summary>
    ''' A value type, so assigning an element copies all three fields.
    ''' </summary>
    Public Structure ProfileSample
        Public Height As Double
        Public Value As Double
        Public Sigma As Double
    End Structure
    ''' <summary>
    ''' Plain public fields with no validation; this class does not tie SampleCount to
    ''' Profile.Length.
    ''' </summary>
    Public SampleCount As Integer
    Public SampleMinX As Double
    Public SampleMaxX As Double
    Public SampleMinY As Double
    Public SampleMaxY As Double
    Public Profile() As ProfileSample
    ''' <summary>
    ''' Ordnung der Legendremodellierung
    ''' </summary>
    Public LegendreOrder As Integer
    ''' <summary>
    ''' Gültigkeitsbereich der Legendremodellierung (minimale Höhe)
    ''' </summary>
    Public LegendreStartRange As Double
    ''' <summary>
    ''' Gültigkeitsbereich der Legendremodellierung (maximale Höhe)
    ''' </summary>
    Public LegendreEndRange As Double
    ''' <summary>
    ''' Parameter der Modellierung
    ''' </summary>
    Public cLgendre() As Double


    Public Overrides Function val(ByVal h As Double) As Double
        Throw ExceptionThrower.ForcedException("not implemented")
    End Function

    Public Overrides Function dval_dh(ByVal h As Double) As Double
        Throw New NotImplementedException
    End Function

    Public Overrides Function val(ByVal h() As Double) As Double()
        Throw New NotImplementedException
    End Function

    Public Overrides Function dval_dh(ByVal h() As Double) As Double()
        Throw New NotImplementedException
    End Function

    Public Overrides Function linear_term() As Double
        Throw New NotImplementedException
    End Function

    Public Overrides Function logarithmic_term() As Double
        Throw New NotImplementedException
    End Function

    Public Overrides Function Clone() As Object
        Return DeepCopy()
    End Function

    Public Function DeepCopy() As Atmosphere_Stratified_Profile_Legendre Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Legendre).DeepCopy
        ' Goes through the copy constructor, which fills the new instance by calling
        ' DeepCopyInPlace on it.
        Return New Atmosphere_Stratified_Profile_Legendre(Me)
    End Function

    Public Overrides Sub DeepCopyInPlace(ByVal target As Object)
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Profile_Legendre Then
            DeepCopyInPlace(CType(target, Atmosphere_Stratified_Profile_Legendre))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub
    Public Overloads Sub DeepCopyInPlace(ByVal target As Atmosphere_Stratified_Profile_Legendre) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Profile_Legendre).DeepCopyInPlace
        If (target IsNot Nothing) Then
            target.SampleCount = Me.SampleCount
            target.SampleMinX = Me.SampleMinX
            target.SampleMaxX = Me.SampleMaxX
            target.SampleMinY = Me.SampleMinY
            target.SampleMaxY = Me.SampleMaxY
            target.LegendreOrder = Me.LegendreOrder
            target.LegendreStartRange = Me.LegendreStartRange
            target.LegendreEndRange = Me.LegendreEndRange
            ' Arrays are rebuilt element by element, so source and target never share an array,
            ' and because ProfileSample is a structure each assignment copies the values. If a
            ' source array is Nothing or empty, the target keeps whatever array it already had.
            If Me.Profile IsNot Nothing AndAlso Me.Profile.Count > 0 Then
                target.Profile = New ProfileSample(Me.Profile.Count - 1) {}
                For i As Integer = 0 To Me.Profile.Count - 1
                    target.Profile(i) = Me.Profile(i)
                Next
            End If
            If Me.cLgendre IsNot Nothing AndAlso Me.cLgendre.Count > 0 Then
                target.cLgendre = New Double(Me.cLgendre.Count - 1) {}
                For i As Integer = 0 To Me.cLgendre.Count - 1
                    target.cLgendre(i) = Me.cLgendre(i)
                Next
            End If
        Else
            ' Unlike the log-linear profile, a Nothing target here raises an exception.
            Throw ExceptionThrower.ForcedException("")
        End If
    End Sub


End Class
