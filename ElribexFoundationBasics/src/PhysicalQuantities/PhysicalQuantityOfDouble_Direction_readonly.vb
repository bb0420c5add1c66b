' Read-only direction quantity built on the generic double-valued quantity base for Direction. A
' shared constructor fills the shared base-unit and unit-system fields from _physicalquantity, and
' these steer Value(u) and back the BaseUnit and UnitSystem properties. Per instance, this code
' relies on _value, always in the base unit and converted through DerivedUnit when another
' Direction unit is requested. The operators and every DeepCopy route return the mutable
' PhysicalQuantityOfDouble_Direction, while DeepCopyInPlace writes _value into an existing mutable
' object.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

#End Region 'Usings

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDouble_Direction_readonly
        Inherits PhysicalQuantityOfDouble(Of Direction)
        Implements IPhysicalQuantityOfDouble_Direction_readonly

#Region "Construction and Initialization"

        ''' <summary>
        ''' Runs once for the type before its first instance or first shared member use. This
        ''' guarantees _baseunit is set before Value(u) reads it, and makes the unit data common to
        ''' all instances.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Direction_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Direction_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Direction))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores the number without conversion; callers must supply it in the base unit.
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
        ''' Keeps DataAnnotations-based UI generators from producing a field for this indexed
        ''' property.
        ''' </summary>
        <Display(AutoGenerateField:=False)> _
        Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double _
            Implements IPhysicalQuantityOfDouble_readonly(Of Direction).Value
            Get
                ' A request in the base unit's own enum or in DefaultAndBase returns _value as is.
                ' Other units are resolved with PhysicalUnit.GetInstance, must report Direction,
                ' and are cast to DerivedUnit for conversion. A foreign quantity raises
                ' NotImplementedException, and a non-derived Direction unit fails the cast.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Direction Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same number as Value(UnitsEnum.DefaultAndBase), read without the unit comparison.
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
        ''' Taken from the shared quantity descriptor, so every direction instance reports the same
        ''' flag.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#Region "Operators"

        ''' <summary>
        ''' Adds the stored base-unit numbers without conversion or wrapping. Example: 1.0 plus 0.5
        ''' gives a new mutable direction holding 1.5. Operands are left unchanged, and Nothing on
        ''' either side raises NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Direction_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDouble_Direction
            Dim rValue As New PhysicalQuantityOfDouble_Direction
            rValue._value = a._value + b._value
            Return rValue
        End Operator

        ''' <summary>
        ''' Subtracts in the same way; 1.0 minus 0.5 gives 0.5. There is no range check, so the
        ''' result can be negative.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Direction_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Direction_readonly) As PhysicalQuantityOfDouble_Direction
            Dim rValue As New PhysicalQuantityOfDouble_Direction
            rValue._value = a._value - b._value
            Return rValue
        End Operator

#End Region 'Operators

#Region "Overrides Object"

#End Region 'Overrides Object

#Region "IPhysicalQuantityC<U> (readonly)"

        ''' <summary>
        ''' Creates the mutable subclass from Me via its copy constructor, so the copy of a
        ''' read-only direction is writable.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_Direction
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Direction_readonly Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            Dim rValue As New PhysicalQuantityOfDouble_Direction(Me)
            Return rValue
        End Function

        ''' <summary>
        ''' Both protected overrides direct the base class's clone hooks to DeepCopy, giving the
        ''' same mutable result through either interface.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Deepcopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Direction)
            Return Deepcopy()
        End Function

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' These private interface implementations all forward to DeepCopy and are reached through
        ''' their interface types.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection).DeepCopy
            Return Deepcopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Direction_readonly_DeepCopy() As IPhysicalQuantityOfDouble_Direction Implements IPhysicalQuantityOfDouble_Direction_readonly.DeepCopy
            Return Deepcopy()
        End Function

        Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Direction Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Direction).DeepCopy
            Return Deepcopy()
        End Function

        ''' <summary>
        ''' Only _value is written, because unit data is held in shared fields. A Nothing target is
        ''' ignored rather than reported.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Direction)
            If target Is Nothing Then Return
            target._value = _value
        End Sub

        ''' <summary>
        ''' A target of another type makes CType throw InvalidCastException. Nothing passes the cast
        ''' and then triggers a plain Exception, which differs from the typed overload's quiet
        ''' return.
        ''' </summary>
        Private Overloads Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_Direction = CType(target, PhysicalQuantityOfDouble_Direction)
            If t Is Nothing Then Throw New Exception
            t._value = _value
        End Sub

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#End Region 'Methods

    End Class

End Namespace
