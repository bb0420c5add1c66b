' Keeps one sound power value as a single Double with a fixed C_Filter frequency filter and
' EquivalenceLevel time filter, split into a read-only class and a writable subclass that adds
' setters. The read-only class's shared constructor fills shared filter, base unit and unit system
' fields that the properties read. Value(u) converts the stored number through the unit registry
' on read, and the writable Value(u) setter runs the inverse conversion on write. Every DeepCopy
' route ends in the read-only DeepCopy, which always returns the writable type, while
' DeepCopyInPlace pushes the number into an existing writable object.
Namespace PhysicalQuantities
''' <summary>
''' Calculation: Engineering- Lautstärkepegel
''' Transienter Vorgang: EquivalenceLevel
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundPower_C_Filter)
    Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly

    ''' <summary>
    ''' Runs once before the class is first used, so the shared fields that the filter, unit and
    ''' IsLevel properties read are set before any instance can query them.
    ''' </summary>
    Shared Sub New()
        _freqfilter = New Acoustics.C_Filter
        _timefilter = New Acoustics.EquivalenceLevel
        ' Base unit and unit system come from the descriptor of the closed generic base, so
        ' BaseUnit and the base-unit branch of Value(u) stay consistent with it.
        _baseunit = PhysicalQuantityOfDouble(Of SoundPower_C_Filter)._physicalquantity.BaseUnit
        _unitsystem = PhysicalQuantityOfDouble(Of SoundPower_C_Filter)._physicalquantity.UnitSystem
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copy Constructor
    ''' </summary>
    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Clone Constructor
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Accepts any read-only quantity of the same generic quantity type, not just this class's own
    ''' interface.
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPower_C_Filter))
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(invalue As Double)
        ' With no explicit base call, VB first runs the parameterless MyBase.New() implicitly, and
        ' this assignment then replaces whatever it left; invalue is taken as a base-unit number.
        Me._value = invalue
    End Sub

    ''' <summary>
    ''' Returns the raw stored number, which is in the base unit; use Value(u) for any other unit.
    ''' </summary>
    Public Overloads ReadOnly Property Value As Double
        Get
            Return Me._value
        End Get
    End Property
    ''' <summary>
    ''' Converts only on read; the stored number itself is never changed here.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property Value(u As Units.UnitsEnum) As Double
        Get
            ' Or evaluates both comparisons; a match on either returns the raw number without any
            ' unit lookup.
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                Dim newunit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                ' A unit belonging to this quantity is converted through DerivedUnit, so a
                ' matching unit that is not a DerivedUnit makes CType throw InvalidCastException;
                ' a unit of any other quantity ends in NotImplementedException.
                If newunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
                    Return CType(newunit, Units.DerivedUnit).ConvertInternalToDisplayed(Me._value)
                Else
                    Throw New System.NotImplementedException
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


    ''' <summary>
    ''' true if physical Quantities of ...soundlevel is true, false else
    ''' </summary>
    Public Overrides ReadOnly Property IsLevel() As Boolean
        Get
            ' Comes from the generic base's quantity descriptor rather than being fixed in this
            ' class.
            Return PhysicalQuantityOfDouble(Of SoundPower_C_Filter)._physicalquantity.IsLevel
        End Get
    End Property
    ''' <summary>
    ''' This and the following filter properties forward to the shared filter objects set in the
    ''' shared constructor and hold no instance state.
    ''' </summary>
    Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.FrequencyFilterEnum
        Get
            Return Me._freqfilter.FrequencyFilterEnum
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterType As Type Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.FrequencyFilterType
        Get
            Return Me._freqfilter.FrequencyFilterType
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterSymbol As String Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.FrequencyFilterSymbol
        Get
            Return Me._freqfilter.FrequencyFilterSymbol
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterName As String Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.FrequencyFilterName
        Get
            Return Me._freqfilter.FrequencyFilterName
        End Get
    End Property
    Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.TimeFilterEnum
        Get
            Return Me._timefilter.TimeFilterEnum
        End Get
    End Property
    Public ReadOnly Property TimeFilterType As Type Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.TimeFilterType
        Get
            Return Me._timefilter.TimeFilterType
        End Get
    End Property
    Public ReadOnly Property TimeFilterSymbol As String Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.TimeFilterSymbol
        Get
            Return Me._timefilter.TimeFilterSymbol
        End Get
    End Property
    Public ReadOnly Property TimeFilterName As String Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.TimeFilterName
        Get
            Return Me._timefilter.TimeFilterName
        End Get
    End Property
    ''' <summary>
    ''' Returns a deep Copy of Me
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundPower_C_Filter
        ' Me is always this class or a subclass, so the writable subclass passes this check and
        ' reuses the same method.
        If Not (TypeOf (Me) Is PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly) Then
            Throw New System.Exception("wrong DeepCopy called")
        End If
        ' The result is always of the writable type, so even a read-only instance yields a new
        ' object whose value can be set.
        Return New PhysicalQuantityOfDouble_SoundPower_C_Filter(Me)
    End Function
    ''' <summary>
    ''' This and every DeepCopy variant below return DeepCopy(), so each interface route yields the
    ''' same writable copy, only typed differently.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function

    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPower_C_Filter)
        Return DeepCopy()
    End Function

    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter)).DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function
    Private Function IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_C_Filter Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly.DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_SoundPower_C_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPower_C_Filter).DeepCopy
        Return DeepCopy()
    End Function
    Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EquivalenceLevel) Implements IDeepCloneable(Of Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EquivalenceLevel)).DeepCopy
        Return DeepCopy()
    End Function
    ''' <summary>
    ''' The Deep Copy is applied to the object target
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundPower_C_Filter)
        ' A Nothing target is ignored silently; only _value is transferred, since the filters and
        ' units are shared rather than per instance.
        If Not target Is Nothing Then
            target._value = Me._value
        End If
    End Sub

    ''' <summary>
    ''' The Deep Copy is applied to the object target
    ''' If the object target is NOT of type PhysicalQuantityOfDouble_SoundPower_C_Filter an exception will be thrown
    ''' </summary>
    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' If target is some other type, CType throws InvalidCastException before the check; only a
        ' Nothing target reaches the Else branch and its exception, unlike the public overload,
        ' which ignores Nothing.
        Dim myTarget As PhysicalQuantityOfDouble_SoundPower_C_Filter = CType(target, PhysicalQuantityOfDouble_SoundPower_C_Filter)
        If Not myTarget Is Nothing Then
            myTarget._value = Me._value
        Else
            Throw New System.Exception
        End If
    End Sub
