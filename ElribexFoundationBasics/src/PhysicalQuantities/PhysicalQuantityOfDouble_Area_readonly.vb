' Read-only area quantity built on a Double kept in the base unit of Area. A shared constructor
' caches the base unit and unit system once. Value(u) either returns the stored number or converts
' it through a DerivedUnit of Area. Addition, subtraction and every deep-copy entry point return
' the mutable PhysicalQuantityOfDouble_Area, so results can be edited even though this type has no
' setter.
Imports Elribex.Foundation.Basics.PhysicalQuantities.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
    
    ''' <summary>
    ''' Provides a physical quantity of type Double for Area
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_Area_readonly
        Inherits PhysicalQuantityOfDouble(Of Area)
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Area)), IDeepCloneable(Of IPhysicalQuantityOfDouble_Area), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Runs once, before the class is first used. It fills the shared base unit and unit system
        ''' from _physicalquantity, so BaseUnit, UnitSystem and the shortcut in Value(u) all read
        ''' cached values.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_Area_readonly)
            MyBase.New(sourceObject)
        End Sub


        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_Area_readonly)
            MyBase.New(sourceObject)
        End Sub



        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of Area))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' There is no explicit base call, so the parameterless base constructor runs first. Then
        ''' invalue is stored as a base-unit number, unconverted and unchecked.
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
        ''' Trace with a stored 4: the base unit or DefaultAndBase returns 4 unchanged, another Area
        ''' unit returns that unit's ConvertInternalToDisplayed(4), and a unit of another quantity
        ''' throws NotImplementedException. The CType requires the Area unit instance to be a
        ''' DerivedUnit, or InvalidCastException follows.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then Return _value
                Dim uInstance = PhysicalUnit.GetInstance(u)
                If (uInstance.PhysicalQuantitiesEnum = PhysicalQuantities.Area) Then
                    Dim uInstanceDerived = CType(uInstance, DerivedUnit)
                    Return uInstanceDerived.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property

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

        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Adding raw numbers is valid because both operands hold Area in the same base unit. For
        ''' example, 2.5 plus 1.5 gives a new mutable object holding 4.0, and neither operand
        ''' changes. A Nothing operand raises NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_Area_readonly, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDouble_Area
            Dim c As New PhysicalQuantityOfDouble_Area()
            c._value = a._value + b._value
            Return c
        End Operator


        ''' <summary>
        ''' Works like addition but computes a minus b, so 1.5 minus 2.5 yields -1.0. Negative
        ''' results are kept as they are.
        ''' </summary>
        Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_Area_readonly, b As PhysicalQuantityOfDouble_Area_readonly) As PhysicalQuantityOfDouble_Area
            Dim c As New PhysicalQuantityOfDouble_Area()

            c._value = a._value - b._value
            Return c
        End Operator


        ''' <summary>
        ''' Builds the copy through the mutable class's constructor that takes this object, so
        ''' callers always receive a new, editable PhysicalQuantityOfDouble_Area.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_Area
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Area_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_Area(Me)
            Return result

        End Function
        ''' <summary>
        ''' This override and the interface DeepCopy variants below all forward to DeepCopy.
        ''' Whichever interface a caller clones through, the result is the same mutable Area object.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy()
        End Function
        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Area)
            Return Me.DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Area) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Area)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Area_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Area Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Area).DeepCopy
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Overwrites only the target's number. A Nothing target is passed over without any effect.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_Area)
            If Not target Is Nothing Then
                target._value = _value
            Else

            End If

        End Sub

        ''' <summary>
        ''' In this interface version, DirectCast throws InvalidCastException for a target of
        ''' another type. Unlike the typed overload, a Nothing target raises an Exception here.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim target2 As PhysicalQuantityOfDouble_Area = DirectCast(target, PhysicalQuantityOfDouble_Area)
            If Not target2 Is Nothing Then
                target2._value = _value
            Else
                Throw New Exception()
            End If

        End Sub

    End Class
End Namespace
