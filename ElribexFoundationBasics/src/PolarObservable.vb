' Pairs a number quantity with an angle quantity, each held in a read-only field created with the
' instance. Copying therefore always writes into the existing field objects through their
' DeepCopyInPlace and never swaps references. The constructor, DeepCopy and Clone all go this way:
' DeepCopy builds a new instance from this one's quantities, and Clone returns DeepCopy.
Imports Elribex.Foundation.Basics.PhysicalQuantities
#Disable Warning BC42105 ' Kann keine Rückgabe erstellen, da die Funktion nicht alle Codepfade zurückgibt
#Disable Warning BC42105 ' Kann keine Rückgabe erstellen, da die Funktion nicht alle Codepfade zurückgibt
Public Class PolarObservable
    Implements IDeepCloneAndDeepCopy(Of PolarObservable), ICloneable
    ''' <summary>
    ''' Starts at 0 with an unbounded range. The field object is never replaced, only written into.
    ''' </summary>
    Private ReadOnly _value As New PhysicalQuantityOfDoublePresentation_Number("Value", 0.0, Double.NegativeInfinity, Double.PositiveInfinity, 1.0)
    ReadOnly Property Value As PhysicalQuantityOfDoublePresentation_Number
        Get
            Return _value
        End Get
    End Property
    Private ReadOnly _phase As New PhysicalQuantityOfDoublePresentation_Angle("Phase", 0.0, Double.NegativeInfinity, Double.PositiveInfinity, 1.0)
    ReadOnly Property Phase As PhysicalQuantityOfDoublePresentation_Angle
        Get
            Return _phase
        End Get
    End Property
    ''' <summary>
    ''' Omitted arguments keep the defaults. Given ones call their own DeepCopyInPlace with this
    ''' instance's fields as target.
    ''' </summary>
    Public Sub New(Optional ByVal value As PhysicalQuantityOfDoublePresentation_Number = Nothing, Optional ByVal phase As PhysicalQuantityOfDoublePresentation_Angle = Nothing)
        If Not value Is Nothing Then value.DeepCopyInPlace(Me._value)
        If Not phase Is Nothing Then phase.DeepCopyInPlace(Me._phase)
    End Sub

    ''' <summary>
    ''' A target that is Nothing or not a PolarObservable throws; otherwise the call goes to the
    ''' typed overload.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As Object)
        If Not target Is Nothing AndAlso TypeOf target Is PolarObservable Then
            DeepCopyInPlace(CType(target, PolarObservable))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub

    Public Function DeepCopy() As PolarObservable Implements IDeepCloneAndDeepCopy(Of PolarObservable).DeepCopy
        Dim target As New PolarObservable(Me.Value, Me.Phase)
        Return target
    End Function

    ''' <summary>
    ''' Writes this instance's phase and then its value into the target's fields. A Nothing target
    ''' is ignored, unlike in the Object overloads.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As PolarObservable) Implements IDeepCloneAndDeepCopy(Of PolarObservable).DeepCopyInPlace
        If Not target Is Nothing Then
            Me.Phase.DeepCopyInPlace(target.Phase)
            Me.Value.DeepCopyInPlace(target.Value)
        End If
    End Sub

    ''' <summary>
    ''' The Object is converted implicitly on assignment, so a target of another type fails there,
    ''' and Nothing throws a plain Exception.
    ''' </summary>
    Public Sub DeepCopyInPlaceT(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim typedTarget As PolarObservable = target
        If Not typedTarget Is Nothing Then
            Me.Phase.DeepCopyInPlace(typedTarget.Phase)
            Me.Value.DeepCopyInPlace(typedTarget.Value)
        Else
            Throw New Exception()
        End If
    End Sub
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.DeepCopy()
    End Function
End Class
#Enable Warning BC42105 ' Kann keine Rückgabe erstellen, da die Funktion nicht alle Codepfade zurückgibt
#Enable Warning BC42105 ' Kann keine Rückgabe erstellen, da die Funktion nicht alle Codepfade zurückgibt
