' Read-only angle quantity built on the generic double-valued quantity base for Angle. A shared
' constructor caches the base unit and unit system from _physicalquantity. Those shared fields
' drive the unit check in Value(u) and back the BaseUnit and UnitSystem properties. Per instance,
' this code uses only _value, held in the base unit and converted to other angle units through
' DerivedUnit when read. The arithmetic operators and every deep-copy entry point here produce the
' mutable subclass, and DeepCopyInPlace pushes _value into an existing mutable target.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

#End Region 'Usings

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDouble_Angle_readonly
        Inherits PhysicalQuantityOfDouble(Of Angle)
        Implements IPhysicalQuantityOfDouble_Angle_readonly

#Region "Construction and Initialization"

        ''' <summary>
        ''' Runs once for this type, before its first instance or first shared member use. Value(u),
        ''' BaseUnit and UnitSystem read the fields set here, so those values belong to the type and
        ''' are the same for every instance.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Angle_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Angle_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Angle))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The number is stored unchanged, so callers must already have it in the base unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' Tells DataAnnotations-driven UI generation not to create a field for this indexed
        ''' property.
        ''' </summary>
        <Display(AutoGenerateField:=False)> _
        Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double _
            Implements IPhysicalQuantityOfDouble_readonly(Of Angle).Value
            Get
                ' The base unit's own enum and DefaultAndBase both return _value unchanged. Any
                ' other unit is looked up, checked to belong to Angle, cast to DerivedUnit and
                ' asked to convert. A unit of another quantity raises NotImplementedException, and
                ' an Angle unit that is not a DerivedUnit fails the cast.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gives the same number as Value(UnitsEnum.DefaultAndBase) without the unit comparison.
        ''' </summary>
        Public ReadOnly Property Radiant() As Double
            Get
                Return _value
            End Get
        End Property

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#End Region 'Properties

#Region "Methods"

        Public Overrides ReadOnly Property BaseUnit() As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the shared quantity descriptor instead of keeping a flag per instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#Region "Operators"

        ''' <summary>
        ''' Adds base-unit numbers directly, so no unit conversion is involved. Example: a holding
        ''' 1.0 and b holding 0.25 give a new mutable angle holding 1.25. Neither operand changes,
        ''' and a Nothing operand raises NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Angle_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDouble_Angle
            Dim rValue As New PhysicalQuantityOfDouble_Angle
            rValue._value = a._value + b._value
            Return rValue
        End Operator

        ''' <summary>
        ''' Same pattern as +: with a at 1.0 and b at 0.25 the result holds 0.75. No range check is
        ''' applied, so the result can be negative.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Angle_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Angle_readonly) As PhysicalQuantityOfDouble_Angle
            Dim rValue As New PhysicalQuantityOfDouble_Angle
            rValue._value = a._value - b._value
            Return rValue
        End Operator

#End Region 'Operators

#Region "Overrides Object"

#End Region 'Overrides Object

#Region "IPhysicalQuantityC<U> (readonly)"

        ''' <summary>
        ''' Returns the mutable subclass, built from Me through its copy constructor, so copying a
        ''' read-only value gives a writable one.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_Angle
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Angle_readonly Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            Dim rValue As New PhysicalQuantityOfDouble_Angle(Me)
            Return rValue
        End Function

        ''' <summary>
        ''' Both protected overrides send the base class's clone hooks to DeepCopy, so callers get
        ''' the same mutable copy whichever interface they use.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Deepcopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Angle)
            Return Deepcopy()
        End Function

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' These private interface implementations are reached through their interface types, and
        ''' each one delegates to DeepCopy.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection).DeepCopy
            Return Deepcopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Angle_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Angle Implements IPhysicalQuantityOfDouble_Angle_readonly.DeepCopy
            Return Deepcopy()
        End Function

        Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Angle Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Angle).DeepCopy
            Return Deepcopy()
        End Function

        ''' <summary>
        ''' Only _value needs transferring, because the base unit and unit system live in shared
        ''' fields. A Nothing target is ignored without error, unlike in the Object overload.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Angle)
            If target Is Nothing Then Return
            target._value = _value
        End Sub

        ''' <summary>
        ''' CType raises InvalidCastException for a target of another type. Nothing passes the cast
        ''' and then raises a plain Exception, so callers through IDeepCloneAndDeepCopy get an error
        ''' where the typed overload would simply return.
        ''' </summary>
        Private Overloads Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_Angle = CType(target, PhysicalQuantityOfDouble_Angle)
            If t Is Nothing Then Throw New Exception
            t._value = _value
        End Sub

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#End Region 'Methods

    End Class

End Namespace
