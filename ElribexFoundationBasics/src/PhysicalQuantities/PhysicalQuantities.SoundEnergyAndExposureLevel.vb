' Defines paired read-only and mutable classes that each wrap one Double for a sound quantity: a
' Z-weighted sound energy, and A- and C-weighted sound exposure levels. Each pair is tagged with a
' frequency weighting and an event-level time filter. The number is stored in the base unit of its
' quantity. Reads and writes in another unit look the unit up through PhysicalUnit and convert it
' as a DerivedUnit, while a unit of any other quantity raises NotImplementedException. Each
' mutable class derives from its read-only partner and adds setters and SetAs. Deep copies are
' routed through one DeepCopy and always yield the mutable type, and the A-weighted exposure level
' can be shifted by a level bonus with + and -.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

#Region "complex physical Quantities"
#Disable Warning IDE0079
#Disable Warning IDE0053

#Region "Sound"

#Region "(Short Time-) Weighted Level or Level of Mean Square"

#Region "zero-order"

#Region "base"
    ''' <summary>
    ''' Read-only view of a Z-weighted sound energy. It exposes the stored number and fixed filter
    ''' descriptors. A caller can only write to it through the mutable subclass, or through
    ''' DeepCopyInPlace on a mutable target.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundEnergy_Z_Filter)
        Implements IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
        Implements Acoustics.ISoundValueOfDouble_readonly(Of Acoustics.Z_Filter, Acoustics.EventLevel)

#Region "Fields"
        ''' <summary>
        ''' There is one frequency-weighting descriptor per class, shared by all instances, so every
        ''' instance answers the FrequencyFilter properties identically.
        ''' </summary>
        Protected Shared ReadOnly _freqfilter As New Acoustics.Z_Filter
        ''' <summary>
        ''' This shared time-filter descriptor backs the TimeFilter properties and marks every
        ''' instance as an event level.
        ''' </summary>
        Protected Shared ReadOnly _timefilter As New Acoustics.EventLevel

        ''' <summary>
        ''' Base unit and unit system are read once from the inherited quantity definition during
        ''' shared initialization. Value(u) compares requested units against this base unit.
        ''' </summary>
        Protected Shared ReadOnly _baseunit As BaseUnit = _physicalquantity.BaseUnit
        Protected Shared ReadOnly _unitsystem As UnitSystem = _physicalquantity.UnitSystem

        ''' <summary>
        ''' This number is always kept in the base unit. Conversion to other units happens only at
        ''' the Value(u) boundary.
        ''' </summary>
        Protected _value As Double
#End Region

#Region "New"
        ''' <summary>
        ''' A parameterless instance starts with _value at 0.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The copy constructors hand the source to the base-class constructor and do not assign
        ''' this class's _value themselves.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_Z_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' The number is taken as already being in the base unit, so it is stored without
        ''' conversion.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub
#End Region


#Region "physicalAndStorageProperty"
        ''' <summary>
        ''' Returns the stored base-unit number directly, with no unit lookup.
        ''' </summary>
        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' If u is the base unit or DefaultAndBase, the stored number is returned as is. Any other
        ''' unit is fetched from PhysicalUnit. When that unit belongs to SoundEnergy_Z_Filter, it is
        ''' cast to DerivedUnit and converts internal to displayed form. A unit of a different
        ''' quantity throws instead of returning a value.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                ' Or evaluates both comparisons; either match returns the raw stored number.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim dsp_u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If dsp_u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    ' The cast requires every non-base unit of this quantity to be a DerivedUnit;
                    ' a unit of another type raises InvalidCastException here.
                    Dim dsp_du = CType(dsp_u, DerivedUnit)
                    Return dsp_du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property
#End Region

