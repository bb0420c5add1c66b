Namespace PhysicalQuantities
''' <summary>
''' major interface RelativeHumidity
''' </summary>
Public Class PhysicalQuantityOfDouble_RelativeHumidity : Inherits PhysicalQuantityOfDouble_RelativeHumidity_readonly

    ''' <summary>parameterless constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_RelativeHumidity)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_RelativeHumidity_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_RelativeHumidity_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>
    ''' constructor for new quantity with client defined units
    ''' </summary>
    Public Sub New(ByVal invalue As Double)

        ' The value is stored as a base-unit number without conversion.
        MyBase.New(invalue)

    End Sub

    ''' <summary>
    ''' set internal value as the same physical quantity
    ''' </summary>
    ''' <remarks>implements retrieval with unit of from parameter</remarks>
    Public Overloads Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of RelativeHumidity))
        ' The number is taken from the source in DefaultAndBase, so both objects end up holding
        ' the same base-unit number. A Nothing argument throws NullReferenceException.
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
            ' Base unit and DefaultAndBase skip the unit lookup. `Or` evaluates both comparisons,
            ' so _baseunit must already be set.
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                Return _value
            End If

            ' otherwise use generic conversion
            Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then

                Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                Return theUnitAsDerivedUnit.ConvertInternalToDisplayed(_value)
            Else
                Throw New NotImplementedException
            End If
        End Get
        Set(ByVal Value As Double)
            ' Other units are converted to the base unit before being stored, so _value always
            ' holds the base-unit number.
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                _value = Value
            Else
                ' otherwise use generic conversion
                Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
                If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then
                    Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                    ' Throws InvalidCastException if the unit found for this quantity is not a
                    ' DerivedUnit.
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
'''Inherited structural physical quantity class of double where MyBase = RelativeHumidity.
'''see: PhysicalQuantityOfDouble
'''</summary>
Partial Public Class PhysicalQuantityOfDouble_RelativeHumidity_readonly : Inherits PhysicalQuantityOfDouble(Of RelativeHumidity)
    ''' <summary>unit information shared by all instances</summary>
    Shared Sub New()
        ' Runs once before first use of the type and supplies the shared unit information read by
        ' BaseUnit, UnitSystem and Value(u).
        _baseunit = PhysicalQuantityOfDouble(Of RelativeHumidity)._physicalquantity.BaseUnit
        _unitsystem = PhysicalQuantityOfDouble(Of RelativeHumidity)._physicalquantity.UnitSystem
    End Sub

    ''' <summary>parameter less constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor including flags, default in VB.net</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_RelativeHumidity_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_RelativeHumidity_readonly)
        ' The cast binds the call to the base constructor taking the generic read-only interface.
        MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of RelativeHumidity)))
    End Sub

    ''' <summary>copy constructor with conversion from strict interface, basically no flags</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of RelativeHumidity))
        MyBase.New(sourceObject)
    End Sub

    '''<summary>internal value constructor, not for use by custom code</summary>
    Public Sub New(ByVal invalue As Double)
        ' Stored as given; the caller supplies a base-unit number.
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
            ' Only RelativeHumidity units are converted. Any other quantity's unit throws
            ' NotImplementedException.
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.RelativeHumidity Then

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
            Return PhysicalQuantityOfDouble(Of RelativeHumidity)._physicalquantity.IsLevel
        End Get
    End Property

    'members of interface IPhysicalQuantityOfDouble_readonly ******** end


    'members of this class, specific ******** begin

    ''' <summary>addition operator</summary>
    Public Shared Operator +(ByVal a As PhysicalQuantityOfDouble_RelativeHumidity_readonly, ByVal b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDouble_RelativeHumidity
        ' Always returns a new editable instance and leaves both operands unchanged.
        Dim ret As PhysicalQuantityOfDouble_RelativeHumidity = New PhysicalQuantityOfDouble_RelativeHumidity
        ' Base-unit numbers are added as plain doubles with no range limit. For example, 60.0 +
        ' 50.0 gives 110.0.
        ret._value = a._value + b._value
        Return ret
    End Operator

    ''' <summary>subtraction operator</summary>
    Public Shared Operator -(ByVal a As PhysicalQuantityOfDouble_RelativeHumidity_readonly, ByVal b As PhysicalQuantityOfDouble_RelativeHumidity_readonly) As PhysicalQuantityOfDouble_RelativeHumidity
        Dim ret As PhysicalQuantityOfDouble_RelativeHumidity = New PhysicalQuantityOfDouble_RelativeHumidity
        ' For example, 40.0 - 55.0 gives -15.0, and no lower bound is applied.
        ret._value = a._value - b._value
        Return ret
    End Operator

    ''' <summary>data of this class only, no value semantic, no reference semantic</summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_RelativeHumidity
        If TypeOf (Me) IsNot PhysicalQuantityOfDouble_RelativeHumidity_readonly Then
            'this is an unallowed cast-down of the returning object
            Throw New Exception("wrong DeepCopy called")
        End If

        Dim ret As PhysicalQuantityOfDouble_RelativeHumidity
        ' Always builds an editable copy, so the result can be changed without touching this
        ' object.
        ret = New PhysicalQuantityOfDouble_RelativeHumidity(Me)
        DeepCopy = ret
    End Function
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of Foundation.Basics.PhysicalQuantities.RelativeHumidity)
        Return DeepCopy()
    End Function
    ''' <summary>
    ''' All interface DeepCopy members below use the single public DeepCopy, so every path returns
    ''' the same editable type.
    ''' </summary>
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.RelativeHumidity) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Foundation.Basics.PhysicalQuantities.RelativeHumidity)).DeepCopy
        Return DeepCopy()
    End Function


    Private Function DeepCopy1() As IPhysicalQuantityOfDouble_RelativeHumidity Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_RelativeHumidity).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_RelativeHumidity)
        ' A Nothing target is ignored; the interface overload throws instead.
        If target IsNot Nothing Then
            target._value = _value
        End If
    End Sub

    ''' <summary>
    ''' no reference semantics but deepcopy inplace
    ''' </summary>
    Private Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' CType gives Nothing for a Nothing target, which is turned into the exception below. A
        ' target of another type throws InvalidCastException.
        Dim targettyped As PhysicalQuantityOfDouble_RelativeHumidity = CType(target, PhysicalQuantityOfDouble_RelativeHumidity)
        If targettyped IsNot Nothing Then
            targettyped._value = _value
        Else
            Throw New Exception
        End If
    End Sub

    'members of this class, specific ******** end

End Class


''' <summary>
''' major interface SoundEnergyLevel 
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter : Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly

    ''' <summary>parameterless constructor</summary>
    Public Sub New()
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>direct copy constructor</summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    ''' <summary>
    ''' constructor for new quantity with client defined units
    ''' </summary>
    Public Sub New(ByVal invalue As Double)

        MyBase.New(invalue)

    End Sub

    ''' <summary>
    ''' set internal value as the same physical quantity
    ''' </summary>
    ''' <remarks>implements retrieval with unit of from parameter</remarks>
    Public Overloads Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_A_Filter))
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
            If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then

                Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                Return theUnitAsDerivedUnit.ConvertInternalToDisplayed(_value)
            Else
                Throw New NotImplementedException
            End If
        End Get
        Set(ByVal Value As Double)
            If u = _baseunit.UnitsEnum Or u = Foundation.Basics.PhysicalQuantities.Units.UnitsEnum.DefaultAndBase Then
                ' conversion not needed
                _value = Value
            Else
                ' otherwise use generic conversion
                Dim theUnit As Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit = Foundation.Basics.PhysicalQuantities.Units.PhysicalUnit.GetInstance(u)
                If theUnit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                    Dim theUnitAsDerivedUnit As Foundation.Basics.PhysicalQuantities.Units.DerivedUnit = CType(theUnit, Foundation.Basics.PhysicalQuantities.Units.DerivedUnit)
                    _value = theUnitAsDerivedUnit.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

    'members of interface IPhysicalQuantityOfDouble  ******** end

    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
        ' Returns the editable copy made by the inherited DeepCopy of the read-only class.
        Return DeepCopy()
    End Function

End Class


End Namespace
