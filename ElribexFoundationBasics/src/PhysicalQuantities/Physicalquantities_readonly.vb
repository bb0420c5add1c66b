' Defines value holders for sound energy quantities weighted by the Z, A and C frequency filters.
' Each holder keeps one Double in the quantity's base unit and converts it to other units of the
' same quantity when asked. Each read-only class carries the stored value, the unit lookup, the
' filter metadata and the copy logic; the A and C settable subclasses add writable Value
' properties and SetAs. The Z-level class instead hands out its settable counterpart from DeepCopy
' and from its + and - operators. Filter descriptors, base unit and unit system are shared per
' class and taken from the inherited _physicalquantity when the type initialises, and every
' DeepCopy route returns the settable type.
Imports Elribex.Foundation.Basics.Acoustics
Namespace PhysicalQuantities

''' <summary>
''' Read-only Z-weighted sound energy level with event-level time weighting; it adds arithmetic with
''' a level bonus, and every result is a new settable instance.
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundEnergyLevel_Z_Filter)
    Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly
    Implements IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergyLevel_Z_Filter)

    ''' <summary>
    ''' Created once per class and shared by all instances, so the filter properties below report
    ''' the same Z weighting and EventLevel time weighting for every object.
    ''' </summary>
    Private Shared ReadOnly _freqfilter As Acoustics.Z_Filter = New Acoustics.Z_Filter
    Private Shared ReadOnly _timefilter As Acoustics.EventLevel = New Acoustics.EventLevel
    ''' <summary>
    ''' Protected so that subclasses compare requested units against the same base unit; both fields
    ''' are fixed from the inherited quantity descriptor at type initialisation and never change
    ''' afterwards.
    ''' </summary>
    Protected Shared ReadOnly _baseunit As Units.BaseUnit = _physicalquantity.BaseUnit
    Private Shared ReadOnly _unitsystem As Units.UnitSystem = _physicalquantity.UnitSystem

    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' The cast selects the base constructor overload that takes the generic class, so the
    ''' class-to-class copy path runs rather than the interface one.
    ''' </summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly)
        MyBase.New(CType(sourceObject, PhysicalQuantityOfDouble(Of SoundEnergyLevel_Z_Filter)))
    End Sub
    ''' <summary>
    ''' Widening to the generic read-only interface routes the copy through the base constructor
    ''' that reads from any implementer of that interface.
    ''' </summary>
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly)
        MyBase.new(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_Z_Filter)))
    End Sub
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_Z_Filter))
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Stores the argument directly as the internal base-unit value, without any conversion; the
    ''' parameterless base constructor runs implicitly first.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        Me._value = invalue
    End Sub


    ''' <summary>
    ''' This property returns the value in SI units.
    ''' </summary>
    Public Overloads ReadOnly Property Value() As Double Implements IValueReadable.Value
        Get
            Return _value
        End Get
    End Property

    ''' <summary>
    ''' This property returns the value in desired units
    ''' </summary>
    Public Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
        Get
            Dim y As Units.PhysicalUnit
            ' The quantity's own base unit and the DefaultAndBase marker both return the stored
            ' number unchanged, e.g. a stored 2.5 is returned as 2.5.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                ' Any other unit is resolved to its unit object; only units registered for this
                ' same quantity are converted, and units of any other quantity raise
                ' NotImplementedException.
                y = Units.PhysicalUnit.GetInstance(u)
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergyLevel_Z_Filter Then
                    ' A non-base unit of this quantity must be a DerivedUnit, otherwise CType
                    ' throws InvalidCastException; the conversion maps the internal value onto
                    ' that unit's displayed scale.
                    With CType(y, Units.DerivedUnit)
                        Return .ConvertInternalToDisplayed(Me._value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property BaseUnit() As Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    Public Overrides ReadOnly Property UnitSystem() As Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    ''' <summary>
    ''' Answered by the shared quantity descriptor of the generic base closed over this quantity,
    ''' not by instance state.
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel As Boolean
        Get
            Return PhysicalQuantityOfDouble(Of SoundEnergyLevel_Z_Filter)._physicalquantity.IsLevel
        End Get
    End Property

    ''' <summary>
    ''' Adds a level bonus by plain addition of the internal values, with no logarithmic step: a
    ''' level of 60 plus a bonus of 3 gives a new settable instance holding 63. Neither operand is
    ''' modified, and a Nothing operand throws NullReferenceException when its field is read.
    ''' </summary>
    Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Dim dm As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter = New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter()
        dm._value = a._value + b._value
        Return dm
    End Operator

    ''' <summary>
    ''' Mirror of the + operator: a level of 60 minus a bonus of 3 gives a new settable instance
    ''' holding 57, and both operands stay as they were.
    ''' </summary>
    Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Dim dm As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter = New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter()
        dm._value = a._value - b._value
        Return dm
    End Operator


    ''' <summary>
    ''' Each of the four frequency-filter properties forwards to the shared Z_Filter object, so the
    ''' answers are identical across instances.
    ''' </summary>
    Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements IFrequencyFilterBase.FrequencyFilterEnum
        Get
            Return _freqfilter.FrequencyFilterEnum
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterType As Type Implements IFrequencyFilterBase.FrequencyFilterType
        Get
            Return _freqfilter.FrequencyFilterType
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterSymbol As String Implements IFrequencyFilterBase.FrequencyFilterSymbol
        Get
            Return _freqfilter.FrequencyFilterSymbol
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterName As String Implements IFrequencyFilterBase.FrequencyFilterName
        Get
            Return _freqfilter.FrequencyFilterName
        End Get
    End Property

    ''' <summary>
    ''' Each of the four time-filter properties forwards in the same way to the shared EventLevel
    ''' descriptor.
    ''' </summary>
    Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements ITimeFilterBase.TimeFilterEnum
        Get
            Return _timefilter.TimeFilterEnum
        End Get
    End Property

    Public ReadOnly Property TimeFilterType As Type Implements ITimeFilterBase.TimeFilterType
        Get
            Return _timefilter.TimeFilterType
        End Get
    End Property

    Public ReadOnly Property TimeFilterSymbol As String Implements ITimeFilterBase.TimeFilterSymbol
        Get
            Return _timefilter.TimeFilterSymbol
        End Get
    End Property

    Public ReadOnly Property TimeFilterName As String Implements ITimeFilterBase.TimeFilterName
        Get
            Return _timefilter.TimeFilterName
        End Get
    End Property

    ''' <summary>
    ''' Returns a new settable instance built from this object by the settable class's copy
    ''' constructor, so a caller holding only a read-only view gets a writable object.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        If TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly Then
            Dim db As New PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter(Me)
            Return db
        Else
            Throw New System.Exception("wrong DeepCopy called")
        End If
    End Function
    ''' <summary>
    ''' This wrapper and the five that follow all return DeepCopy's result, so every interface view
    ''' receives the same settable type, widened to that interface's return type.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergyLevel_Z_Filter)
        Return DeepCopy()
    End Function
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter)).DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly() As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly.DeepCopy
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter() As IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter).DeepCopy
        Return DeepCopy()
    End Function
    Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel) Implements IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel)).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' Copies only the stored value into an existing settable instance; a Nothing target is ignored
    ''' without error.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter)
        If target IsNot Nothing Then target._value = _value
    End Sub
    ''' <summary>
    ''' Untyped entry point: CType throws InvalidCastException for a target of another type, and a
    ''' Nothing target reaches the Else branch and throws, unlike the typed overload, which ignores
    ''' Nothing.
    ''' </summary>
    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim dm As PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter = CType(target, PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter)
        If dm IsNot Nothing Then
            dm._value = _value
        Else
            Throw New System.Exception
        End If
    End Sub


End Class


''' <summary>
''' Writable A-weighted sound energy. Storage, unit lookup, filter metadata and DeepCopy come from
''' the read-only class; this class adds setters for both Value forms and SetAs.
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergy_A_Filter
    Inherits PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
    Implements IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_settable
    Implements IPhysicalQuantityOfDoubleWithUnitDefault_settable(Of SoundEnergy_A_Filter)

    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' The cast explicitly selects the read-only class's copy constructor for a settable source.
    ''' </summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_A_Filter)
        MyBase.new(CType(sourceObject, PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly))
    End Sub
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Forwarded unchanged to the read-only constructor, which stores the number as the base-unit
    ''' value.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        MyBase.new(invalue)
    End Sub

    ''' <summary>
    ''' Reads the source through its default indexed property with DefaultAndBase, so the base-unit
    ''' number is copied without conversion. The generic type argument limits sources to the same
    ''' A-weighted quantity, and a Nothing source throws NullReferenceException.
    ''' </summary>
    Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_A_Filter))
        _value = b(Units.UnitsEnum.DefaultAndBase)
    End Sub

    ''' <summary>
    '''  This property gets the value in SI
    ''' </summary>
    Public Overloads Property Value() As Double Implements IValueReadable.Value, IValueWritable.Value
        Get
            Return _value
        End Get
        Set(value As Double)
            ' Writes the raw internal value and skips unit handling entirely; callers must already
            ' hold base-unit numbers.
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' This property gets or sets the value in particular units
    ''' </summary>
    Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double Implements ValueReadableByUnitEnum.Value, ValueWriteableByUnum.Value
        Get
            Dim y As Units.PhysicalUnit
            ' Reading uses the same rule as the read-only class: the base unit or DefaultAndBase
            ' returns the stored value, and other units of this quantity go through their
            ' DerivedUnit.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                y = Units.PhysicalUnit.GetInstance(u)
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Return .ConvertInternalToDisplayed(Me._value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            Dim y As Units.PhysicalUnit
            ' Writing in the base unit or DefaultAndBase stores the number exactly as given.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Me._value = Value
            Else
                ' Writing x in another unit u of this quantity stores
                ' ConvertDisplayedToInternal(x), so reading back in u yields
                ' ConvertInternalToDisplayed of that stored number. For a unit of another quantity
                ' the exception is raised before any assignment, leaving _value unchanged.
                y = Units.PhysicalUnit.GetInstance(u)
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Me._value = .ConvertDisplayedToInternal(Value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the inherited DeepCopy result, a new settable A-weighted instance, typed as the
    ''' sound-value interface.
    ''' </summary>
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function
End Class

''' <summary>
''' Read-only A-weighted sound energy value with event-level time weighting; unlike the Z level
''' class it defines no operators, and its cloning contract uses ISoundValueOfDouble.
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundEnergy_A_Filter)
    Implements IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
    Implements IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergy_A_Filter)

    ''' <summary>
    ''' Shared per class, so every A-weighted instance reports the same A weighting and EventLevel
    ''' time weighting.
    ''' </summary>
    Private Shared ReadOnly _freqfilter As Acoustics.A_Filter = New Acoustics.A_Filter
    Private Shared ReadOnly _timefilter As Acoustics.EventLevel = New Acoustics.EventLevel
    ''' <summary>
    ''' Protected so that the settable subclass's Value(u) getter and setter compare against this
    ''' same base unit; both fields are fixed when the type initialises.
    ''' </summary>
    Protected Shared ReadOnly _baseunit As Units.BaseUnit = _physicalquantity.BaseUnit
    Private Shared ReadOnly _unitsystem As Units.UnitSystem = _physicalquantity.UnitSystem

    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' The cast picks the base constructor overload for the generic class instead of the interface
    ''' overload.
    ''' </summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly)
        MyBase.New(CType(sourceObject, PhysicalQuantityOfDouble(Of SoundEnergy_A_Filter)))
    End Sub
    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly)
        MyBase.new(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_A_Filter)))
    End Sub
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_A_Filter))
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' The number is taken as already being in the base unit and is stored without conversion.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        Me._value = invalue
    End Sub


    ''' <summary>
    ''' This property returns the value in SI units.
    ''' </summary>
    Public Overloads ReadOnly Property Value() As Double Implements IValueReadable.Value
        Get
            Return _value
        End Get
    End Property

    ''' <summary>
    ''' This property returns the value in desired units
    ''' </summary>
    Public Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
        Get
            Dim y As Units.PhysicalUnit
            ' A stored value is returned unchanged for the base unit or DefaultAndBase.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                y = Units.PhysicalUnit.GetInstance(u)
                ' Conversion happens only for units whose quantity is A-weighted sound energy; any
                ' other quantity raises NotImplementedException, and a unit that is not a
                ' DerivedUnit fails the CType.
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_A_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Return .ConvertInternalToDisplayed(Me._value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property BaseUnit() As Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    Public Overrides ReadOnly Property UnitSystem() As Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    ''' <summary>
    ''' Reads the flag from the generic base's shared descriptor for this quantity, so it is the
    ''' same for every instance.
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel() As Boolean
        Get
            Return PhysicalQuantityOfDouble(Of SoundEnergy_A_Filter)._physicalquantity.IsLevel
        End Get
    End Property

    ''' <summary>
    '''  This property gets the physical Frequencyfilter enumeration
    ''' </summary>
    Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements IFrequencyFilterBase.FrequencyFilterEnum
        Get
            Return _freqfilter.FrequencyFilterEnum
        End Get
    End Property

    ''' <summary>
    ''' The remaining frequency-filter properties also forward to the shared A_Filter descriptor.
    ''' </summary>
    Public ReadOnly Property FrequencyFilterType As Type Implements IFrequencyFilterBase.FrequencyFilterType
        Get
            Return _freqfilter.FrequencyFilterType
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterSymbol As String Implements IFrequencyFilterBase.FrequencyFilterSymbol
        Get
            Return _freqfilter.FrequencyFilterSymbol
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterName As String Implements IFrequencyFilterBase.FrequencyFilterName
        Get
            Return _freqfilter.FrequencyFilterName
        End Get
    End Property

    ''' <summary>
    '''  This property gets the physical Timefilter enumeration
    ''' </summary>
    Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements ITimeFilterBase.TimeFilterEnum
        Get
            Return _timefilter.TimeFilterEnum
        End Get
    End Property

    ''' <summary>
    ''' Type, symbol and name of the time filter come from the shared EventLevel descriptor.
    ''' </summary>
    Public ReadOnly Property TimeFilterType As Type Implements ITimeFilterBase.TimeFilterType
        Get
            Return _timefilter.TimeFilterType
        End Get
    End Property

    Public ReadOnly Property TimeFilterSymbol As String Implements ITimeFilterBase.TimeFilterSymbol
        Get
            Return _timefilter.TimeFilterSymbol
        End Get
    End Property

    Public ReadOnly Property TimeFilterName As String Implements ITimeFilterBase.TimeFilterName
        Get
            Return _timefilter.TimeFilterName
        End Get
    End Property

    ''' <summary>
    ''' Builds a new settable instance through the settable constructor that takes a read-only
    ''' source, which passes that source back to this class's copy constructor.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergy_A_Filter
        If TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly Then
            Dim db As New PhysicalQuantityOfDouble_SoundEnergy_A_Filter(Me)
            Return db
        Else
            Throw New System.Exception("wrong DeepCopy called")
        End If
    End Function
    ''' <summary>
    ''' Every interface-specific clone below delegates to DeepCopy, so all of them yield a settable
    ''' A-weighted instance.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergy_A_Filter)
        Return DeepCopy()
    End Function
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter)).DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly() As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter Implements IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly.DeepCopy
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergy_A_Filter() As IPhysicalQuantityOfDouble_SoundEnergy_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_A_Filter).DeepCopy
        Return DeepCopy()
    End Function
    Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundValueOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel) Implements IDeepCloneable(Of Acoustics.ISoundValueOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel)).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' Transfers only the stored value into an existing settable instance; a Nothing target is
    ''' skipped silently.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergy_A_Filter)
        If target IsNot Nothing Then target._value = _value
    End Sub
    ''' <summary>
    ''' Implements the untyped contract: a target of the wrong type makes CType throw
    ''' InvalidCastException, and a Nothing target throws from the Else branch.
    ''' </summary>
    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim db As PhysicalQuantityOfDouble_SoundEnergy_A_Filter = CType(target, PhysicalQuantityOfDouble_SoundEnergy_A_Filter)
        If db IsNot Nothing Then
            db._value = _value
        Else
            Throw New System.Exception
        End If
    End Sub