#Region "readOnlyProperty"

        Public Overrides ReadOnly Property BaseUnit As BaseUnit Implements IPhysicalQuantityOfDoubleBase_readonly.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem Implements IPhysicalQuantityOfDoubleBase_readonly.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' The answer comes from the quantity definition, so it is the same for every instance of
        ''' the class.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' This and the next three properties forward to the shared _freqfilter and carry no
        ''' per-instance state.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterType As Type Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterName As String Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''' <summary>
        ''' The four time-filter properties forward to the shared _timefilter in the same way.
        ''' </summary>
        Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ITimeFilter_readonly.TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property
        Public ReadOnly Property TimeFilterType As Type Implements Acoustics.ITimeFilter_readonly.TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property
        Public ReadOnly Property TimeFilterSymbol As String Implements Acoustics.ITimeFilter_readonly.TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property
        Public ReadOnly Property TimeFilterName As String Implements Acoustics.ITimeFilter_readonly.TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

#End Region


#Region "ICloneable"
        ''' <summary>
        ''' Builds a new mutable instance from this one through the mutable copy constructor, so
        ''' even a read-only object yields a writable copy.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_SoundEnergy_Z_Filter(Me)
            Return result
        End Function

        ''' <summary>
        ''' This and each following interface-specific DeepCopy return the result of the public
        ''' DeepCopy. Every interface view therefore produces the same mutable copy type.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundEnergy_Z_Filter)
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return DeepCopy()
        End Function

        Private Function DeepCopy1() As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Private Function DeepCopy2() As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter Implements IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel) Implements IDeepCloneable(Of Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel)).DeepCopy
            Return DeepCopy()
        End Function


        ''' <summary>
        ''' Writes this object's stored number into target. A Nothing target is ignored here, unlike
        ''' the interface variant below.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter)
            If target Is Nothing Then Exit Sub
            target._value = _value
        End Sub

        ''' <summary>
        ''' The Object target is converted implicitly, so a target of another type fails in that
        ''' conversion. A Nothing target raises an exception instead of being skipped.
        ''' </summary>
        Private Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter = target
            If t IsNot Nothing Then
                t._value = _value
            Else
                Throw New Exception
            End If
        End Sub
#End Region
    End Class
#End Region

#Region "mutable"
    ''' <summary>
    ''' Mutable Z-weighted sound energy. It adds setters and SetAs on top of the read-only class,
    ''' and shares its stored field and shared filter descriptors.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundEnergy_Z_Filter
        Inherits PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter)
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel)

#Region "New"
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each constructor passes straight through to the matching read-only constructor.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub
#End Region

#Region "physicalAndStorageProperty"
        ''' <summary>
        ''' Reading b in DefaultAndBase yields its base-unit number, so the assignment copies the
        ''' number without any conversion.
        ''' </summary>
        Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter).SetAs
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' The setter stores the number directly as a base-unit value; the getter is the read-only
        ''' Value.
        ''' </summary>
        Public Overloads Property Value As Double Implements Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter reuses the read-only conversion, so reads and writes in unit u follow the
        ''' same unit checks.
        ''' </summary>
        Overloads Property Value(u As UnitsEnum) As Double Implements Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value(u)
            End Get
            Set(value As Double)
                ' The colon puts both statements under the single-line If. Exit Property therefore
                ' runs only after the value has been stored unconverted.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then _value = value : Exit Property
                Dim dsp_u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' This mirrors the getter: a unit of this quantity converts from displayed to
                ' internal. A unit of another quantity throws NotImplementedException and leaves
                ' _value unchanged.
                If dsp_u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundEnergy_Z_Filter Then
                    Dim dsp_du = CType(dsp_u, DerivedUnit)
                    _value = dsp_du.ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property
#End Region

#Region "ICloneable"
        ''' <summary>
        ''' The mutable class maps this interface member again to the inherited DeepCopy. A copy
        ''' requested through IPhysicalQuantityOfDouble_SoundValue is still a new mutable instance.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return DeepCopy()
        End Function
#End Region
    End Class
#End Region

#End Region

#End Region

#End Region

#End Region
End Namespace

#Region "new entries"

Namespace PhysicalQuantities

#Region "SoundExposureLevel_A_Filter"

    ''' <summary>
    ''' Read-only A-weighted sound exposure level with an event-level time filter. It has the same
    ''' storage and unit handling as the Z-weighted class, and also supports shifting by a level
    ''' bonus.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundExposureLevel_A_Filter)
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
        Implements Acoustics.ISoundLevelOfDouble_readonly(Of Acoustics.A_Filter, Acoustics.EventLevel)

