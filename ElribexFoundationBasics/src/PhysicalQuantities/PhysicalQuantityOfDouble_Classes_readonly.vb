Namespace PhysicalQuantities




'''<summary>
'''Inherited structural physical quantity class of double where MyBase = Power.
'''see: PhysicalQuantityOfDouble
'''</summary>
Partial Public Class PhysicalQuantityOfDouble_Power_readonly : Inherits PhysicalQuantityOfDouble(Of Power)
    ''' <summary>unit information shared by all instances</summary>
    Shared Sub New()
        ' Runs once, before the type is first used. It copies the base unit and unit system for
        ' Power so that BaseUnit, UnitSystem and Value(u) can read them without a lookup on every
        ' call.
        _baseunit = PhysicalQuantityOfDouble(Of Power)._physicalquantity.BaseUnit
        _unitsystem = PhysicalQuantityOfDouble(Of Power)._physicalquantity.UnitSystem
    End Sub

    ''' <summary>parameter less constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor including flags, default in VB.net</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Power_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Power_readonly)
        ' The cast makes the call bind to the base constructor that takes the generic read-only
        ' interface, rather than to the direct-copy overload.
        MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of Power)))
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Power))
        MyBase.New(sourceObject)
    End Sub

    '''<summary>internal value constructor, not for use by custom code</summary>
    Public Sub New(ByVal invalue As Double)
        ' The number is stored as given, with no conversion, so the caller must pass it already in
        ' the base unit.
        _value = invalue
    End Sub

    'members of interface IPhysicalQuantityOfDouble_readonly ******** begin

    ''' <summary>value in internal representation</summary>
    Public Overloads ReadOnly Property Value() As Double
        Get
            Return _value
        End Get
    End Property

    '''<summary>indexed access to values</summary>
    Public Overrides ReadOnly Property Value(ByVal u As Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
        Get
            ' `Or` always evaluates both comparisons, so _baseunit must already be set here. Both
            ' the base unit and DefaultAndBase return the stored number unchanged.
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                Return _value
            End If

            ' otherwise use generic conversion
            Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
            ' Only a unit of the same physical quantity is converted. Any other unit ends in
            ' NotImplementedException rather than in a wrong number.
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Power Then

                ' CType throws InvalidCastException if the unit found is not a DerivedUnit, even
                ' when it belongs to Power.
                Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                Return theUnitAsDerivedUnit.ConvertInternalToDisplayed(_value)
            Else
                Throw New NotImplementedException
            End If
        End Get
    End Property

    'unit information for this value
    ''' <summary>base unit from which other units are derived</summary>
    Public Overrides ReadOnly Property BaseUnit() As Foundation.Basics.PhysicalQuantities.Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    ''' <summary>unit system to which this class belongs</summary>
    Public Overrides ReadOnly Property UnitSystem() As Foundation.Basics.PhysicalQuantities.Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    'unit properties of the physical quantity
    ''' <summary>
    ''' default state 'IsLevel' for units of this physical quantity
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel() As Boolean
        Get
            ' Read from the shared quantity description, so every instance of this type reports
            ' the same value.
            Return PhysicalQuantityOfDouble(Of Power)._physicalquantity.IsLevel
        End Get
    End Property

    'members of interface IPhysicalQuantityOfDouble_readonly ******** end


    'members of this class, specific ******** begin

    ''' <summary>addition operator</summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Power_readonly, ByVal b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDouble_Power
        ' Always returns a new editable instance. Neither operand is changed, and a Nothing
        ' operand throws NullReferenceException.
        Dim ret As PhysicalQuantityOfDouble_Power = New PhysicalQuantityOfDouble_Power
        ' Stored base-unit numbers are added directly with no unit lookup. For example, 3.0 + 2.5
        ' gives 5.5 in the base unit.
        ret._value = a._value + b._value
        Return ret
    End Operator

    ''' <summary>subtraction operator</summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Power_readonly, ByVal b As PhysicalQuantityOfDouble_Power_readonly) As PhysicalQuantityOfDouble_Power
        Dim ret As PhysicalQuantityOfDouble_Power = New PhysicalQuantityOfDouble_Power
        ' Same rule as addition. For example, 3.0 - 5.0 gives -2.0, and no range check stops a
        ' negative result.
        ret._value = a._value - b._value
        Return ret
    End Operator

    ''' <summary>data of this class only, no value semantic, no reference semantic</summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_Power
        If TypeOf (Me) IsNot PhysicalQuantityOfDouble_Power_readonly Then
            'this is an unallowed cast-down of the returning object
            Throw New Exception("wrong DeepCopy called")
        End If

        Dim ret As PhysicalQuantityOfDouble_Power
        ' The copy is always the editable class, even when the source is read-only, so changing
        ' the copy never affects this object.
        ret = New PhysicalQuantityOfDouble_Power(Me)
        DeepCopy = ret
    End Function
    ''' <summary>
    ''' Every interface DeepCopy below routes to the single public DeepCopy, so each one returns the
    ''' same kind of independent editable copy.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Foundation.Basics.PhysicalQuantities.Power)
        Return DeepCopy()
    End Function
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.Power) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.Power)).DeepCopy
        Return DeepCopy()
    End Function


    ''' <summary>
    ''' Serves callers that only know the combined power-or-energy interface, and still returns a
    ''' power copy.
    ''' </summary>
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy).DeepCopy
        Return DeepCopy()
    End Function

    Private Function DeepCopy_2() As IPhysicalQuantityOfDouble_Power Implements IPhysicalQuantityOfDouble_Power_readonly.DeepCopy
        Return DeepCopy()
    End Function

    Private Function DeepCopy1() As IPhysicalQuantityOfDouble_Power Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Power).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Power)
        ' A Nothing target is silently ignored here. The interface version below throws instead.
        If target IsNot Nothing Then
            target._value = _value
        End If
    End Sub

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Private Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' CType gives Nothing for a Nothing target and throws InvalidCastException for any other
        ' type, so only this editable power class can receive the value.
        Dim targettyped As PhysicalQuantityOfDouble_Power = CType(target, PhysicalQuantityOfDouble_Power)
        If targettyped IsNot Nothing Then
            targettyped._value = _value
        Else
            ' Reached only when the target is Nothing.
            Throw New Exception
        End If
    End Sub

    'members of this class, specific ******** end

End Class


''' <summary>
''' major interface pressure
''' </summary>
Public Class PhysicalQuantityOfDouble_Pressure : Inherits PhysicalQuantityOfDouble_Pressure_readonly

    ''' <summary>parameterless constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Pressure)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Pressure_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Pressure_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>
    ''' constructor for new quantity with client defined units
    ''' </summary>
    Public Sub New(ByVal invalue As Double)

        ' The value is taken as a base-unit number; no unit is applied.
        MyBase.New(invalue)

    End Sub

    ''' <summary>
    ''' set internal value as the same physical quantity
    ''' </summary>
    ''' <remarks>implements retrieval with unit of from parameter</remarks>
    Public Overloads Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Pressure))
        ' Reads the source in DefaultAndBase, so the base-unit number is copied without
        ' conversion. A Nothing argument throws NullReferenceException.
        _value = b(Units.UnitsEnum.DefaultAndBase)
    End Sub

    'members of interface IPhysicalQuantityOfDouble ******** begin

    ''' <summary>value in internal representation</summary>
    Public Overloads Property Value() As Double
        Get
            Return _value
        End Get
        Set(ByVal value As Double)
            _value = value
        End Set
    End Property


    '''<summary>indexed access to values</summary>
    Public Overloads Property Value(ByVal u As Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
        Get
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                Return _value
            End If

            ' otherwise use generic conversion
            Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Pressure Then

                Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                Return theUnitAsDerivedUnit.ConvertInternalToDisplayed(_value)
            Else
                Throw New NotImplementedException
            End If
        End Get
        Set(ByVal Value As Double)
            ' Setting mirrors getting: base unit or DefaultAndBase store the number as given, and
            ' any other unit is converted to the base unit first.
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                _value = Value
            Else
                ' otherwise use generic conversion
                Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
                ' A unit of a different physical quantity throws, and _value keeps its previous
                ' number.
                If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Pressure Then
                    Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                    ' The stored number is always kept in the base unit; the displayed number is
                    ' never stored.
                    _value = theUnitAsDerivedUnit.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

    'members of interface IPhysicalQuantityOfDouble  ******** end

End Class

'''<summary>
'''Inherited structural physical quantity class of double where MyBase = Pressure.
'''see: PhysicalQuantityOfDouble
'''</summary>
Partial Public Class PhysicalQuantityOfDouble_Pressure_readonly : Inherits PhysicalQuantityOfDouble(Of Pressure)
    ''' <summary>unit information shared by all instances</summary>
    Shared Sub New()
        ' Runs once per type, before first use. Pressure keeps its own base unit and unit system,
        ' separate from Power.
        _baseunit = PhysicalQuantityOfDouble(Of Pressure)._physicalquantity.BaseUnit
        _unitsystem = PhysicalQuantityOfDouble(Of Pressure)._physicalquantity.UnitSystem
    End Sub

    ''' <summary>parameter less constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor including flags, default in VB.net</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Pressure_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Pressure_readonly)
        ' The cast selects the base constructor taking the generic read-only interface.
        MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of Pressure)))
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of Pressure))
        MyBase.New(sourceObject)
    End Sub

    '''<summary>internal value constructor, not for use by custom code</summary>
    Public Sub New(ByVal invalue As Double)
        ' No conversion is applied, so the number must already be in the base unit.
        _value = invalue
    End Sub

    'members of interface IPhysicalQuantityOfDouble_readonly ******** begin

    ''' <summary>value in internal representation</summary>
    Public Overloads ReadOnly Property Value() As Double
        Get
            Return _value
        End Get
    End Property

    '''<summary>indexed access to values</summary>
    Public Overrides ReadOnly Property Value(ByVal u As Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
        Get
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                Return _value
            End If

            ' otherwise use generic conversion
            Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Pressure Then

                Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                Return theUnitAsDerivedUnit.ConvertInternalToDisplayed(_value)
            Else
                Throw New NotImplementedException
            End If
        End Get
    End Property

    'unit information for this value
    ''' <summary>base unit from which other units are derived</summary>
    Public Overrides ReadOnly Property BaseUnit() As Foundation.Basics.PhysicalQuantities.Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    ''' <summary>unit system to which this class belongs</summary>
    Public Overrides ReadOnly Property UnitSystem() As Foundation.Basics.PhysicalQuantities.Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    'unit properties of the physical quantity
    ''' <summary>
    ''' default state 'IsLevel' for units of this physical quantity
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel() As Boolean
        Get
            Return PhysicalQuantityOfDouble(Of Pressure)._physicalquantity.IsLevel
        End Get
    End Property

    'members of interface IPhysicalQuantityOfDouble_readonly ******** end


    'members of this class, specific ******** begin

    ''' <summary>addition operator</summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_Pressure_readonly, ByVal b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDouble_Pressure
        ' Always returns a new editable Pressure. A Nothing operand throws NullReferenceException.
        Dim ret As PhysicalQuantityOfDouble_Pressure = New PhysicalQuantityOfDouble_Pressure
        ret._value = a._value + b._value
        Return ret
    End Operator

    ''' <summary>subtraction operator</summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_Pressure_readonly, ByVal b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDouble_Pressure
        Dim ret As PhysicalQuantityOfDouble_Pressure = New PhysicalQuantityOfDouble_Pressure
        ret._value = a._value - b._value
        Return ret
    End Operator

    ''' <summary>data of this class only, no value semantic, no reference semantic</summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_Pressure
        If TypeOf (Me) IsNot PhysicalQuantityOfDouble_Pressure_readonly Then
            'this is an unallowed cast-down of the returning object
            Throw New Exception("wrong DeepCopy called")
        End If

        Dim ret As PhysicalQuantityOfDouble_Pressure
        ' The copy is editable and independent of this object, whether or not the source is
        ' read-only.
        ret = New PhysicalQuantityOfDouble_Pressure(Me)
        DeepCopy = ret
    End Function
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Foundation.Basics.PhysicalQuantities.Pressure)
        Return DeepCopy()
    End Function
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.Pressure) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.Pressure)).DeepCopy
        Return DeepCopy()
    End Function

    Private Function DeepCopy1() As IPhysicalQuantityOfDouble_Pressure Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Pressure).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_Pressure)
        ' A Nothing target is ignored here, while the interface overload below throws.
        If target IsNot Nothing Then
            target._value = _value
        End If
    End Sub

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Private Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' A Nothing target becomes Nothing and leads to the exception below. Any other type throws
        ' InvalidCastException.
        Dim targettyped As PhysicalQuantityOfDouble_Pressure = CType(target, PhysicalQuantityOfDouble_Pressure)
        If targettyped IsNot Nothing Then
            targettyped._value = _value
        Else
            Throw New Exception
        End If
    End Sub

    'members of this class, specific ******** end

End Class

End Namespace
