' Holds one Double as a read-only A-weighted sound exposure with event-level time weighting, and
' exposes it through several quantity, sound-value and cloning interfaces. Value returns the
' stored number in the base unit. Value(u) converts it when u is a derived unit of the same
' quantity. Unit, unit system and filter details come from shared objects, so every instance
' reports the same ones. Each DeepCopy variant calls one public DeepCopy, which builds a new
' PhysicalQuantityOfDouble_SoundExposure_A_Filter from this instance.
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' The number lives in _value and is taken to be in the base unit. Within this class only the
    ''' Double constructor assigns it; DeepCopyInPlace writes this instance's number into other
    ''' objects.
    ''' </summary>
    Public Class PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
        Inherits PhysicalQuantityOfDouble(Of SoundExposure_A_Filter)
        Implements IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly,
            IPhysicalQuantityOfDoubleWithUnitDefault_readonly(Of SoundExposure_A_Filter),
            ISoundValueOfDouble(Of Acoustics.A_Filter, EventLevel),
            IDeepCloneable(Of PhysicalQuantityOfDouble_SoundExposure_A_Filter),
            IDeepCloneAndDeepCopy


#Region "Construction"

        Sub New()
        End Sub

        ''' <summary>
        ''' The copy constructors hand the source to the generic base constructor. No field declared
        ''' in this class is assigned in these bodies.
        ''' </summary>
        Sub New(sourceObject As PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly)
            MyBase.New(sourceObject)
        End Sub

        Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_A_Filter))
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' Stores the number as given, in the base unit, after the implicit parameterless base
        ''' constructor runs. For example, 2.5 makes both Value and Value(UnitsEnum.DefaultAndBase)
        ''' return 2.5.
        ''' </summary>
        Sub New ( invalue as double)
            _value = invalue
        End Sub

#End Region ' Construction

#Region "internal Data"

        ''' <summary>
        ''' These interface-specific copy methods all return the public DeepCopy result, typed as
        ''' the interface, so copying needs changing in one place only.
        ''' </summary>
        Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
            Return DeepCopy()
        End Function

        Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundExposure_A_Filter)
            Return DeepCopy()
        End Function

        Protected Overloads Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() _
            As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter) _
            Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter)).DeepCopy
            Return DeepCopy()
        End Function

        Private Overloads Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue
            Return DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundExposure_A_Filter _
            Implements IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly.DeepCopy
            Return DeepCopy()
        End Function

        Private Function IDeepCloneable_DeepCopy() As IPhysicalQuantityOfDouble_SoundExposure_A_Filter _
            Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundExposure_A_Filter).DeepCopy
            Return DeepCopy()
        End Function

        ''' <summary>
        '''  Simply create a  deep copy of this object.
        ''' </summary>
        Public Overloads Function DeepCopy() As PhysicalQuantityOfDouble_SoundExposure_A_Filter _
            Implements IDeepCloneable(Of PhysicalQuantityOfDouble_SoundExposure_A_Filter).DeepCopy
            ' The guard throws only when Me is neither this class nor a subclass of it.
            If Not (TypeOf (Me) Is PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly) Then
                Throw New Exception("wrong DeepCopy called")
            End If
            ' Whatever the runtime type of Me, the copy is a separate object built by the
            ' constructor of the A-filter class that takes this instance.
            Dim ret As New PhysicalQuantityOfDouble_SoundExposure_A_Filter(Me)
            Return ret
        End Function


        Protected Overloads Function IDeepCloneable3_DeepCopy() As ISoundValueOfDouble(Of A_Filter, EventLevel) _
            Implements IDeepCloneable(Of ISoundValueOfDouble(Of A_Filter, EventLevel)).DeepCopy
            Return DeepCopy()
        End Function


#End Region ' internal Data

#Region "Value"

        ''' <summary>
        ''' Protected Friend lets subclasses and DeepCopyInPlace on another instance write the
        ''' number directly.
        ''' </summary>
        Protected Friend _value As Double
        Public Overloads ReadOnly Property Value As Double Implements IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly.Value, Acoustics.ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' The base unit and DefaultAndBase return _value untouched. Any other unit is looked up
        ''' with PhysicalUnit.GetInstance and must belong to SoundExposure_A_Filter; it is then
        ''' converted from the internal number. A unit of any other quantity throws
        ''' NotImplementedException.
        ''' </summary>
        Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double Implements Acoustics.ISoundValueOfDoubleGeneral.Value
            Get
                If (u = _baseunit.UnitsEnum) Or (u = UnitsEnum.DefaultAndBase) Then
                    Return _value
                Else
                    Dim tmppu As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Select Case (tmppu.PhysicalQuantitiesEnum)
                        Case PhysicalQuantities.SoundExposure_A_Filter
                            ' Any non-base unit of this quantity is expected to be a DerivedUnit;
                            ' otherwise CType throws InvalidCastException.
                            Dim tmpdu As DerivedUnit = CType(tmppu, DerivedUnit)
                            Return tmpdu.ConvertInternalToDisplayed(_value)
                        Case Else
                            Throw New NotImplementedException
                    End Select
                End If
            End Get
        End Property

#End Region ' Value

#Region "BaseUnit and Unitsystem"


        ''' <inheritdoc/>
        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' This reads the shared field, so all instances report the same base unit, taken
                ' from the generic base's quantity description.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSystem As UnitSystem
            Get
                Return _unitsystem
            End Get
        End Property


        Public Overrides ReadOnly Property IsLevel As Boolean
            Get
                Return _physicalquantity.IsLevel
            End Get
        End Property