#Region "Fields"
        ''' <summary>
        ''' The shared A-weighting descriptor means every instance reports the same frequency-filter
        ''' symbol, name and type.
        ''' </summary>
        Protected Shared ReadOnly _freqfilter As New Acoustics.A_Filter
        ''' <summary>
        ''' The shared event-level descriptor backs all TimeFilter properties of this class.
        ''' </summary>
        Protected Shared ReadOnly _timefilter As New Acoustics.EventLevel

        ''' <summary>
        ''' Base unit and unit system come once from the quantity definition. Value(u) and its
        ''' mutable setter test u against this base unit.
        ''' </summary>
        Protected Shared ReadOnly _baseunit As BaseUnit = _physicalquantity.BaseUnit
        Protected Shared ReadOnly _unitsystem As UnitSystem = _physicalquantity.UnitSystem

        ''' <summary>
        ''' Stored level in the base unit. The + and - operators act directly on this number.
        ''' </summary>
        Protected _value As Double
#End Region

#Region "New"
        Public Sub New()

        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_A_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores invalue unconverted, as a base-unit number.
        ''' </summary>
        Public Sub New(invalue As Double)
            _value = invalue
        End Sub
#End Region


#Region "physicalAndStorageProperty"
        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Same lookup as the Z-weighted class, but it only converts units whose quantity is
        ''' SoundExposureLevel_A_Filter. Any other quantity throws NotImplementedException.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then Return _value
                Dim dsp_u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If dsp_u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    ' The cast requires the found unit to be a DerivedUnit.
                    Dim dsp_du = CType(dsp_u, DerivedUnit)
                    Return dsp_du.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End Get
        End Property
#End Region

#Region "readOnlyProperty"

        Public Overrides ReadOnly Property BaseUnit As BaseUnit Implements IPhysicalQuantityOfDoubleBase_readonly.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem Implements IPhysicalQuantityOfDoubleBase_readonly.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Reported from the quantity definition, identically for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

        ''' <summary>
        ''' Adds the bonus's stored number to the level's stored number without unit conversion, and
        ''' returns a new mutable level; neither operand is changed. For example, a level holding 80
        ''' plus a bonus holding 3 gives a result holding 83.
        ''' </summary>
        Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
            result._value = a._value + b._value
            Return result
        End Operator

        ''' <summary>
        ''' Subtracts the bonus's stored number from the level's stored number into a new mutable
        ''' level. A level holding 80 minus a bonus holding 3 gives 77.
        ''' </summary>
        Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
            result._value = a._value - b._value
            Return result
        End Operator

        ''' <summary>
        ''' The four frequency-filter properties forward to the shared A-weighting descriptor.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterType As Type Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterSymbol As String Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property
        Public ReadOnly Property FrequencyFilterName As String Implements Acoustics.IFrequencyFilter_readonly.FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        ''' <summary>
        ''' The four time-filter properties forward to the shared event-level descriptor.
        ''' </summary>
        Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements Acoustics.ITimeFilter_readonly.TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property
        Public ReadOnly Property TimeFilterType As Type Implements Acoustics.ITimeFilter_readonly.TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property
        Public ReadOnly Property TimeFilterSymbol As String Implements Acoustics.ITimeFilter_readonly.TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property
        Public ReadOnly Property TimeFilterName As String Implements Acoustics.ITimeFilter_readonly.TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

#End Region

#Region "ICloneable"
        ''' <summary>
        ''' Builds a mutable copy through the mutable copy constructor, whether this instance is
        ''' read-only or mutable.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            Dim result As New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter(Me)
            Return result
        End Function

        ''' <summary>
        ''' Every explicit DeepCopy member from here on returns the result of the public DeepCopy,
        ''' giving one copy path for all interface views.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundExposureLevel_A_Filter)
            Return DeepCopy()
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        ''' <summary>
        ''' Copies requested through the generic sound-level interface are also built by the public
        ''' DeepCopy.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return DeepCopy()
        End Function

        Private Function DeepCopy1() As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter).DeepCopy
            Return DeepCopy()
        End Function

        Private Function DeepCopy2() As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter Implements IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel) Implements IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel)).DeepCopy
            Return DeepCopy()
        End Function


        ''' <summary>
        ''' A Nothing target is skipped silently; otherwise only the stored number is overwritten.
        ''' </summary>
        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter)
            If target Is Nothing Then Exit Sub
            target._value = _value
        End Sub

        ''' <summary>
        ''' Implicit conversion from Object fails for a target of another type. A Nothing target
        ''' throws a plain Exception.
        ''' </summary>
        Private Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim t As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter = target
            If t IsNot Nothing Then
                t._value = _value
            Else
                Throw New Exception
            End If
        End Sub
