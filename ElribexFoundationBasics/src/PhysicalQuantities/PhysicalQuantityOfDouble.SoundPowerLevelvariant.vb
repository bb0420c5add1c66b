' Defines value classes for sound power levels weighted with A_Filter, C_Filter and Z_Filter. Each
' stores a single Double in the quantity's base unit. A read-only class owns the stored number,
' the shared filter descriptors and the copy routine, and a mutable subclass adds setters and
' SetAs. Reading or writing in a unit goes through the unit registry: the base unit or
' DefaultAndBase passes the number straight through, and any other unit must belong to the same
' quantity and is converted by that unit. The interface copy members all call DeepCopy, which
' builds a new mutable instance.
Imports Elribex.Foundation.Basics.Acoustics
Namespace PhysicalQuantities

    ''' <summary>
    ''' SoundPowerLevel
    ''' With Frequency-filter
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundPowerLevel_A_Filter)
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Implements ISoundLevel(Of A_Filter)
        Implements ISoundPowerLevel(Of A_Filter)

        ''' <summary>
        ''' One filter descriptor shared by every instance of this class. The frequency-filter
        ''' properties below only read from it, so all A_Filter values report the same weighting.
        ''' </summary>
        Friend Shared ReadOnly _freqfilter As New A_Filter
        ''' <summary>
        ''' Shared time-filter descriptor read by the TimeFilter properties. It makes the time
        ''' filter a class-wide constant rather than per-value state.
        ''' </summary>
        Friend Shared ReadOnly _timefilter As New EquivalenceLevel
        ' "real default"
        Friend Shared ReadOnly _baseunit As Units.BaseUnit = _physicalquantity.BaseUnit
        ''' <summary>
        ''' Cached alongside the base unit, so UnitSystem returns a fixed object without consulting
        ''' the descriptor again.
        ''' </summary>
        Friend Shared ReadOnly _unitsystem As Units.UnitSystem = _physicalquantity.UnitSystem

#Region "Constructors"


        ''' <summary>
        ''' Leaves the stored value at whatever the generic base constructor sets it to.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copy constructors: the base class takes the value from the source, so copying from the
        ''' concrete class, its interface or the generic read-only interface all go through the same
        ''' base routine.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_A_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores the number as given and treats it as already in the base unit, with no conversion
        ''' or range check. The parameterless base constructor runs implicitly before the
        ''' assignment.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub


#End Region

        ''' <summary>
        ''' Base-unit value with no unit argument; the mutable subclass shadows this with a settable
        ''' version.
        ''' </summary>
        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get

        End Property

        ''' <summary>
        ''' Returns the value in unit u. The base unit or DefaultAndBase short-circuits to the
        ''' stored number. Otherwise the unit is looked up, checked to belong to this same quantity,
        ''' and its converter maps the internal number to the displayed one. A unit of any other
        ''' quantity throws instead of converting.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As Units.UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum OrElse u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    ' GetInstance resolves the enum to the unit object whose quantity and
                    ' converter are used next.
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_A_Filter Then
                        ' The unit is handled as a derived unit because that type carries the
                        ' internal/displayed conversion used on the next line.
                        Dim bb As Units.DerivedUnit = b
                        Return bb.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get

        End Property

        ''' <summary>
        ''' Returns the cached shared base unit, the same object for all instances.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the quantity descriptor, so whether this type counts as a level is decided
        ''' there, not per instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return PhysicalQuantityOfDouble(Of SoundPowerLevel_A_Filter)._physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Adds a level bonus by plain addition of base-unit numbers; for example, 80 plus a bonus
        ''' of 3 gives 83. No logarithmic combination happens here. The result is a fresh mutable
        ''' instance, and both operands stay untouched. A Nothing operand fails on field access.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' Mirror of the addition: subtracts the bonus numerically, so 80 minus 3 gives 77. It also
        ''' returns a new mutable instance.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
            result._value = a._value - b._value
            Return result
        End Operator

        ''' <summary>
        ''' The four frequency-filter properties forward to the shared A_Filter descriptor, so they
        ''' give identical answers for every instance.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting Implements ISoundLevelBase.FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As System.Type Implements ISoundLevelBase.FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String Implements ISoundLevelBase.FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get

        End Property

        Public ReadOnly Property FrequencyFilterName As String Implements ISoundLevelBase.FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get

        End Property

        ''' <summary>
        ''' The time-filter properties forward the same way, to the shared EquivalenceLevel
        ''' descriptor.
        ''' </summary>
        Public ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype Implements ISoundLevelBase.TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As System.Type Implements ISoundLevelBase.TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String Implements ISoundLevelBase.TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String Implements ISoundLevelBase.TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Central copy routine: builds a new mutable instance through its copy constructor, so a
        ''' copy of a read-only value can be changed without affecting the source. The
        ''' interface-specific DeepCopy members below all return this result.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter(Me)
        End Function

        ''' <summary>
        ''' Overrides the base copy hook so that callers holding the base interface receive this
        ''' class's mutable copy.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPowerLevel_A_Filter)
            Return DeepCopy()
        End Function

        ''' <summary>
        ''' Each explicit interface implementation from here on only exposes DeepCopy under a
        ''' different interface view and returns the same object it builds.
        ''' </summary>
        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
            Return DeepCopy()
        End Function


        Private Function IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable_SoundPowerLevel_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of Acoustics.A_Filter, EquivalenceLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EquivalenceLevel)).DeepCopy
            Return DeepCopy()
        End Function

        ''' <summary>
        ''' Copies only the stored number into an existing mutable target. A Nothing target is
        ''' skipped silently, unlike in the interface version below.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter)
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub

        ''' <summary>
        ''' Interface form of the in-place copy. The Object target is converted to the mutable
        ''' class, and a Nothing target raises an exception instead of being skipped.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim tmp As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter = target
            If tmp IsNot Nothing Then
                tmp._value = _value
            Else
                Throw New System.Exception
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Mutable form: inherits all storage, conversion and copy behaviour, and only adds setters and
    ''' SetAs. Code holding it through the read-only type sees no setters.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Every constructor forwards to the read-only base, so both forms are initialised the same
        ''' way.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' Settable base-unit value. The getter defers to the read-only class, and the setter
        ''' writes the raw number with no unit conversion.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter.Value
            Get
                Return MyBase.Value
            End Get

            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Settable value in unit u. The setter is the inverse of the base getter: the base unit or
        ''' DefaultAndBase stores directly, a unit of the same quantity is converted from displayed
        ''' to internal, and anything else throws. Writing 80 in a unit and reading it back in that
        ''' unit returns 80 when the unit's two conversions invert each other.
        ''' </summary>
        Public Shadows Property Value(u As Units.UnitsEnum) As Double
            Get
                Return MyBase.Value(u)
            End Get
            Set(Value As Double)
                If u = _baseunit.UnitsEnum OrElse u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    ' The lookup and quantity check match the getter, so a unit accepted for
                    ' reading is also accepted for writing.
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_A_Filter Then
                        Dim bb As Units.DerivedUnit = b
                        _value = bb.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Takes another value of the same quantity by reading it in the base unit through its
        ''' default indexed property. The number can therefore be stored without any conversion.
        ''' </summary>
        Public Shadows Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_A_Filter)) Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter.SetAs
            _value = b(Units.UnitsEnum.DefaultAndBase)
        End Sub

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
            Return DeepCopy()
        End Function


    End Class

    ''' <summary>
    ''' SoundPowerLevel
    ''' With Frequency-filter
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundPowerLevel_C_Filter)
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
        Implements ISoundLevel(Of C_Filter)
        Implements ISoundPowerLevel(Of C_Filter)

        ''' <summary>
        ''' Shared C_Filter descriptor. The C-weighted classes repeat the A-weighted pattern with
        ''' their own filter, quantity and type arguments, so behaviour changes made to one pair
        ''' have to be repeated in the other to keep them consistent.
        ''' </summary>
        Friend Shared ReadOnly _freqfilter As New C_Filter
        Friend Shared ReadOnly _timefilter As New EquivalenceLevel
        ' "real default"
        Friend Shared ReadOnly _baseunit As Units.BaseUnit = _physicalquantity.BaseUnit
        Friend Shared ReadOnly _unitsystem As Units.UnitSystem = _physicalquantity.UnitSystem

#Region "Constructors"


        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_C_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores the raw number as a base-unit value, without conversion.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub


#End Region

        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get

        End Property

        ''' <summary>
        ''' Same lookup as the A-weighted version, but only units whose quantity is
        ''' SoundPowerLevel_C_Filter are converted. An A-weighted unit throws here.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As Units.UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum OrElse u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim bb As Units.DerivedUnit = b
                        Return bb.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get

        End Property

        Public Overrides ReadOnly Property BaseUnit As Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return PhysicalQuantityOfDouble(Of SoundPowerLevel_C_Filter)._physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Bonus arithmetic on raw base-unit numbers, as in the A-weighted class; the result is a
        ''' new mutable C-weighted instance.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
            result._value = a._value + b._value
            Return result
        End Operator

        Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
            result._value = a._value - b._value
            Return result
        End Operator

        ''' <summary>
        ''' Frequency and time properties forward to the shared C_Filter and EquivalenceLevel
        ''' descriptors, identical for every instance.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting Implements ISoundLevelBase.FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As System.Type Implements ISoundLevelBase.FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String Implements ISoundLevelBase.FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get

        End Property

        Public ReadOnly Property FrequencyFilterName As String Implements ISoundLevelBase.FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get

        End Property

        Public ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype Implements ISoundLevelBase.TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As System.Type Implements ISoundLevelBase.TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String Implements ISoundLevelBase.TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String Implements ISoundLevelBase.TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

        ''' <summary>
        ''' Returns a mutable C-weighted copy built by its copy constructor; the interface copy
        ''' members below delegate to it.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter(Me)
        End Function

        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPowerLevel_C_Filter)
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
            Return DeepCopy()
        End Function


        Private Function IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable_SoundPowerLevel_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of Acoustics.C_Filter, EquivalenceLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel)).DeepCopy
            Return DeepCopy()
        End Function

        ''' <summary>
        ''' Skips a Nothing target, whereas the IDeepCloneAndDeepCopy version below throws for one.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter)
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim tmp As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter = target
            If tmp IsNot Nothing Then
                tmp._value = _value
            Else
                Throw New System.Exception
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Mutable C-weighted form, adding setters and SetAs over the read-only class.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' The setter stores a raw base-unit number; the getter reads through the read-only base.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter.Value
            Get
                Return MyBase.Value
            End Get

            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Shadows Property Value(u As Units.UnitsEnum) As Double
            Get
                Return MyBase.Value(u)
            End Get
            Set(Value As Double)
                ' Stores directly for the base unit or DefaultAndBase, converts from displayed to
                ' internal for other C-weighted units, and throws otherwise.
                If u = _baseunit.UnitsEnum OrElse u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_C_Filter Then
                        Dim bb As Units.DerivedUnit = b
                        _value = bb.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads the source in base units, so no conversion is needed before storing.
        ''' </summary>
        Public Shadows Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_C_Filter)) Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter.SetAs
            _value = b(Units.UnitsEnum.DefaultAndBase)
        End Sub

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
            Return DeepCopy()
        End Function


    End Class

    ''' <summary>
    ''' Mutable Z-weighted form. It takes _value, _baseunit and the copy routine from its read-only
    ''' base, and adds the same setters and SetAs as the A and C classes.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub


        ''' <summary>
        ''' The setter stores a raw base-unit number; the getter reads through the read-only base.
        ''' </summary>
        Public Shadows Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter.Value
            Get
                Return MyBase.Value
            End Get

            Set(value As Double)
                _value = value
            End Set
        End Property

        Public Shadows Property Value(u As Units.UnitsEnum) As Double
            Get
                Return MyBase.Value(u)
            End Get
            Set(Value As Double)
                ' Same three-way choice as the other setters, with SoundPowerLevel_Z_Filter as the
                ' only quantity accepted for conversion.
                If u = _baseunit.UnitsEnum OrElse u = Units.UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim b As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                    If b.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
                        Dim bb As Units.DerivedUnit = b
                        _value = bb.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Copies the source's base-unit number directly, so the stored value matches the source's
        ''' base-unit reading.
        ''' </summary>
        Public Shadows Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_Z_Filter)) Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter.SetAs
            _value = b(Units.UnitsEnum.DefaultAndBase)
        End Sub

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
            Return DeepCopy()
        End Function


    End Class

End Namespace
