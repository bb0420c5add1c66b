Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' Box-shaped relative uncertainty given by a lower and an upper delta; both bounds are stored as
''' given, with no check that min lies below max.
''' </summary>
Public Class RelativeUncertaintyBox : Inherits RelativeUncertaintyBase : Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyBox)

    Public Property DeltaRangeMin As Double
    Public Property DeltaRangeMax As Double

    Sub New(ByVal inDeltaRangeMin As Double, ByVal inDeltaRangeMax As Double)
        Me.DeltaRangeMin = inDeltaRangeMin
        Me.DeltaRangeMax = inDeltaRangeMax
    End Sub

    ''' <summary>
    ''' Object overload: a Nothing or differently typed target throws, unlike the typed overload,
    ''' which ignores Nothing.
    ''' </summary>
    Public Overrides Sub DeepCopyInPlace(ByVal target As Object)
        If Not target Is Nothing AndAlso TypeOf target Is RelativeUncertaintyBox Then
            ' The cast makes overload resolution pick the typed DeepCopyInPlace rather than
            ' recursing into this one.
            Me.DeepCopyInPlace(CType(target, RelativeUncertaintyBox))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub

    Public Overloads Function DeepCopy() As RelativeUncertaintyBox Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyBox).DeepCopy
        ' Both bounds are Doubles, so the new box shares nothing with this one.
        Return New RelativeUncertaintyBox(DeltaRangeMin, DeltaRangeMax)
    End Function

    Public Overloads Sub DeepCopyInPlace(ByVal target As RelativeUncertaintyBox) Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyBox).DeepCopyInPlace
        If Not target Is Nothing Then
            'Wichtig: Übernahme ohne referenzen auf das gleiche!
            'keine selbstständige Komponente, kein IDeepClone gefordert
            target.DeltaRangeMax = Me.DeltaRangeMax
            target.DeltaRangeMin = Me.DeltaRangeMin
        End If
    End Sub

    Public Overrides Function Clone() As Object Implements ICloneable.Clone
        ' Returns a fresh box through DeepCopy, typed as Object.
        Return DeepCopy()
    End Function

End Class


#Region "Gauss"

''' <summary>
''' Gaussian relative uncertainty described by a single value, Sigma, stored as given without range
''' checks.
''' </summary>
Public Class RelativeUncertaintyGauss : Inherits RelativeUncertaintyBase : Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyGauss)

    Public Property Sigma As Double

    Sub New(inSigma As Double)
        ' Writes the auto-property's backing field directly, with the same effect as assigning
        ' Sigma.
        _Sigma = inSigma
    End Sub

    Public Overrides Sub DeepCopyInPlace(ByVal target As Object)
        If Not target Is Nothing AndAlso TypeOf target Is RelativeUncertaintyGauss Then
            ' As in the box class, the cast selects the typed overload.
            DeepCopyInPlace(CType(target, RelativeUncertaintyGauss))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub


    Public Overloads Function DeepCopy() As RelativeUncertaintyGauss Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyGauss).DeepCopy
        Return New RelativeUncertaintyGauss(Sigma)
    End Function

    Public Overloads Sub DeepCopyInPlace(ByVal target As RelativeUncertaintyGauss) Implements IDeepCloneAndDeepCopy(Of RelativeUncertaintyGauss).DeepCopyInPlace
        ' A Nothing target is ignored silently.
        If Not target Is Nothing Then
            'Wichtig: Übernahme ohne referenzen auf das gleiche!
            'keine selbstständige Komponente, kein IDeepClone gefordert
            target.Sigma = Sigma
        End If
    End Sub

    Public Overrides Function Clone() As Object Implements ICloneable.Clone
        Return DeepCopy()
    End Function

End Class

#End Region       'Gauss
