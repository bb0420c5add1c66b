' Provides a double-valued sound power quantity with Z frequency weighting and equivalence-level
' time weighting, as a readonly class plus a mutable subclass that adds setters. Both keep one
' number, _value, in the base unit. Reads and writes in any other unit go through
' PhysicalUnit.GetInstance and a DerivedUnit conversion, and units of other quantities are
' refused. Filter metadata comes from two shared filter objects, so it is the same for every
' instance. Every DeepCopy route, whatever interface it is reached through, returns a new mutable
' instance built from the current one.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities


    ''' <summary>
    ''' Represents a  sound power physical quantity type with default unit.
    ''' </summary>
    <Serializable>
    Public Class PhysicalQuantityOfDouble_SoundPower_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue)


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
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPower_Z_Filter)
            ' The cast selects the readonly-class constructor overload, which hands the object on
            ' to the generic base copy constructor.
            MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly))
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly)
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly)
            ' Accepts any implementation of the quantity interface, so a readonly instance can be
            ' turned into an editable one.
            MyBase.new(sourceObject)
        End Sub

        ''' <summary>
        ''' Overloaded Constructor.
        ''' </summary>
        ''' <param name="invalue"></param>
        Public Sub New(ByVal invalue As Double)
            ' invalue is taken as already in the base unit. The readonly constructor stores it in
            ' _value without conversion, so New(94.0) holds 94.0.
            MyBase.new(invalue)
        End Sub

        ''' <summary>
        ''' Copies b's stored number. DefaultAndBase makes the shown getters return _value
        ''' unconverted, so if b holds 94.0, this also holds 94.0. A Nothing b throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_Z_Filter))
            Value = b.Value(Units.UnitsEnum.DefaultAndBase)
        End Sub


        ''' <summary>
        ''' Shadows the readonly Value to add a setter. Because this class lists the readonly
        ''' interface again, its Implements clause maps that interface's Value to this property for
        ''' mutable instances.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly.Value
            Get
                Return _value
            End Get
            Set(newvalue As Double)
                _value = newvalue
            End Set
        End Property

        Public Shadows Property Value(ByVal u As Units.UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly.Value
            Get
                ' Or evaluates both comparisons. A match on either the base unit or the
                ' DefaultAndBase sentinel returns the stored number unchanged, with no unit
                ' lookup.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only units registered under SoundPower_Z_Filter are converted. DirectCast needs
                ' such a unit to be a DerivedUnit; otherwise it throws InvalidCastException.
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    ' A unit of any other quantity is refused rather than converted.
                    Throw New NotImplementedException
                End If
            End Get
            Set(ByVal Value As Double)
                ' Writes in the base unit or DefaultAndBase store the number as given and skip the
                ' unit lookup.
                If u = Me._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                    Exit Property
                End If
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    ' Converts the caller's number from unit u into the base unit, so the stored
                    ' _value stays in the base unit whichever unit was used to write it.
                    _value = du.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property

        ''' <summary>
        ''' The mutable class declares IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue)
        ''' itself, so it needs its own mapping. It forwards to the inherited DeepCopy, which
        ''' returns a new mutable copy.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return DeepCopy()
        End Function
    End Class


    ''' <summary>
    ''' Represents a  sound power physical quantity type with default unit.
    ''' </summary>
    <Serializable>
    Partial Public Class PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundPower_Z_Filter)
        Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly, ISoundValueOfDouble_Readonly(Of Z_Filter, EquivalenceLevel), IDeepCloneableInitializeFromSourceObject(Of IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly)


        ''' <summary>
        ''' One frequency filter object per class, shared by all instances. The FrequencyFilter
        ''' properties only read from it.
        ''' </summary>
        Public Shared ReadOnly _freqfilter As New Z_Filter
        ''' <summary>
        ''' One time filter object per class, shared by all instances, and read by the TimeFilter
        ''' properties.
        ''' </summary>
        Public Shared ReadOnly _timefilter As New EquivalenceLevel


        ''' <summary>
        ''' Runs once before the class is first used and captures the base unit and unit system from
        ''' the shared _physicalquantity. Value(u) compares against _baseunit, so it has to be set
        ''' before any unit dispatch.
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
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly)
            ' The cast picks the base constructor overload that takes the concrete generic base
            ' class.
            MyBase.New(DirectCast(sourceObject, PhysicalQuantityOfDouble(Of SoundPower_Z_Filter)))
        End Sub

        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly)
            ' Narrows to the generic readonly interface, so the base constructor accepts any
            ' implementation.
            MyBase.new(DirectCast(sourceObject, IPhysicalQuantityOfDouble_readonly(Of SoundPower_Z_Filter)))
        End Sub


        ''' <summary>
        ''' Creates a new object of type .
        ''' </summary>
        ''' <param name="sourceObject">Object of same type.</param>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPower_Z_Filter))
            MyBase.new(sourceObject)
        End Sub


        ''' <summary>
        ''' Overloaded Constructor.
        ''' </summary>
        ''' <param name="invalue"></param>
        Public Sub New(ByVal invalue As Double)
            ' Calls the parameterless base constructor and then overwrites _value, so invalue is
            ' stored without unit conversion.
            MyBase.new()
            _value = invalue
        End Sub

        Public Overloads ReadOnly Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly.Value
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Overrides the base unit-aware getter. The base unit or DefaultAndBase returns _value
        ''' directly. A unit of this quantity is converted through its DerivedUnit. Any other unit
        ''' throws NotImplementedException.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim tu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_Z_Filter Then
                    Dim du As DerivedUnit = DirectCast(tu, DerivedUnit)
                    Return du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property

        ''' <summary>
        ''' BaseUnit and UnitSystem return the shared values captured by the shared constructor, not
        ''' per-instance state.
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
        ''' Delegates to the shared quantity descriptor, so every instance gives the same answer.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#Region "ISoundvalue_Readonly"
        ''' <summary>
        ''' These eight members only relay _freqfilter and _timefilter, so all instances report the
        ''' same weighting metadata.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As Type Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName As String Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As Type Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String Implements Acoustics.ISoundValue_Readonly(Of Z_Filter, EquivalenceLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Builds a new mutable instance from Me through the copy constructor, so copying a
        ''' readonly value yields an editable one.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundPower_Z_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim ret As New PhysicalQuantityOfDouble_SoundPower_Z_Filter(Me)
            Return ret
        End Function

        ''' <summary>
        ''' This method and each interface-specific DeepCopy below forward to DeepCopy, so every
        ''' clone request yields the same mutable type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPower_Z_Filter)
            Return DeepCopy()
        End Function

        Protected Shadows Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue). _
         DeepCopy
            Return DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_Z_Filter Implements Global.Elribex.Foundation.Basics.PhysicalQuantities.IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable_5_DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPower_Z_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundValueOfDouble(Of Z_Filter, EquivalenceLevel) Implements IDeepCloneable(Of ISoundValueOfDouble(Of Z_Filter, EquivalenceLevel)).DeepCopy
            Return DeepCopy()
        End Function


        ''' <summary>
        ''' Copies only _value into an existing target. A Nothing target is ignored silently, unlike
        ''' in the interface version below.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_SoundPower_Z_Filter)
            If target Is Nothing Then Exit Sub
            target._value = _value
        End Sub


        ''' <summary>
        ''' DirectCast throws InvalidCastException for a target of another type. A Nothing target
        ''' passes the cast and then reaches the plain Exception, so callers must pass a non-null
        ''' mutable instance.
        ''' </summary>
        Private Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_SoundPower_Z_Filter = DirectCast(target, PhysicalQuantityOfDouble_SoundPower_Z_Filter)
            If t IsNot Nothing Then
                t._value = _value
            Else
                Throw New Exception
            End If
        End Sub


    End Class


End Namespace
