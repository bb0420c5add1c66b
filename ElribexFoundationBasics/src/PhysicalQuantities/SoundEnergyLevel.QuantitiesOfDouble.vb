' Defines sound energy level quantities with A, C and Z frequency weighting, each stored as one
' Double in its base unit. Each weighting has a read-only class that keeps the value, converts it
' to other units of the same quantity on request, and reports its fixed frequency and time filters
' through shared descriptor instances. A writable subclass adds setters and SetAs. Every deep copy
' produces the writable class, and every typed DeepCopy overload funnels into one public DeepCopy.
' Level offsets are added or subtracted on the raw stored numbers.
#Region "Imports"

Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics


#End Region

Namespace PhysicalQuantities


    ''' <summary>
    ''' Read-only A-weighted sound energy level. It has no setter for _value, but the operators,
    ''' DeepCopy and DeepCopyInPlace still write _value on other instances, and those are always the
    ''' writable subclass.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundEnergyLevel_A_Filter)
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter), ISoundLevelOfDouble(Of A_Filter, EventLevel), IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EventLevel)), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter)), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Shared by every instance, because the weighting is fixed for the class. The
        ''' FrequencyFilter properties forward to this object and never look at the instance.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Elribex.Foundation.Basics.Acoustics.A_Filter
        Private Shared ReadOnly _timefilter As New Elribex.Foundation.Basics.Acoustics.EventLevel
        ''' <summary>
        ''' Taken once from the inherited _physicalquantity descriptor. The Value(u) accessors
        ''' compare against its UnitsEnum to skip conversion. It is Protected so the writable
        ''' subclass can use the same check in its setter.
        ''' </summary>
        Protected Shared ReadOnly _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit = _physicalquantity.BaseUnit
        Private Shared ReadOnly _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem = _physicalquantity.UnitSystem

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The copy constructors hand the source to the base class, which copies the stored value.
        ''' No unit conversion happens, because both sides hold base-unit numbers.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_A_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores invalue as given, so the caller must pass it in the base unit. For example,
        ''' New(60.0) followed by Value(UnitsEnum.DefaultAndBase) gives back 60.0.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        ''' <summary>
        ''' Raw stored number in the base unit, with no lookup. It is the cheapest read and matches
        ''' Value(UnitsEnum.DefaultAndBase).
        ''' </summary>
        Public Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Returns the accual value
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
            Get
                ' Both the quantity's own base unit and the DefaultAndBase marker mean "no
                ' conversion". Any other enum value goes through the unit registry below.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    ' The unit is resolved from its enum through PhysicalUnit.GetInstance, so the
                    ' conversion rule belongs to the unit object and not to this class.
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    ' A unit of a different quantity, such as a C-weighted level unit, is refused
                    ' here instead of being converted as if it matched.
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_A_Filter Then
                        ' Only DerivedUnit carries the internal-to-displayed conversion. A
                        ' matching unit of another unit type makes DirectCast throw
                        ' InvalidCastException.
                        Return (DirectCast(unt, DerivedUnit)).ConvertInternalToDisplayed(_value)
                    Else
                        ' Reached for every unit whose quantity is not A-weighted sound energy
                        ' level.
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Read from the shared quantity descriptor, so all instances of this class report the same
        ''' answer.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel() As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Adds a level offset to the stored base-unit numbers directly. For example, 60 plus an
        ''' offset of 3 gives a new writable instance holding 63, and neither operand changes. Both
        ''' operands are read without a null check, so Nothing throws NullReferenceException.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' Mirror of the + operator. For example, 60 minus 3 gives 57 in a fresh writable instance.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
            result._value = a._value - b._value
            Return result
        End Operator

        ''' <summary>
        ''' The FrequencyFilter properties all come from the shared A_Filter instance. They answer
        ''' the same for every object, even one holding no meaningful value.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum() As FrequencyFilter.FrequencyWeighting Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterType() As Type Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol() As String Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName() As String Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''' <summary>
        ''' The time filter properties forward to the shared EventLevel instance in the same way as
        ''' the frequency filter ones.
        ''' </summary>
        Public ReadOnly Property TimeFilterEnum() As Elribex.Foundation.Basics.Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType() As System.Type Implements ISoundLevelOfDouble(Of A_Filter, EventLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol() As String Implements ISoundLevelOfDouble(Of Acoustics.A_Filter, EventLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName() As String Implements ISoundLevelOfDouble(Of Acoustics.A_Filter, EventLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Central copy routine. All interface DeepCopy members below call it, so any change to
        ''' copying goes here. The result is always the writable class, even when the source is
        ''' read-only.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter

            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly Then
                Throw New Exception("wrong DeepCopy called")
            Else
                ' The constructor it calls copies the stored base-unit value, so the copy is
                ' independent of Me.
                Return New PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter(Me)
            End If

        End Function

        ''' <summary>
        ''' Base-class copy hook. It returns the writable copy typed as the base interface, so
        ''' callers through the base class also get a mutable object.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase

            Return Me.DeepCopy

        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergyLevel_A_Filter)

            Return Me.DeepCopy()

        End Function

        ''' <summary>
        ''' Explicit interface implementations such as this one only narrow the return type. Each
        ''' delegates to DeepCopy, so every path gives the same writable object.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter)).DeepCopy
            Return Me.DeepCopy
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel

            Return DeepCopy()

        End Function
        Private Function IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy
        End Function
        Private Function IDeepCloneable_DeepCopyToIPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter() As IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of A_Filter, EventLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EventLevel)).DeepCopy

            Return DeepCopy()

        End Function

        ''' <summary>
        ''' Copies the stored value into an existing writable object instead of allocating a new
        ''' one. A Nothing target is ignored silently, unlike the interface version below.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter)

            If Not target Is Nothing Then target._value = Me._value

        End Sub

        ' Implementation from interface IDeepCloneAndDeepCopy

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace

            ' DirectCast throws InvalidCastException when target is some other type. A Nothing
            ' target passes the cast and reaches the Else branch.
            Dim targetobject As PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter = DirectCast(target, PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter)
            ' Through the interface, a Nothing target raises a plain Exception instead of being
            ' ignored.
            If Not targetobject Is Nothing Then targetobject._value = Me._value Else Throw New Exception

        End Sub

    End Class

    ''' <summary>
    ''' C-weighted counterpart of the A-weighted read-only class. Storage, conversion, operators and
    ''' copying work the same way, and only the shared frequency filter and the quantity enum
    ''' checked in Value(u) differ.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundEnergyLevel_C_Filter)
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly, IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter), ISoundLevelOfDouble(Of C_Filter, EventLevel), IDeepCloneable(Of ISoundLevelOfDouble(Of C_Filter, EventLevel)), IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter)), IDeepCloneAndDeepCopy

        ''' <summary>
        ''' Shared C_Filter descriptor. It is the only thing that sets this class's frequency filter
        ''' answers apart from the A-weighted class.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Elribex.Foundation.Basics.Acoustics.C_Filter
        Private Shared ReadOnly _timefilter As New Elribex.Foundation.Basics.Acoustics.EventLevel
        Protected Shared ReadOnly _baseunit As Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit = _physicalquantity.BaseUnit
        Private Shared ReadOnly _unitsystem As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem = _physicalquantity.UnitSystem

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_C_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The value is taken as a base-unit number without conversion, as in the A-weighted class.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            _value = invalue
        End Sub

        Public Overloads ReadOnly Property Value() As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Returns the accual value
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitsEnum) As Double
            Get
                ' Base unit and DefaultAndBase return the stored number unchanged. Other units
                ' must belong to the C-weighted quantity, or the getter throws
                ' NotImplementedException.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        ' Conversion belongs to the DerivedUnit, so a unit of another type fails
                        ' at the cast.
                        Return (DirectCast(unt, DerivedUnit)).ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
        End Property

        Public Overrides ReadOnly Property BaseUnit() As Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem() As Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem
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
        ''' The offset is added to the raw stored value. For example, 80 plus an offset of 2 gives a
        ''' new writable C-weighted level holding 82.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' Subtracts the offset from the raw stored value. For example, 80 minus 2 gives 78.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
            result._value = a._value - b._value
            Return result
        End Operator

        Public ReadOnly Property FrequencyFilterEnum() As FrequencyFilter.FrequencyWeighting Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterType() As Type Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol() As String Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName() As String Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        Public ReadOnly Property TimeFilterEnum() As Elribex.Foundation.Basics.Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType() As System.Type Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol() As String Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName() As String Implements ISoundLevelOfDouble(Of C_Filter, EventLevel).TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' All C-weighted copy paths end here and return a writable
        ''' PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter built from Me.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter

            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly Then
                Throw New Exception("wrong DeepCopy called")
            Else
                Return New PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter(Me)
            End If

        End Function

        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase

            Return Me.DeepCopy

        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergyLevel_C_Filter)

            Return Me.DeepCopy()

        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter)).DeepCopy
            Return Me.DeepCopy
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel

            Return DeepCopy()

        End Function
        Private Function IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy
        End Function
        Private Function IDeepCloneable_DeepCopyToIPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter() As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of C_Filter, EventLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of C_Filter, EventLevel)).DeepCopy

            Return DeepCopy()

        End Function

        ''' <summary>
        ''' Overwrites only the target's stored value. A Nothing target leaves nothing changed and
        ''' raises no error.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter)

            If Not target Is Nothing Then target._value = Me._value

        End Sub

        ' Implementation from interface IDeepCloneAndDeepCopy

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace

            ' A wrong target type fails at DirectCast, and a Nothing target gets to the Else
            ' branch, which throws.
            Dim targetobject As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter = DirectCast(target, PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter)
            If Not targetobject Is Nothing Then targetobject._value = Me._value Else Throw New Exception

        End Sub

    End Class

    ''' <summary>
    ''' Writable C-weighted level. It inherits storage, filters and copying from the read-only class
    ''' and adds setters for the raw value and for values given in another unit.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Accepts another writable instance directly, so copying between two mutable objects needs
        ''' no cast to the read-only type.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The value is forwarded unchanged, so it must already be in the base unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Copies from any read-only C-weighted quantity by reading it through DefaultAndBase, so
        ''' the source gives its base-unit number and no conversion happens here. A Nothing b throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_C_Filter))
            Me._value = b.Value(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' Plain base-unit access. Writing here skips every unit check, so the caller owns the
        ''' unit.
        ''' </summary>
        Public Overloads Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Redeclares the unit-aware accessor with a setter. The getter uses the same rules as the
        ''' read-only version.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        Return (DirectCast(unt, DerivedUnit)).ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' For the base unit or DefaultAndBase the incoming number is stored as it is. For
                ' example, setting 70 this way stores 70.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_C_Filter Then
                        ' Other units convert from the displayed form into the base-unit form
                        ' before storing, so _value always stays in the base unit.
                        _value = DirectCast(unt, DerivedUnit).ConvertDisplayedToInternal(Value)
                    Else
                        ' The setter rejects units of other quantities, the same way the getter
                        ' does, so nothing is stored.
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel

            Return DeepCopy()

        End Function
    End Class

    ''' <summary>
    ''' Writable Z-weighted level. It follows the same pattern as the C-weighted writable class and
    ''' builds on the read-only Z-weighted class.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The value is passed on unconverted, so it must be in the base unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Reads the source through DefaultAndBase, so only base-unit numbers are exchanged between
        ''' quantities of the same weighting.
        ''' </summary>
        Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_Z_Filter))
            Me._value = b.Value(UnitsEnum.DefaultAndBase)
        End Sub

        Public Overloads Property Value() As Double
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Getter and setter both accept only the base unit, DefaultAndBase, or a DerivedUnit whose
        ''' quantity is the Z-weighted sound energy level. Any other unit throws.
        ''' </summary>
        Public Overloads Property Value(u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then
                        Return (DirectCast(unt, DerivedUnit)).ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' _baseunit is the inherited Protected shared field, so the shortcut compares
                ' against the Z-weighted quantity's own base unit.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim unt As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    If unt.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then
                        ' Converts from the displayed form to the internal form so _value stays in
                        ' the base unit. A later Value(u) read with the same unit converts it
                        ' back.
                        _value = DirectCast(unt, DerivedUnit).ConvertDisplayedToInternal(Value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel

            Return DeepCopy()

        End Function

    End Class

End Namespace
