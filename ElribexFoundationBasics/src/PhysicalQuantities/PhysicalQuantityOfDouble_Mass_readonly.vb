' Holds a mass as one Double in the base unit of the Mass quantity and exposes it read-only.
' Shared fields carry the base unit and unit system, and the shared constructor fills them once.
' Value returns the stored number directly for the base unit or DefaultAndBase, and otherwise
' converts it through a DerivedUnit of Mass. Arithmetic and every DeepCopy route produce the
' writable PhysicalQuantityOfDouble_Mass, and DeepCopyInPlace transfers only the number into an
' existing writable object.
Namespace PhysicalQuantities

    Public Class PhysicalQuantityOfDouble_Mass_readonly
        Inherits PhysicalQuantityOfDouble(Of Mass)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass))
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Mass)
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_Mass)
        Implements IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once, before the first instance is built or a shared member is used. It copies the
        ''' unit data from _physicalquantity into the shared fields that BaseUnit, UnitSystem and
        ''' Value read.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Sub New()

        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Mass_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Mass_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Mass))
            MyBase.New(sourceObject)
        End Sub


        ''' <summary>
        ''' Keeps invalue as is; the number is taken to be in the base unit.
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
        ''' Both comparisons run because Or does not short-circuit. A match returns the raw number,
        ''' and any other unit must belong to Mass.
        ''' </summary>
        Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = Units.UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    Dim x As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If x.PhysicalQuantitiesEnum = PhysicalQuantities.Mass Then
                        ' CType throws InvalidCastException if a Mass unit other than the base
                        ' unit is not a DerivedUnit.
                        Dim dux As Units.DerivedUnit = CType(x, Units.DerivedUnit)
                        Return dux.ConvertInternalToDisplayed(_value)
                    Else
                        ' A unit of another quantity is rejected rather than converted.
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
        ''' Comes from the shared _physicalquantity, the same for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property


        ''' <summary>
        ''' Adds the raw numbers: 1.2 + 0.8 gives a new writable mass holding 2.0, and the operands
        ''' are not touched. A Nothing operand throws NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Mass_readonly, ByVal b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDouble_Mass
            Dim result As New PhysicalQuantityOfDouble_Mass

            result._value = a._value + b._value

            Return result
        End Operator

        ''' <summary>
        ''' Same as +: 1.2 - 0.8 gives 0.4, and a negative difference is kept as is.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Mass_readonly, ByVal b As PhysicalQuantityOfDouble_Mass_readonly) As PhysicalQuantityOfDouble_Mass
            Dim result As New PhysicalQuantityOfDouble_Mass

            result._value = a._value - b._value

            Return result
        End Operator

        ''' <summary>
        ''' Creates an independent writable copy through the copy constructor, even when Me is the
        ''' read-only class.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_Mass
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Mass_readonly Then Throw New Exception("wrong DeepCopy called")
            'the actual copying
            Dim copy As New PhysicalQuantityOfDouble_Mass(Me)
            'output
            Return copy
        End Function

        ''' <summary>
        ''' Sends the base-interface copy to DeepCopy so every copy route returns the writable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Mass)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of [Mass])).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDouble_Mass_DeepCopy() As IPhysicalQuantityOfDouble_Mass Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Mass).DeepCopy
            Return Me.DeepCopy
        End Function
        ''' <summary>
        ''' Copies only _value, because the units are shared per type. A Nothing target is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Mass) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDouble_Mass).DeepCopyInPlace
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub
        ''' <summary>
        ''' CType throws InvalidCastException for an unrelated type. A Nothing target becomes
        ''' Nothing and raises the plain Exception, unlike the typed overload.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim targetAsPhysicalQuantityOfDouble As PhysicalQuantityOfDouble_Mass = CType(target, PhysicalQuantityOfDouble_Mass)
            If targetAsPhysicalQuantityOfDouble IsNot Nothing Then
                targetAsPhysicalQuantityOfDouble._value = _value
            Else
                Throw New Exception
            End If
        End Sub

    End Class


End Namespace
