Option Explicit On
Option Strict On
Option Infer Off

Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    ''' <summary>
    ''' This readonly class is necessary for interoperability of readonly and variable classes,
    ''' because .Net 4.5 generics are not inherently compatible with .Net readonly.
    ''' It is ensured that there is no functionally.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Velocity_readonly
        Inherits PhysicalQuantityOfDouble(Of Velocity)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)),
                   IDeepCloneable(Of IPhysicalQuantityOfDouble_Velocity),
                   IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once before the type is first used, so every instance reports the same base unit
        ''' and unit system taken from _physicalquantity.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        ''' <summary>
        ''' Constructs a new empty PhysicalQuantity
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Constructs a new PhysicalQuantity as copy
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Velocity_readonly)
            MyBase.New(CType(sourceObject, PhysicalQuantityOfDouble(Of Velocity)))
        End Sub

        ''' <summary>
        ''' Constructs a new PhysicalQuantity as copy
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Velocity_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of Velocity)))
        End Sub

        ''' <summary>
        ''' Constructs a new PhysicalQuantity as copy
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Velocity))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Constructs a new PhysicalQuantity from a double value
        ''' </summary>
        Public Sub New(invalue As Double)
            ' invalue is taken as a base-unit value; no conversion is applied.
            _value = invalue
        End Sub

        ''' <summary>
        ''' Gets the base value of the physical quantity
        ''' </summary>
        Public Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Gets a value with the specified unit (if unit is numbervalue +Unknown)
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As Units.UnitsEnum) As Double
            Get
                ' The stored value is already in the base unit, so the base unit and
                ' DefaultAndBase skip conversion.
                If u = _baseunit.UnitsEnum OrElse u = UnitsEnum.DefaultAndBase Then Return _value
                Dim unittmp As PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If unittmp.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
                    ' A velocity unit that is not a DerivedUnit fails here with InvalidCastException.
                    Dim derivedunit As DerivedUnit = CType(unittmp, DerivedUnit)
                    Return derivedunit.ConvertInternalToDisplayed(_value)
                End If
                ' Any unit whose quantity is not velocity raises NotImplementedException instead
                ' of returning a value.
                Throw New NotImplementedException
            End Get
        End Property

        ''' <summary>
        ''' Returns the Unit
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Returns the unit system
        ''' </summary>
        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Returns a information, wether the PhysicalQuantity has a level-character or not
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Both operands hold base-unit values, so they add without conversion, e.g. 3.0 + 4.5
        ''' gives 7.5. The result is the editable type, and a Nothing operand raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_Velocity_readonly, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDouble_Velocity
            Dim c As New PhysicalQuantityOfDouble_Velocity
            c._value = a._value + b._value
            Return c
        End Operator

        ''' <summary>
        ''' Same rules as addition: 10.0 - 4.5 gives 5.5 in the base unit, returned as the editable
        ''' type.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_Velocity_readonly, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDouble_Velocity
            Dim c As New PhysicalQuantityOfDouble_Velocity
            c._value = a._value - b._value
            Return c
        End Operator

        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_Velocity
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Velocity_readonly Then Throw New Exception("wrong DeepCopy called")
            ' The copy is always the editable PhysicalQuantityOfDouble_Velocity, never another
            ' readonly instance.
            Dim clone As New PhysicalQuantityOfDouble_Velocity(Me)
            Return clone
        End Function

        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Velocity)
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)
            Return DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)).DeepCopy
            ' Routed through the protected helper so every DeepCopy path yields the same editable
            ' copy.
            Return Me.IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Velocity_DeepCopy() As IPhysicalQuantityOfDouble_Velocity Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Velocity).DeepCopy
            Return DeepCopy()
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Velocity)
            ' Nothing is ignored silently; only the value is transferred, since unit and unit
            ' system are shared per type.
            If target Is Nothing Then Exit Sub
            target._value = Me._value
        End Sub

        Private Sub IPhysicalQuantityOfDouble_Velocity_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' A target of another type fails this cast with InvalidCastException; a Nothing target
            ' passes it and reaches the Exception below, unlike the public DeepCopyInPlace, which
            ' ignores Nothing.
            Dim target_tmp As PhysicalQuantityOfDouble_Velocity = CType(target, PhysicalQuantityOfDouble_Velocity)
            If target_tmp IsNot Nothing Then
                target_tmp._value = Me._value
            Else
                Throw New Exception()
            End If
        End Sub

    End Class
End Namespace