End Class

''' <summary>
''' Writable C-weighted sound energy. It mirrors the A-weighted settable class and adds setters and
''' SetAs on top of the read-only C class.
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergy_C_Filter
    Inherits PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
    Implements IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_settable
    Implements IPhysicalQuantityOfDoubleWithUnitDefault_settable(Of SoundEnergy_C_Filter)

    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Casting to the read-only class picks that class's copy constructor for a settable source.
    ''' </summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_C_Filter)
        MyBase.new(CType(sourceObject, PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly))
    End Sub

    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly)
        MyBase.new(sourceObject)
    End Sub

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly)
        MyBase.new(sourceObject)
    End Sub

    ''' <summary>
    ''' Passed straight to the read-only constructor, which stores the number as the base-unit
    ''' value.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        MyBase.new(invalue)
    End Sub

    ''' <summary>
    ''' Copies the source's base-unit number via DefaultAndBase, without conversion; only sources of
    ''' the C-weighted quantity are accepted by the type argument.
    ''' </summary>
    Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_C_Filter))
        _value = b(Units.UnitsEnum.DefaultAndBase)
    End Sub

    ''' <summary>
    '''  This property gets the value in SI
    ''' </summary>
    Public Overloads Property Value() As Double Implements IValueReadable.Value, IValueWritable.Value
        Get
            Return _value
        End Get
        Set(value As Double)
            ' Stores the number as the internal value, with no unit check or conversion.
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' This property gets or sets the value in particular units
    ''' </summary>
    Public Overloads Property Value(ByVal u As Units.UnitsEnum) As Double Implements ValueReadableByUnitEnum.Value, ValueWriteableByUnum.Value
        Get
            Dim y As Units.PhysicalUnit
            ' The base unit or DefaultAndBase short-circuits the unit lookup and returns the
            ' stored number.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                y = Units.PhysicalUnit.GetInstance(u)
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Return .ConvertInternalToDisplayed(Me._value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            Dim y As Units.PhysicalUnit
            ' A base-unit or DefaultAndBase write stores the number exactly as given.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Me._value = Value
            Else
                y = Units.PhysicalUnit.GetInstance(u)
                ' Other units must belong to C-weighted sound energy and are converted to the
                ' internal scale before storing; any other quantity throws before _value is
                ' touched.
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Me._value = .ConvertDisplayedToInternal(Value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the inherited DeepCopy result, a new settable C-weighted instance, typed as the
    ''' sound-value interface.
    ''' </summary>
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function

End Class


''' <summary>
''' Read-only C-weighted sound energy value with event-level time weighting, structured the same way
''' as the A-weighted read-only class.
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundEnergy_C_Filter)
    Implements IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
    Implements IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundEnergy_C_Filter)

    ''' <summary>
    ''' One C_Filter and one EventLevel descriptor per class, shared by all instances.
    ''' </summary>
    Private Shared ReadOnly _freqfilter As Acoustics.C_Filter = New Acoustics.C_Filter
    Private Shared ReadOnly _timefilter As Acoustics.EventLevel = New Acoustics.EventLevel
    ''' <summary>
    ''' Protected for the settable subclass's unit comparisons; both values are fixed from the
    ''' inherited quantity descriptor at type initialisation.
    ''' </summary>
    Protected Shared ReadOnly _baseunit As Units.BaseUnit = _physicalquantity.BaseUnit
    Private Shared ReadOnly _unitsystem As Units.UnitSystem = _physicalquantity.UnitSystem

    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' The cast chooses the generic-class copy constructor of the base over the interface overload.
    ''' </summary>
    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly)
        MyBase.New(CType(sourceObject, PhysicalQuantityOfDouble(Of SoundEnergy_C_Filter)))
    End Sub
    ''' <summary>
    ''' Widened to the generic read-only interface so that the base's interface-reading copy
    ''' constructor is used.
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly)
        MyBase.new(CType(sourceObject, IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_C_Filter)))
    End Sub
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_C_Filter))
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' No conversion is applied: the number becomes the stored base-unit value.
    ''' </summary>
    Public Sub New(ByVal invalue As Double)
        Me._value = invalue
    End Sub


    ''' <summary>
    ''' This property returns the value in SI units.
    ''' </summary>
    Public Overloads ReadOnly Property Value() As Double Implements IValueReadable.Value
        Get
            Return _value
        End Get
    End Property

    ''' <summary>
    ''' This property returns the value in desired units
    ''' </summary>
    Public Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
        Get
            Dim y As Units.PhysicalUnit
            ' The stored number is returned as is for the base unit or DefaultAndBase.
            If u = Me._baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                y = Units.PhysicalUnit.GetInstance(u)
                ' Only units of C-weighted sound energy are converted through their DerivedUnit;
                ' units of any other quantity raise NotImplementedException.
                If y.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_C_Filter Then
                    With CType(y, Units.DerivedUnit)
                        Return .ConvertInternalToDisplayed(Me._value)
                    End With
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property BaseUnit() As Units.BaseUnit
        Get
            Return _baseunit
        End Get
    End Property

    Public Overrides ReadOnly Property UnitSystem() As Units.UnitSystem
        Get
            Return _unitsystem
        End Get
    End Property

    ''' <summary>
    ''' Taken from the shared descriptor of the generic base for this quantity, so it is independent
    ''' of the instance.
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel As Boolean
        Get
            Return PhysicalQuantityOfDouble(Of SoundEnergy_C_Filter)._physicalquantity.IsLevel
        End Get
    End Property

    ''' <summary>
    ''' The frequency-filter properties forward to the shared C_Filter descriptor.
    ''' </summary>
    Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements IFrequencyFilterBase.FrequencyFilterEnum
        Get
            Return _freqfilter.FrequencyFilterEnum
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterType As Type Implements IFrequencyFilterBase.FrequencyFilterType
        Get
            Return _freqfilter.FrequencyFilterType
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterSymbol As String Implements IFrequencyFilterBase.FrequencyFilterSymbol
        Get
            Return _freqfilter.FrequencyFilterSymbol
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterName As String Implements IFrequencyFilterBase.FrequencyFilterName
        Get
            Return _freqfilter.FrequencyFilterName
        End Get
    End Property

    ''' <summary>
    ''' The time-filter properties forward to the shared EventLevel descriptor.
    ''' </summary>
    Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements ITimeFilterBase.TimeFilterEnum
        Get
            Return _timefilter.TimeFilterEnum
        End Get
    End Property

    Public ReadOnly Property TimeFilterType As Type Implements ITimeFilterBase.TimeFilterType
        Get
            Return _timefilter.TimeFilterType
        End Get
    End Property

    Public ReadOnly Property TimeFilterSymbol As String Implements ITimeFilterBase.TimeFilterSymbol
        Get
            Return _timefilter.TimeFilterSymbol
        End Get
    End Property

    Public ReadOnly Property TimeFilterName As String Implements ITimeFilterBase.TimeFilterName
        Get
            Return _timefilter.TimeFilterName
        End Get
    End Property

    ''' <summary>
    ''' Produces a new settable C-weighted instance through the settable constructor that takes a
    ''' read-only source.
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergy_C_Filter
        If TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly Then
            Dim db As New PhysicalQuantityOfDouble_SoundEnergy_C_Filter(Me)
            Return db
        Else
            Throw New System.Exception("wrong DeepCopy called")
        End If
    End Function
    ''' <summary>
    ''' The interface-specific clones that follow all delegate to DeepCopy and return the same
    ''' settable type.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function
    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergy_C_Filter)
        Return DeepCopy()
    End Function
    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter)).DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly() As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter Implements IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly.DeepCopy
        Return DeepCopy()
    End Function
    Private Function DeepCopyIPhysicalQuantityOfDouble_SoundEnergy_C_Filter() As IPhysicalQuantityOfDouble_SoundEnergy_C_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_C_Filter).DeepCopy
        Return DeepCopy()
    End Function
    Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel) Implements IDeepCloneable(Of Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel)).DeepCopy
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' Overwrites only the target's stored value; a Nothing target is ignored.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergy_C_Filter)
        If target IsNot Nothing Then target._value = _value
    End Sub
    ''' <summary>
    ''' A target of another type fails in CType with InvalidCastException, and a Nothing target
    ''' throws from the Else branch, unlike the typed overload above.
    ''' </summary>
    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim db As PhysicalQuantityOfDouble_SoundEnergy_C_Filter = CType(target, PhysicalQuantityOfDouble_SoundEnergy_C_Filter)
        If db IsNot Nothing Then
            db._value = _value
        Else
            Throw New System.Exception
        End If
    End Sub

End Class


End Namespace
