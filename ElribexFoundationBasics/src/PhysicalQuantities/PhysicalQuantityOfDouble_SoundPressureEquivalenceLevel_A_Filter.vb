' Provides a double-valued A-weighted equivalent sound pressure level as a readonly class plus a
' mutable subclass that adds setters. The number is kept in _value in the base unit. Other units
' of the same quantity are reached through PhysicalUnit.GetInstance and a DerivedUnit conversion,
' and units of other quantities are refused. Adding or subtracting a LogLevelbonus works on the
' raw stored numbers and produces a new mutable level. Filter metadata comes from shared A_Filter
' and EquivalenceLevel objects, and every DeepCopy route returns a new mutable instance.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


    ''' <summary>
    ''' Represents a  sound pressure physical quantity type with default unit.
    ''' </summary>
    <Serializable>
    Public Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel)


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter)
            ' The cast routes the call to the readonly-class constructor overload.
            MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly))
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly)
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly)
            ' Accepts any implementation of the level interface, so a readonly level can be made
            ' editable.
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Overloaded Constructor.
        ''' </summary>
        ''' <param name="invalue"></param>
        Public Sub New(ByVal invalue As Double)
            ' invalue is taken as already in the base unit and is stored unconverted by the
            ' readonly constructor. For example, New(85.0) holds 85.0.
            MyBase.new(invalue)
        End Sub

        ''' <summary>
        ''' The parameter type admits only values of this same quantity. DefaultAndBase returns b's
        ''' stored number unconverted in the shown getters, so 85.0 in b becomes 85.0 here. A
        ''' Nothing b throws NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_A_Filter))
            Value = b.Value(Units.UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Shadows the readonly Value to add a setter. Listing the interface again remaps its Value
        ''' to this property for mutable instances.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly.Value
            Get
                Return _value
            End Get
            Set(newvalue As Double)
                _value = newvalue
            End Set
        End Property

        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly.Value
            Get
                ' Or evaluates both comparisons. Either the base unit or DefaultAndBase returns
                ' _value with no conversion.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only units of SoundPressureEquivalenceLevel_A_Filter are converted. DirectCast
                ' throws InvalidCastException if such a unit is not a DerivedUnit.
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
            Set(ByVal Value As Double)
                ' Base-unit and DefaultAndBase writes store the number as given and return before
                ' any unit lookup.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                    Exit Property
                End If
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    ' Stores the number converted into the base unit, so later reads in any unit
                    ' start from the same internal value.
                    _value = du.ConvertDisplayedToInternal(Value)
                Else
                    ' Writing through a unit of another quantity throws, and _value is left
                    ' unchanged.
                    Throw New NotImplementedException
                End If
            End Set
        End Property

        ''' <summary>
        ''' Needed because the mutable class declares IDeepCloneable(Of
        ''' IPhysicalQuantityOfDouble_SoundLevel) itself. It returns the inherited DeepCopy result.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return DeepCopy()
        End Function
    End Class


    ''' <summary>
    ''' Represents a  sound pressure physical quantity type with default unit.
    ''' </summary>
    <Serializable>
    Partial Public Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_A_Filter)
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, ISoundLevelOfDouble_Readonly(Of A_Filter, EquivalenceLevel), IDeepCloneableInitializeFromSourceObject(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly)


        ''' <summary>
        ''' A single A_Filter shared by every instance of the class. The FrequencyFilter properties
        ''' only read from it.
        ''' </summary>
        Public Shared ReadOnly _freqfilter As New A_Filter
        ''' <summary>
        ''' A single EquivalenceLevel shared by every instance, and read by the TimeFilter
        ''' properties.
        ''' </summary>
        Public Shared ReadOnly _timefilter As New EquivalenceLevel


        ''' <summary>
        ''' Runs once before first use and captures the base unit and unit system from the shared
        ''' _physicalquantity. Value(u) and the BaseUnit and UnitSystem properties depend on these
        ''' fields.
        ''' </summary>
        Shared Sub New()
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly)
            ' The cast selects the base constructor overload that takes the concrete generic base
            ' class.
            MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_A_Filter)))
        End Sub

        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly)
            ' Narrows to the generic readonly interface so the base constructor accepts any
            ' implementation.
            MyBase.new(DirectCast(sourceObject, IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_A_Filter)))
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_A_Filter))
            MyBase.new(sourceObject)
        End Sub


        ''' <summary>
        ''' Overloaded Constructor.
        ''' </summary>
        ''' <param name="invalue"></param>
        Public Sub New(ByVal invalue As Double)
            ' Calls the parameterless base constructor and then sets _value directly, so invalue
            ' is not converted.
            MyBase.new()
            _value = invalue
        End Sub

        Public Overloads ReadOnly Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly.Value
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Unit dispatch: the base unit or DefaultAndBase returns _value. A unit of this quantity
        ''' goes through its DerivedUnit's ConvertInternalToDisplayed. Any other unit throws
        ''' NotImplementedException.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_A_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared base unit captured by the shared constructor, so the value is the
        ''' same for every instance.
        ''' </summary>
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
        ''' Delegates to the shared quantity descriptor, so the answer is identical for all
        ''' instances.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#Region "Operator Overloads"
        ''' <summary>
        ''' Adds the bonus's stored number to the level's stored number with no unit conversion and
        ''' returns a new mutable level, leaving both operands unchanged. For example, 85.0 + 3.0
        ''' stores 88.0. A Nothing operand throws NullReferenceException.
        ''' </summary>
        Public Overloads Shared Operator +(ByVal a As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
            Dim c As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
            c._value = a._value + b._value
            Return c
        End Operator

        ''' <summary>
        ''' Mirror of the + operator on the raw stored numbers. For example, 85.0 - 3.0 stores 82.0
        ''' in a new mutable result.
        ''' </summary>
        Public Overloads Shared Operator -(ByVal a As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly, ByVal b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
            Dim c As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
            c._value = a._value - b._value
            Return c
        End Operator
#End Region

#Region "ISoundLevel_Readonly"
        ''' <summary>
        ''' These eight members only relay the shared _freqfilter and _timefilter, so every instance
        ''' reports the same A-weighting and equivalence-level metadata.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As Type Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName As String Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As Type Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String Implements Acoustics.ISoundValue_Readonly(Of A_Filter, EquivalenceLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Builds a new mutable instance from Me through the copy constructor, so even a readonly
        ''' level yields an editable copy.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim ret As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter(Me)
            Return ret
        End Function

        ''' <summary>
        ''' This method and each interface-specific DeepCopy that follows forward to DeepCopy, so
        ''' all clone routes produce the same mutable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_A_Filter)
            Return DeepCopy()
        End Function

        Protected Shadows Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel). _
         DeepCopy
            Return DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter Implements Global.Elribex.Foundation.Basics.PhysicalQuantities.IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable_5_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of A_Filter, EquivalenceLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EquivalenceLevel)).DeepCopy
            Return DeepCopy()
        End Function


        ''' <summary>
        ''' Copies only _value into an existing target. A Nothing target is ignored silently, unlike
        ''' in the interface version below.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter)
            If target Is Nothing Then Exit Sub
            target._value = _value
        End Sub


        ''' <summary>
        ''' DirectCast throws InvalidCastException for a target of another type. A Nothing target
        ''' passes the cast and then reaches the plain Exception.
        ''' </summary>
        Private Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter = DirectCast(target, PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter)
            If t IsNot Nothing Then
                t._value = _value
            Else
                Throw New Exception
            End If
        End Sub


    End Class


End Namespace
