Option Strict On
Option Explicit On
Option Infer On
#If EXTENSIBLEENUM Then
#End If

Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundPressureEquivalence_A_Filter)

        ''' <summary>
        ''' Runs once for this class, before its first use. The filters are shared fields, so every
        ''' instance reports A weighting and the equivalence level, whatever its value.
        ''' </summary>
        Shared Sub New()
            _freqfilter = New Acoustics.A_Filter
            _timefilter = New Acoustics.EquivalenceLevel

            ' The base unit and unit system are captured once for the type. BaseUnit, UnitSystem
            ' and the unit test in Value(u) all read these shared copies.
            _baseunit = _physicalquantity.BaseUnit
            _unitsystem = _physicalquantity.UnitSystem
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the PhysicalQuantityOfDouble_readonly class by using default values.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the PhysicalQuantityOfDouble_readonly class by copying from a given source.
        ''' </summary>
        ''' <paramm name="sourceObject">Source object from which the new object is initialized.</paramm>
        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the PhysicalQuantityOfDouble_readonly class by copying from a given source.
        ''' </summary>
        ''' <paramm name="sourceObject">Source object from which the new object is initialized.</paramm>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the PhysicalQuantityOfDouble_readonly class by copying from a given source.
        ''' </summary>
        ''' <paramm name="sourceObject">Source object from which the new object is initialized.</paramm>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_A_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the PhysicalQuantityOfDouble_readonly class by using default values.
        ''' </summary>
        ''' <paramm name="invalue">Value which is set as Value</paramm>
        Public Sub New(ByVal invalue As Double)
            ' invalue is stored as given, so it must already be in the base unit. No conversion or
            ' range check is done.
            _value = invalue
        End Sub

        ''' <summary>
        ''' Gets the value in the default and base unit.
        ''' </summary>
        Public Overloads ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' This indexer can be used to get the value in another unit.
        ''' </summary>
        ''' <value>Indexer index. Should be a Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit or a Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit.</value>
        ''' <returns>A Double containing the value in the given unit.</returns>
        Public Overrides ReadOnly Property Value(ByVal u As Units.UnitsEnum) As Double
            Get
                ' The base unit and DefaultAndBase return the stored number unchanged. They are
                ' tested first, so the base unit never reaches the DirectCast below. Both
                ' comparisons use Or, so both are always evaluated.
                If u = _baseunit.UnitsEnum Or u = Units.UnitsEnum.DefaultAndBase Then
                    Return _value
                Else
                    Dim temp As Units.PhysicalUnit
                    temp = Units.PhysicalUnit.GetInstance(u)

                    ' A unit of any other quantity is rejected with NotImplementedException rather
                    ' than converted. Any other unit of this quantity must be a DerivedUnit, or
                    ' the DirectCast throws InvalidCastException.
                    If temp.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                        Dim u2 As Units.DerivedUnit
                        u2 = DirectCast(temp, Units.DerivedUnit)
                        Return u2.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New NotImplementedException
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gets the unit which is used as base for this physical quantity.
        ''' </summary>
        ''' <value>BaseUnit of the physical quantity.</value>
        ''' <returns>A Elribex.Foundation.Basics.PhysicalQuantities.Units.BaseUnit which is the BaseUnit of the physical quantity.</returns>
        Public Overrides ReadOnly Property BaseUnit As Units.BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Gets the unit system used for this physical quantity.
        ''' </summary>
        ''' <returns>A Elribex.Foundation.Basics.PhysicalQuantities.Units.UnitSystem containing the units of the physical quantity.</returns>
        Public Overrides ReadOnly Property UnitSystem As Units.UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property

        ''' <summary>
        ''' Gets information whether the physical quantity is a level (logarithmic).
        ''' </summary>
        ''' <value>Information whether the physical quantity is a level (logarithmic).</value>
        ''' <returns>True, if the physical quantity is logarithmic.</returns>
        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                ' The answer comes from the quantity, not from _value, so it is the same for every
                ' instance.
                Return _physicalquantity.IsLevel
            End Get
        End Property


        ''' <summary>
        ''' This and the filter properties below forward to the shared objects set in Shared Sub
        ''' New, so they never differ between instances.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As [Acoustics].FrequencyFilter.FrequencyWeighting
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As Type
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName As String
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        Public ReadOnly Property TimeFilterEnum As [Acoustics].TimeseriesToSingleValueOperator.Leveltype
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As Type
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

#Region "IDeepCloneable implementation"


        ''' <summary>
        ''' Makes a deep copy of the instance.
        ''' </summary>
        ''' <returns>PhysicalQuantityOfDouble, having the same properties</returns>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            ' The result is always a new object of the editable class, even when called on a
            ' read-only instance.
            Return New PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter(Me)
        End Function

        ''' <summary>
        ''' Each DeepCopy implementation below forwards to the public DeepCopy, so every clone path
        ''' yields the same editable type.
        ''' </summary>
        Protected Overloads Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return Me.DeepCopy
        End Function

        Protected Overloads Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPressureEquivalence_A_Filter)
            Return Me.DeepCopy
        End Function

        Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter)).DeepCopy
            Return Me.DeepCopy
        End Function

        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
            Return Me.DeepCopy
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter).DeepCopy
            Return Me.DeepCopy
        End Function

        Protected Function IDeepCloneable3_DeepCopy() As Elribex.Foundation.Basics.Acoustics.ISoundValueOfDouble(Of Elribex.Foundation.Basics.Acoustics.A_Filter, Elribex.Foundation.Basics.Acoustics.EquivalenceLevel) Implements IDeepCloneable(Of Elribex.Foundation.Basics.Acoustics.ISoundValueOfDouble(Of Elribex.Foundation.Basics.Acoustics.A_Filter, Elribex.Foundation.Basics.Acoustics.EquivalenceLevel)).DeepCopy
            Return Me.DeepCopy
        End Function


        ''' <summary>
        ''' Copi'es all field and property values to the target. The target object type has to be the same type of the source object.
        ''' </summary>
        ''' <param name="target">The target object. Must be the same type, as the source object.</param>
        Public Sub DeepCopyInPlace(ByVal target As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter)
            ' A Nothing target is ignored silently here, while the Object overload below throws
            ' for it.
            If target Is Nothing Then Exit Sub
            ' Only _value is copied. The filters and units are shared by the type, so there is
            ' nothing per instance to carry over for them.
            target._value = Me._value
        End Sub

        ''' <summary>
        ''' Copi'es all field and property values to the target. The target object type has to be the same type of the source object.
        ''' </summary>
        ''' <param name="target">The target object. Must be the same type, as the source object.</param>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(ByVal target As Object) Implements _
            IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim temp As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
            ' CType throws InvalidCastException for any object that is not the editable class or a
            ' subclass, a read-only instance included. Nothing passes the cast and is caught by
            ' the test below.
            temp = CType(target, PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter)

            ' Unlike the typed overload, a Nothing target is an error here.
            If temp Is Nothing Then
                Throw New Exception
            Else
                temp._value = Me._value
            End If
        End Sub

#End Region
    End Class

End Namespace
