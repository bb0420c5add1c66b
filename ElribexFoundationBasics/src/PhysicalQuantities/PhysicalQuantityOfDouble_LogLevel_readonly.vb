' Holds a log level as one Double in the base unit of the LogLevel quantity, and exposes it
' read-only. The base unit and unit system come from shared fields that the shared constructor
' fills once. Value returns the stored number for the base unit or DefaultAndBase, and otherwise
' converts it through a DerivedUnit of LogLevel. The + and - operators take a LogLevel on the left
' and a LogLevelbonus on the right, and they yield a writable LogLevel. Every DeepCopy route,
' including the one for IPhysicalQuantityOfDouble_LogLevel_readonly, returns a new writable
' PhysicalQuantityOfDouble_LogLevel. DeepCopyInPlace transfers only the number.
Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_LogLevel_readonly
        Inherits PhysicalQuantityOfDouble(Of LogLevel)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel))
        Implements IPhysicalQuantityOfDouble_LogLevel_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevel)
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_LogLevel)
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once, before the first instance is built or a shared member is used. It fills the
        ''' shared unit fields from _physicalquantity so that BaseUnit, UnitSystem and the unit test
        ''' in Value can read them.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Sub New()

        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_LogLevel_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_LogLevel_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of LogLevel))
            MyBase.New(sourceObject)
        End Sub


        ''' <summary>
        ''' Stores invalue unchanged; the caller supplies a base-unit number.
        ''' </summary>
        Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Because Or does not short-circuit, both comparisons always run. A match on either
        ''' returns the raw number without any lookup.
        ''' </summary>
        Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    ' Any other unit is fetched as a shared instance and must report LogLevel as
                    ' its quantity before it is converted.
                    Dim x As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If x.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevel Then
                        ' CType throws InvalidCastException if a LogLevel unit other than the base
                        ' unit is not a DerivedUnit.
                        Dim dux As Units.DerivedUnit = CType(x, Units.DerivedUnit)
                        Return dux.ConvertInternalToDisplayed(_value)
                    Else
                        ' A unit of another quantity is refused instead of converted.
                        Throw New NotImplementedException
                    End If
                End If
            End Get
        End Property


        Overrides ReadOnly Property BaseUnit() As Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Overrides ReadOnly Property UnitSystem() As Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the shared _physicalquantity, so all instances give the same answer.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property


        ''' <summary>
        ''' Mixes types: a LogLevel plus a LogLevelbonus gives a LogLevel. For example, 60 + 3
        ''' stores 63 in the base unit. The raw numbers are added with no unit handling, and a
        ''' Nothing operand throws NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_LogLevel_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_LogLevel
            Dim result As New PhysicalQuantityOfDouble_LogLevel

            result._value = a._value + b._value

            Return result
        End Operator

        ''' <summary>
        ''' Subtracts a LogLevelbonus from a LogLevel on the raw numbers: 60 - 3 stores 57 in a new
        ''' writable LogLevel.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_LogLevel_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_LogLevel
            Dim result As New PhysicalQuantityOfDouble_LogLevel

            result._value = a._value - b._value

            Return result
        End Operator

        ''' <summary>
        ''' Uses the writable class's copy constructor, so the result is a separate, editable object
        ''' even when it is copied from the read-only class.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_LogLevel
            If Not TypeOf Me Is PhysicalQuantityOfDouble_LogLevel_readonly Then Throw New Exception("wrong DeepCopy called")
            'the actual copying
            Dim copy As New PhysicalQuantityOfDouble_LogLevel(Me)
            'output
            Return copy
        End Function

        ''' <summary>
        ''' Forwards the base-interface copy to DeepCopy, so all copy routes produce the same
        ''' writable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of LogLevel)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of [LogLevel])).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_LogLevelBase
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Satisfies the DeepCopy of IPhysicalQuantityOfDouble_LogLevel_readonly by forwarding to
        ''' the public DeepCopy.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDouble_LogLevel_readonly_DeepCopy() As IPhysicalQuantityOfDouble_LogLevel Implements IPhysicalQuantityOfDouble_LogLevel_readonly.DeepCopy
            Return Me.DeepCopy
        End Function
        Protected Function IPhysicalQuantityOfDouble_LogLevel_DeepCopy() As IPhysicalQuantityOfDouble_LogLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevel).DeepCopy
            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' Copies only _value, since the units are shared per type. A Nothing target is silently
        ''' ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_LogLevel) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_LogLevel).DeepCopyInPlace
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub
        ''' <summary>
        ''' CType throws InvalidCastException for a target of another type. A Nothing target
        ''' converts to Nothing and then raises the plain Exception, whereas the typed overload
        ''' skips Nothing.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim targetAsPhysicalQuantityOfDouble As PhysicalQuantityOfDouble_LogLevel = CType(target, PhysicalQuantityOfDouble_LogLevel)
            If targetAsPhysicalQuantityOfDouble IsNot Nothing Then
                targetAsPhysicalQuantityOfDouble._value = _value
            Else
                Throw New Exception
            End If
        End Sub

    End Class


End Namespace
