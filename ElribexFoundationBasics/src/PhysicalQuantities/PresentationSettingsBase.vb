Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' Plain holder of three Type references, two inputs and an output, with no logic of its own.
    ''' </summary>
    Public Class PossibleOperationParameters
        Public input1 As System.Type
        Public input2 As System.Type
        Public output As System.Type
    End Class

    ''' <summary>
    ''' Pairs a display unit with a Label; each constructor either deep-copies the Label it is given
    ''' or creates a new one, so the object does not share the label it was built from.
    ''' </summary>
    Public MustInherit Class PresentationSettingsBase : Implements INamed_readonly, IDeepCloneAndDeepCopy(Of PresentationSettingsBase)

        Protected _label As Label
        Property ActiveUnit As UnitsEnum


        ''' <summary>
        ''' ShallowCopy/DeepCopy
        ''' </summary>
        ''' <param name="sourceObject"></param>
        Sub New(ByVal sourceObject As PresentationSettingsBase)
            _ActiveUnit = sourceObject._ActiveUnit
            _label = sourceObject._label.DeepCopy
        End Sub

        Sub New(ByVal activeUnit As UnitsEnum, ByVal name As String)
            _ActiveUnit = activeUnit
            _label = New Label(name)
        End Sub

        Sub New(ByVal activeUnit As UnitsEnum, ByVal label As Label)
            _ActiveUnit = activeUnit
            _label = label.DeepCopy
        End Sub

        Public ReadOnly Property Name As String Implements INamed_readonly.Name
            Get
                Return _label._name
            End Get
        End Property

        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            ' Clone goes through DeepCopy, so it throws unless a subclass overrides DeepCopy.
            Return DeepCopy()
        End Function

        Public Overridable Function DeepCopy() As PresentationSettingsBase Implements IDeepCloneAndDeepCopy(Of PresentationSettingsBase).DeepCopy
            ' The base cannot build the concrete subclass, so each subclass must override this;
            ' otherwise Clone and interface callers end up here and throw.
            Throw New Exception("wrong DeepCopy called")
        End Function

        Public Sub DeepCopyInPlace(target As PresentationSettingsBase) Implements IDeepCloneAndDeepCopy(Of PresentationSettingsBase).DeepCopyInPlace
            If Not target Is Nothing Then
                target._ActiveUnit = _ActiveUnit
                ' Copies into the target's existing Label object rather than assigning a new one.
                _label.DeepCopyInPlace(target._label)
            End If
        End Sub

        Public Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' The untyped overload always throws; callers must use the typed overload above.
            Throw New Exception("wrong DeepCopy called")
        End Sub

    End Class

End Namespace
