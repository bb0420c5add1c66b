' Read-only energy-density quantity storing one Double in the base unit of EnergyDensity. Static
' setup copies the base unit and unit system from the shared quantity descriptor. Reads in other
' units go through a DerivedUnit of EnergyDensity. Arithmetic results and all deep copies are
' created as the mutable PhysicalQuantityOfDouble_EnergyDensity, and each clone interface routes
' through the single public DeepCopy.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for EnergyDensity
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_EnergyDensity_readonly
        Inherits PhysicalQuantityOfDouble(Of EnergyDensity)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity)), IDeepCloneable(Of IPhysicalQuantityOfDouble_EnergyDensity), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Executes once per class before first use. Every instance then shares the cached base
        ''' unit and unit system instead of reading them from _physicalquantity on each call.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_EnergyDensity_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_EnergyDensity_readonly)
            MyBase.New(sourceObject)
        End Sub



        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of EnergyDensity))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The implicit parameterless base constructor runs before invalue is assigned. The number
        ''' is taken to be in the base unit, with no conversion applied.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub

        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' With 10 stored, asking for the base unit or DefaultAndBase returns 10 directly. Any
        ''' other EnergyDensity unit yields ConvertInternalToDisplayed(10) from its DerivedUnit. A
        ''' unit from a different quantity throws NotImplementedException, and an EnergyDensity unit
        ''' that is not a DerivedUnit fails the CType with InvalidCastException.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.EnergyDensity) Then
                    Dim uInstanceDerived = CType(uInstance, DerivedUnit)
                    Return uInstanceDerived.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared cached unit, so every instance reports the same base unit regardless
        ''' of its value.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit

            End Get
        End Property

        Public Overloads Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' The answer comes from the quantity descriptor, not from the instance, so it is identical
        ''' for every EnergyDensity value.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Both operands store base-unit numbers, so the sum needs no conversion. For example, 7
        ''' plus 3 produces a new mutable object holding 10. A Nothing operand raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_EnergyDensity_readonly, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDouble_EnergyDensity
            Dim c As New PhysicalQuantityOfDouble_EnergyDensity()
            c._value = a._value + b._value
            Return c
        End Operator


        ''' <summary>
        ''' Computes a minus b on the base-unit numbers, so 3 minus 7 gives -4. The result is not
        ''' clamped.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_EnergyDensity_readonly, b As PhysicalQuantityOfDouble_EnergyDensity_readonly) As PhysicalQuantityOfDouble_EnergyDensity
            Dim c As New PhysicalQuantityOfDouble_EnergyDensity()

            c._value = a._value - b._value
            Return c
        End Operator


        ''' <summary>
        ''' Constructs a new mutable PhysicalQuantityOfDouble_EnergyDensity from Me through its copy
        ''' constructor. Callers always get back an editable object, not this read-only one.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_EnergyDensity
            If Not TypeOf Me Is PhysicalQuantityOfDouble_EnergyDensity_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_EnergyDensity(Me)
            Return result

        End Function
        ''' <summary>
        ''' All inherited and interface clone entry points funnel into DeepCopy. Any clone request
        ''' therefore yields the mutable EnergyDensity type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function
        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of EnergyDensity)
            Return Me.DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_EnergyDensity_readonly_DeepCopy() As IPhysicalQuantityOfDouble_EnergyDensity Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_EnergyDensity).DeepCopy
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Copies the stored number into an existing mutable target. When the target is Nothing,
        ''' nothing happens.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_EnergyDensity)
            If Not target Is Nothing Then
                target._value = _value
            Else

            End If

        End Sub

        ''' <summary>
        ''' The untyped path reaches this method. DirectCast rejects any target that is not
        ''' PhysicalQuantityOfDouble_EnergyDensity with InvalidCastException, and a Nothing target
        ''' throws an Exception rather than being ignored.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim target2 As PhysicalQuantityOfDouble_EnergyDensity = DirectCast(target, PhysicalQuantityOfDouble_EnergyDensity)
            If Not target2 Is Nothing Then
                target2._value = _value
            Else
                Throw New Exception()
            End If

        End Sub

    End Class
End Namespace
