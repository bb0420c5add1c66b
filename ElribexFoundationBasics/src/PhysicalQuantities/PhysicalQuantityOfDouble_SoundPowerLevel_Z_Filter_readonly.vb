' Holds one sound power level as a single Double and exposes it only for reading, with a fixed
' Z_Filter frequency filter and EquivalenceLevel time filter. The shared constructor fills
' inherited shared filter, base unit and unit system fields from the generic base's quantity
' descriptor, and the instance properties read them. Value(u) converts the stored number on
' demand, and the two operators shift it by a level bonus into a new writable object. Every
' DeepCopy route funnels into one method that returns a writable copy, while DeepCopyInPlace
' pushes the number into an existing writable object.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

''' <summary>
''' Calculation: Engineering- Lautstärkepegel
''' Transienter Vorgang: EquivalenceLevel
''' </summary>
Public Class PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundPowerLevel_Z_Filter)
    Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly

    ''' <summary>
    ''' Runs once before the class is first used, so the shared fields the filter, unit and IsLevel
    ''' properties read are set before any instance can query them.
    ''' </summary>
    Shared Sub New()
        _freqfilter = New Acoustics.Z_Filter
        _timefilter = New Acoustics.EquivalenceLevel
        ' Base unit and unit system come from the descriptor of the closed generic base, so
        ' BaseUnit and the base-unit branch of Value(u) stay consistent with that descriptor.
        _baseunit = PhysicalQuantityOfDouble(Of SoundPowerLevel_Z_Filter)._physicalquantity.BaseUnit
        _unitsystem = PhysicalQuantityOfDouble(Of SoundPowerLevel_Z_Filter)._physicalquantity.UnitSystem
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
    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Clone Constructor
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Accepts any read-only quantity of the same generic quantity type, not just this class's own
    ''' interface.
    ''' </summary>
    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPowerLevel_Z_Filter))
        MyBase.New(sourceObject)
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(invalue As Double)
        ' With no explicit base call, VB first runs the parameterless MyBase.New() implicitly, and
        ' this assignment then replaces whatever it left; invalue is taken as a base-unit number,
        ' since that is what Value returns unconverted.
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
    ''' Converts only on read, so the stored number never changes here.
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
                If newunit.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPowerLevel_Z_Filter Then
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
            Return PhysicalQuantityOfDouble(Of SoundPowerLevel_Z_Filter)._physicalquantity.IsLevel
        End Get
    End Property
    ''' <summary>
    ''' Adds the stored numbers directly, so a level holding 80 plus a bonus holding 3 gives a new
    ''' writable object holding 83; neither operand changes, and a Nothing operand throws
    ''' NullReferenceException.
    ''' </summary>
    Public Overloads Shared Operator +(a As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Dim erg As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter = New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        erg._value = a._value + b._value
        Return erg
    End Operator
    ''' <summary>
    ''' Same as the addition but subtracting, so 80 minus a bonus of 3 gives 77.
    ''' </summary>
    Public Overloads Shared Operator -(a As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Dim erg As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter = New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        erg._value = a._value - b._value
        Return erg
    End Operator
    ''' <summary>
    ''' This and the following filter properties forward to the shared filter objects set in the
    ''' shared constructor and hold no instance state of their own.
    ''' </summary>
    Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.FrequencyFilterEnum
        Get
            Return Me._freqfilter.FrequencyFilterEnum
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterType As Type Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.FrequencyFilterType
        Get
            Return Me._freqfilter.FrequencyFilterType
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterSymbol As String Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.FrequencyFilterSymbol
        Get
            Return Me._freqfilter.FrequencyFilterSymbol
        End Get
    End Property
    Public ReadOnly Property FrequencyFilterName As String Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.FrequencyFilterName
        Get
            Return Me._freqfilter.FrequencyFilterName
        End Get
    End Property
    Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.TimeFilterEnum
        Get
            Return Me._timefilter.TimeFilterEnum
        End Get
    End Property
    Public ReadOnly Property TimeFilterType As Type Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.TimeFilterType
        Get
            Return Me._timefilter.TimeFilterType
        End Get
    End Property
    Public ReadOnly Property TimeFilterSymbol As String Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.TimeFilterSymbol
        Get
            Return Me._timefilter.TimeFilterSymbol
        End Get
    End Property
    Public ReadOnly Property TimeFilterName As String Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.TimeFilterName
        Get
            Return Me._timefilter.TimeFilterName
        End Get
    End Property
    ''' <summary>
    ''' Returns a deep Copy of Me
    ''' </summary>
    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        If Not (TypeOf (Me) Is PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly) Then
            Throw New System.Exception("wrong DeepCopy called")
        End If
        ' The result is always of the writable type, so even a read-only instance yields a new
        ' object whose value can be set.
        Return New PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter(Me)
    End Function
    ''' <summary>
    ''' This and every other DeepCopy variant below return DeepCopy(), so each interface route
    ''' yields the same writable copy, only typed differently.
    ''' </summary>
    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return DeepCopy()
    End Function

    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPowerLevel_Z_Filter)
        Return DeepCopy()
    End Function

    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter)).DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel
        Return DeepCopy()
    End Function
    Private Function IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly.DeepCopy
        Return DeepCopy()
    End Function
    Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter).DeepCopy
        Return DeepCopy()
    End Function
    Protected Function IDeepCloneable3_DeepCopy() As Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EquivalenceLevel) Implements IDeepCloneable(Of Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EquivalenceLevel)).DeepCopy
        Return DeepCopy()
    End Function
    ''' <summary>
    ''' The Deep Copy is applied to the object target
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter)
        ' A Nothing target is ignored silently; only _value is transferred, since the filters and
        ' units are shared rather than per instance.
        If Not target Is Nothing Then
            target._value = Me._value
        End If
    End Sub

    ''' <summary>
    ''' The Deep Copy is applied to the object target
    ''' If the object target is NOT of type PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter an exception will be thrown
    ''' </summary>
    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' If target is some other type, CType throws InvalidCastException before the check; only a
        ' Nothing target reaches the Else branch and its exception, unlike the public overload,
        ' which ignores Nothing.
        Dim myTarget As PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter = CType(target, PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter)
        If Not myTarget Is Nothing Then
            myTarget._value = Me._value
        Else
            Throw New System.Exception
        End If
    End Sub
End Class

End Namespace