#End Region
    End Class

#Region "mutable"
    ''' <summary>
    ''' Mutable A-weighted sound exposure level. It inherits storage, operators and filter
    ''' descriptors, and adds writable Value properties and SetAs.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter)
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel)

#Region "New"
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The constructors forward unchanged to the read-only constructors.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub
#End Region

#Region "physicalAndStorageProperty"
        ''' <summary>
        ''' Takes b's base-unit number through DefaultAndBase and stores it without conversion.
        ''' </summary>
        Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter).SetAs
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' The setter writes the base-unit number directly; reads go through the read-only Value.
        ''' </summary>
        Public Overloads Property Value As Double Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Reading uses the inherited conversion; writing follows the same unit rules in reverse.
        ''' </summary>
        Overloads Property Value(u As UnitsEnum) As Double Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value(u)
            End Get
            Set(value As Double)
                ' Both statements after Then belong to the single-line If. The early exit is taken
                ' only when the value was stored as a base-unit number.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then _value = value : Exit Property
                Dim dsp_u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only units of SoundExposureLevel_A_Filter are converted from displayed to
                ' internal; any other quantity throws without changing _value.
                If dsp_u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_A_Filter Then
                    Dim dsp_du = CType(dsp_u, DerivedUnit)
                    _value = dsp_du.ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property
#End Region

#Region "ICloneable"
        ''' <summary>
        ''' Remapped in the mutable class so that copies requested through
        ''' IPhysicalQuantityOfDouble_SoundLevel use the inherited DeepCopy and stay mutable.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return DeepCopy()
        End Function
#End Region
    End Class
#End Region

#End Region

#Region "SoundExposureLevel_C_Filter"

#Region "mutable"
    ''' <summary>
    ''' Mutable C-weighted sound exposure level, built on its read-only counterpart. It follows the
    ''' same pattern as the mutable A-weighted class, with C-weighting in its interfaces and in its
    ''' unit check.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
        Inherits PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter)
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel)

#Region "New"
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each constructor hands its argument to the read-only base constructor.
        ''' </summary>
        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(invalue As Double)
            MyBase.New(invalue)
        End Sub
#End Region

#Region "physicalAndStorageProperty"
        ''' <summary>
        ''' The DefaultAndBase read returns b's base-unit number, so no conversion takes place.
        ''' </summary>
        Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter).SetAs
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

        ''' <summary>
        ''' Direct access to the stored base-unit number. Writing needs no unit lookup.
        ''' </summary>
        Public Overloads Property Value As Double Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' The getter delegates to the read-only Value(u). The setter converts into the base unit
        ''' before storing.
        ''' </summary>
        Overloads Property Value(u As UnitsEnum) As Double Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel).Value
            Get
                Return MyBase.Value(u)
            End Get
            Set(value As Double)
                ' The base unit or DefaultAndBase stores the value as given and leaves the
                ' property at once. Both statements sit under the single-line If.
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then _value = value : Exit Property
                Dim dsp_u As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' Only units whose quantity is SoundExposureLevel_C_Filter are converted. A unit
                ' of any other quantity throws NotImplementedException before _value is touched.
                If dsp_u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundExposureLevel_C_Filter Then
                    Dim dsp_du = CType(dsp_u, DerivedUnit)
                    _value = dsp_du.ConvertDisplayedToInternal(value)
                Else
                    Throw New NotImplementedException
                End If
            End Set
        End Property
#End Region

#Region "ICloneable"
        ''' <summary>
        ''' Routes IPhysicalQuantityOfDouble_SoundLevel copies to the inherited DeepCopy, as in the
        ''' other mutable classes.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return DeepCopy()
        End Function
#End Region
    End Class
#End Region

#End Region

End Namespace

#End Region