End Class
''' <summary>
''' Calculation: Engineering- Lautstärkepegel
''' Transienter Vorgang: EquivalenceLevel
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundPower_C_Filter
    Inherits PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
    Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copy Constructor
    ''' </summary>
    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPower_C_Filter)
        ' Overload resolution picks the most specific constructor, so a writable source comes here
        ' and a read-only source goes to the next overload; both end in the read-only base.
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Copy Constructor
    ''' </summary>
    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Clone Constructor
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(invalue As Double)
        ' Forwards to the read-only constructor, which stores invalue as the base-unit number.
        MyBase.New(invalue)
    End Sub
    ''' <summary>
    ''' Copies the Value of b to Me
    ''' </summary>
    Public Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_C_Filter))
        ' Reads b in DefaultAndBase so the stored number stays in the base unit whatever units b
        ' is shown in; a Nothing b throws NullReferenceException.
        Me._value = b.Value(Units.UnitsEnum.DefaultAndBase)
    End Sub

    ''' <summary>
    ''' Writes the raw base-unit number with no conversion or range check; the writable interface's
    ''' Value maps to this property.
    ''' </summary>
    Public Overloads Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter.Value
        Get
            Return Me._value
        End Get
        Set(value As Double)
            Me._value = value
        End Set
    End Property
    ''' <summary>
    ''' The getter matches the read-only Value(u), so reads behave the same on both classes.
    ''' </summary>
    Public Overloads Property Value(u As Units.UnitsEnum) As Double
        Get
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Return Me._value
            Else
                Dim newunit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If newunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
                    Return CType(newunit, Units.DerivedUnit).ConvertInternalToDisplayed(Me._value)
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            ' Mirrors the getter: the base unit or DefaultAndBase stores the input as is, and a
            ' unit of this quantity is converted back with ConvertDisplayedToInternal. Any other
            ' unit throws with _value left unchanged. Writing and then reading through the same
            ' unit returns the input whenever that unit's two conversions are inverses.
            If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                Me._value = Value
            Else
                Dim newunit As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(u)
                If newunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_C_Filter Then
                    Me._value = CType(newunit, Units.DerivedUnit).ConvertDisplayedToInternal(Value)
                Else
                    Throw New System.NotImplementedException
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the same writable copy as DeepCopy, typed as IPhysicalQuantityOfDouble_SoundValue.
    ''' </summary>
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
        Return DeepCopy()
    End Function
End Class
End Namespace
