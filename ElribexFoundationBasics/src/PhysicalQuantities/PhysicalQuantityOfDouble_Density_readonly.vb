' Read-only density quantity on top of the generic double-valued quantity base for Density. Its
' shared constructor copies the base unit and unit system from _physicalquantity into shared
' fields. Value(u) compares against those fields, and BaseUnit and UnitSystem return them. The
' instance number _value is kept in the base unit. Value() returns it raw, while Value(u) converts
' it for derived Density units. The + and - operators and each DeepCopy path return the mutable
' PhysicalQuantityOfDouble_Density, and DeepCopyInPlace overwrites an existing mutable instance.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

#End Region 'Usings

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDouble_Density_readonly
        Inherits PhysicalQuantityOfDouble(Of Density)
        Implements IPhysicalQuantityOfDouble_Density_readonly

#Region "Construction and Initialization"

        ''' <summary>
        ''' Executes once per type before the first instance or first shared access, so _baseunit is
        ''' set before any Value(u) call compares against it.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Density_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Density_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Density))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The number is stored as given, with no conversion, so it is taken to be in the base
        ''' unit.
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
        ''' Returns the stored base-unit number with no unit lookup, matching
        ''' Value(UnitsEnum.DefaultAndBase).
        ''' </summary>
        Public Overloads ReadOnly Property Value() As Double Implements IPhysicalQuantityOfDouble_readonly(Of Density).Value
            Get
                Return _value
            End Get
        End Property

        Public Overrides ReadOnly Property Value(ByVal u As UnitsEnum) As Double _
            Implements IPhysicalQuantityOfDouble_readonly(Of Density).Value
            Get
                ' Either the base unit's own enum or DefaultAndBase returns _value directly. Any
                ' other unit must report Density as its quantity and be a DerivedUnit, which
                ' converts the internal number for display. A foreign unit raises
                ' NotImplementedException, and a non-derived Density unit fails the cast.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Density Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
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
        ''' Comes from the shared quantity descriptor, so it is identical for every density
        ''' instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#Region "Operators"

        ''' <summary>
        ''' Sums the base-unit numbers into a fresh mutable density and leaves both operands
        ''' unchanged. Example: 1000.0 + 250.0 gives a result holding 1250.0. A Nothing operand
        ''' raises NullReferenceException.
        ''' </summary>
        Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Density_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDouble_Density
            Dim rValue As New PhysicalQuantityOfDouble_Density
            rValue._value = a._value + b._value
            Return rValue
        End Operator

        ''' <summary>
        ''' Same as + but subtracting: 1000.0 - 250.0 yields 750.0. Nothing prevents a negative
        ''' result.
        ''' </summary>
        Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Density_readonly, _
                ByVal b As PhysicalQuantityOfDouble_Density_readonly) As PhysicalQuantityOfDouble_Density
            Dim rValue As New PhysicalQuantityOfDouble_Density
            rValue._value = a._value - b._value
            Return rValue
        End Operator

#End Region 'Operators

#Region "Overrides Object"

#End Region 'Overrides Object

#Region "IPhysicalQuantityC<U> (readonly)"

        ''' <summary>
        ''' Builds the copy as the mutable subclass through its copy constructor, so callers always
        ''' receive a writable density.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_Density
            If Not TypeOf Me Is PhysicalQuantityOfDouble_Density_readonly Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            Dim rValue As New PhysicalQuantityOfDouble_Density(Me)
            Return rValue
        End Function

        ''' <summary>
        ''' Each protected override hands the base class's clone hooks to DeepCopy, so every clone
        ''' interface yields the same mutable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Deepcopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Density)
            Return Deepcopy()
        End Function

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

        ''' <summary>
        ''' Also routes the unit-default clone interface to DeepCopy. Being Protected, it can be
        ''' reached from subclasses as well as through the interface.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() _
                As IPhysicalQuantityOfDoubleWithUnitDefault(Of Density) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Density)).DeepCopy
            Return Deepcopy()
        End Function

        Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_Density Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Density).DeepCopy
            Return Deepcopy()
        End Function

        ''' <summary>
        ''' Copying _value is enough because unit information is held in shared fields. A Nothing
        ''' target makes this overload return quietly.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Density)
            If target Is Nothing Then Return
            target._value = _value
        End Sub

        ''' <summary>
        ''' A target of another type makes CType raise InvalidCastException. A Nothing target
        ''' survives the cast but then raises Exception, in contrast to the typed overload's silent
        ''' return.
        ''' </summary>
        Private Overloads Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_Density = CType(target, PhysicalQuantityOfDouble_Density)
            If t Is Nothing Then Throw New Exception
            t._value = _value
        End Sub

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#End Region 'Methods

    End Class

End Namespace
