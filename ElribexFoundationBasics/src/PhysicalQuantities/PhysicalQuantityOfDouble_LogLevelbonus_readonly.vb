' Holds a LogLevelbonus as one Double in its base unit and exposes it read-only. The base unit and
' unit system are shared fields that the shared constructor copies once from _physicalquantity.
' Value returns the stored number for the base unit or DefaultAndBase, and otherwise converts it
' through a DerivedUnit of LogLevelbonus. The + and - operators combine two LogLevelbonus values
' into a writable PhysicalQuantityOfDouble_LogLevelbonus. Every DeepCopy route returns a new
' writable instance, and DeepCopyInPlace writes only the number into an existing one.
Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_LogLevelbonus_readonly
        Inherits PhysicalQuantityOfDouble(Of LogLevelbonus)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus))
        Implements IPhysicalQuantityOfDouble_LogLevelbonus_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelbonus)
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_LogLevelbonus)
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once, before the first instance is built or a shared member is used. It fills the
        ''' shared base unit and unit system used by BaseUnit, UnitSystem and the unit comparison in
        ''' Value.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Sub New()

        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_LogLevelbonus_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_LogLevelbonus_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of LogLevelbonus))
            MyBase.New(sourceObject)
        End Sub


        ''' <summary>
        ''' Stores invalue as given; it must already be in the base unit.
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
        ''' Or evaluates both comparisons. Either match returns the raw number, so no unit lookup
        ''' takes place in that case.
        ''' </summary>
        Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    ' Any other unit is resolved to its shared instance and accepted only if it
                    ' belongs to LogLevelbonus.
                    Dim x As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If x.PhysicalQuantitiesEnum = PhysicalQuantities.LogLevelbonus Then
                        ' CType throws InvalidCastException if the resolved unit is not a
                        ' DerivedUnit.
                        Dim dux As Units.DerivedUnit = CType(x, Units.DerivedUnit)
                        Return dux.ConvertInternalToDisplayed(_value)
                    Else
                        ' A unit of any other quantity is rejected instead of converted.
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
        ''' Read from the shared _physicalquantity, so it is identical for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property


        ''' <summary>
        ''' Adds the raw base-unit numbers: 4 + 2 yields a new writable quantity holding 6, and the
        ''' operands stay unchanged. A Nothing operand throws NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_LogLevelbonus_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_LogLevelbonus
            Dim result As New PhysicalQuantityOfDouble_LogLevelbonus

            result._value = a._value + b._value

            Return result
        End Operator

        ''' <summary>
        ''' Same as +: 4 - 2 yields 2, and 2 - 4 yields -2 with no range check.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_LogLevelbonus_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_LogLevelbonus
            Dim result As New PhysicalQuantityOfDouble_LogLevelbonus

            result._value = a._value - b._value

            Return result
        End Operator

        ''' <summary>
        ''' The copy constructor of the writable class produces an independent, editable object from
        ''' Me.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_LogLevelbonus
            If Not TypeOf Me Is PhysicalQuantityOfDouble_LogLevelbonus_readonly Then Throw New Exception("wrong DeepCopy called")
            'the actual copying
            Dim copy As New PhysicalQuantityOfDouble_LogLevelbonus(Me)
            'output
            Return copy
        End Function

        ''' <summary>
        ''' Forwards the base-interface copy to DeepCopy so each copy route yields the writable
        ''' type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of LogLevelbonus)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of [LogLevelbonus])).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_LogLevelBase
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Satisfies the DeepCopy of IPhysicalQuantityOfDouble_LogLevelbonus_readonly by forwarding
        ''' to the public DeepCopy.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDouble_LogLevelbonus_readonly_DeepCopy() As IPhysicalQuantityOfDouble_LogLevelbonus Implements IPhysicalQuantityOfDouble_LogLevelbonus_readonly.DeepCopy
            Return Me.DeepCopy
        End Function
        Protected Function IPhysicalQuantityOfDouble_LogLevelbonus_DeepCopy() As IPhysicalQuantityOfDouble_LogLevelbonus Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelbonus).DeepCopy
            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' Writes only _value into the target, since the units are shared per type. Nothing is
        ''' ignored without error.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_LogLevelbonus) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_LogLevelbonus).DeepCopyInPlace
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub
        ''' <summary>
        ''' A target of another type makes CType throw InvalidCastException. A Nothing target
        ''' becomes Nothing and reaches the plain Exception, unlike the typed overload, which skips
        ''' it.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim targetAsPhysicalQuantityOfDouble As PhysicalQuantityOfDouble_LogLevelbonus = CType(target, PhysicalQuantityOfDouble_LogLevelbonus)
            If targetAsPhysicalQuantityOfDouble IsNot Nothing Then
                targetAsPhysicalQuantityOfDouble._value = _value
            Else
                Throw New Exception
            End If
        End Sub

    End Class


End Namespace
