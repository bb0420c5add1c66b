''' <summary>
''' Holds an X and a Y value, each a double-valued physical quantity, as a pair that owns its
''' values. Every way in copies: the constructor deep-copies supplied values, DeepCopy goes through
''' that constructor, and DeepCopyInPlace writes fresh copies into another pair. The untyped
''' overloads cast the target, hand off to the typed one, and throw when the target cannot be used.
''' </summary>
Public Class ObservablePair(Of Tx As {New, PhysicalQuantities.PhysicalQuantity},
                               Ty As {New, PhysicalQuantities.PhysicalQuantity})
    Implements IDeepCloneAndDeepCopy(Of ObservablePair(Of Tx, Ty))

#Region "Eigenschaften"

    ''' <summary>
    ''' X der Koordinate
    ''' </summary>
    Private _X As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Tx) = PhysicalQuantities.PhysicalQuantityOfDouble(Of Tx).GetInstance

    ''' <summary>
    ''' Y Koordinate
    ''' </summary>
    Private _Y As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Ty) = PhysicalQuantities.PhysicalQuantityOfDouble(Of Ty).GetInstance

#End Region

#Region "Konstruktoren"

    Public Sub New(Optional x As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Tx) = Nothing,
                   Optional y As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Ty) = Nothing)

        ' Copied so the pair does not share the caller's object; an omitted argument keeps the
        ' default instance from the field initializer.
        If (x IsNot Nothing) Then _X = x.DeepCopy
        If (y IsNot Nothing) Then _Y = y.DeepCopy

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' X-Koordinate = Map-Koordinate
    ''' </summary>
    Public ReadOnly Property X As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Tx)
        Get
            Return _X
        End Get
    End Property

    ''' <summary>
    '''  Y-Koordinate = Map-Koordinate 
    ''' </summary>
    Public ReadOnly Property Y As PhysicalQuantities.IPhysicalQuantityOfDouble(Of Ty)
        Get
            Return _Y
        End Get
    End Property

#End Region

#Region "Sub-New"

    Protected Overridable Sub DeepCopyInPlace(target As Object)
        If target IsNot Nothing AndAlso TypeOf target Is ObservablePair(Of Tx, Ty) Then
            ' The cast makes overload resolution pick the typed DeepCopyInPlace, so this call does
            ' not recurse.
            DeepCopyInPlace(DirectCast(target, ObservablePair(Of Tx, Ty)))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Produziert eine Kopie
    ''' </summary>
    Public Function DeepCopy() As ObservablePair(Of Tx, Ty) Implements IDeepCloneable(Of ObservablePair(Of Tx, Ty)).DeepCopy
        ' X and Y are deep-copied again by the constructor, so the new pair shares no value
        ' objects with this one.
        Return New ObservablePair(Of Tx, Ty)(X, Y)
    End Function

    ''' <summary>
    ''' Alle Inhalte -> Target
    ''' </summary>
    Public Sub DeepCopyInPlace(target As ObservablePair(Of Tx, Ty)) Implements IDeepCloneAndDeepCopy(Of ObservablePair(Of Tx, Ty)).DeepCopyInPlace
        ' A Nothing target is ignored silently here, unlike in the untyped overloads.
        If target IsNot Nothing Then
            target._X = _X.DeepCopy
            target._Y = _Y.DeepCopy
        End If
    End Sub

    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' DirectCast throws for a non-matching type; a Nothing target passes the cast and reaches
        ' the Throw below.
        Dim typedTarget As ObservablePair(Of Tx, Ty) = DirectCast(target, ObservablePair(Of Tx, Ty))
        If typedTarget IsNot Nothing Then
            DeepCopyInPlace(typedTarget)
        Else
            Throw New Exception()
        End If
    End Sub

#End Region

#Region "Clone"


    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        Return DeepCopy()
    End Function

#End Region

End Class