#End Region ' BaseUnit and Unitsystem

#Region "Methods"

        ''' <summary>
        ''' Every frequency-filter property reads the one shared A_Filter, and every time-filter
        ''' property reads the shared EventLevel. Their answers are therefore the same for all
        ''' objects of this class.
        ''' </summary>
        Public ReadOnly Property FrequencyFilterEnum As Acoustics.FrequencyFilter.FrequencyWeighting _
            Implements Acoustics.ISoundValueOfDoubleGeneral.FrequencyFilterEnum
            Get
                Return _freqfilter.FrequencyFilterEnum
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterType As System.Type _
            Implements Acoustics.ISoundValueOfDoubleGeneral.FrequencyFilterType
            Get
                Return _freqfilter.FrequencyFilterType
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterSymbol As String _
            Implements Acoustics.ISoundValueOfDoubleGeneral.FrequencyFilterSymbol
            Get
                Return _freqfilter.FrequencyFilterSymbol
            End Get
        End Property

        Public ReadOnly Property FrequencyFilterName As String _
            Implements Acoustics.ISoundValueOfDoubleGeneral.FrequencyFilterName
            Get
                Return _freqfilter.FrequencyFilterName
            End Get
        End Property

        Public ReadOnly Property TimeFilterEnum As Acoustics.TimeseriesToSingleValueOperator.Leveltype _
            Implements Acoustics.ISoundValueOfDoubleGeneral.TimeFilterEnum
            Get
                Return _timefilter.TimeFilterEnum
            End Get
        End Property

        Public ReadOnly Property TimeFilterType As System.Type _
            Implements Acoustics.ISoundValueOfDoubleGeneral.TimeFilterType
            Get
                Return _timefilter.TimeFilterType
            End Get
        End Property

        Public ReadOnly Property TimeFilterSymbol As String _
            Implements Acoustics.ISoundValueOfDoubleGeneral.TimeFilterSymbol
            Get
                Return _timefilter.TimeFilterSymbol
            End Get
        End Property

        Public ReadOnly Property TimeFilterName As String _
            Implements Acoustics.ISoundValueOfDoubleGeneral.TimeFilterName
            Get
                Return _timefilter.TimeFilterName
            End Get
        End Property

#End Region ' Methods

        ''' <summary>
        ''' These are created once, when the class is initialised; _baseunit and _unitsystem are
        ''' copied from the generic base's _physicalquantity at that time.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.A_Filter
        Private Shared ReadOnly _timefilter As New Acoustics.EventLevel
        Protected Friend Shared ReadOnly _baseunit As BaseUnit = PhysicalQuantityOfDouble(Of SoundExposure_A_Filter)._physicalquantity.BaseUnit
        Protected Friend Shared ReadOnly _unitsystem As UnitSystem = PhysicalQuantityOfDouble(Of SoundExposure_A_Filter)._physicalquantity.UnitSystem


        ''' <summary>
        ''' Copies only the number into an existing instance; a Nothing target is ignored. No
        ''' conversion is needed because both sides hold the base unit.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundExposure_A_Filter)
            If target IsNot Nothing Then
                target._value = _value
            End If
        End Sub

        ''' <inheritdoc/>
        Private Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' An object of another type makes CType throw InvalidCastException. A Nothing target
            ' reaches the Else branch and throws, unlike the typed overload above, which ignores
            ' Nothing.
            Dim casttarget As PhysicalQuantityOfDouble_SoundExposure_A_Filter = CType(target, PhysicalQuantityOfDouble_SoundExposure_A_Filter)
            If casttarget IsNot Nothing Then
                casttarget._value = _value
            Else
                Throw New Exception
            End If
        End Sub

    End Class

End Namespace
