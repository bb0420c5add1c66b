Option Strict Off

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics

Namespace PhysicalQuantities

Public Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
    Inherits PhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_C_Filter)
     Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, IPhysicalQuantityOfDouble_LogLevelBase_readonly, ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel)

#Region "Global"

    Protected Shared ReadOnly _freqfilter As New C_Filter
    Protected Shared ReadOnly _timefilter As New EquivalenceLevel
    Protected Shared ReadOnly _baseunit As BaseUnit = _physicalquantity.BaseUnit
    Protected Shared ReadOnly _unitsystem As UnitSystem = _physicalquantity.UnitSystem

#End Region 'Global

#Region "Constructor"
    Public Sub New()
    End Sub

    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_C_Filter))
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(invalue As Double)
        _value = invalue
    End Sub

#End Region 'Constructor

#Region "Properties"

    Public Overloads ReadOnly Property Value As Double
        Get
            Return _value
        End Get
    End Property

    Public Overrides ReadOnly Property Value(u As UnitsEnum) As Double
        Get
            If (u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase) Then
                Return _value
            Else
                Dim un As PhysicalUnit = PhysicalUnit.GetInstance(u)

                If un.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalenceLevel_C_Filter Then
                    Dim tqu As DerivedUnit = CType(un, DerivedUnit)
                    Return tqu.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property BaseUnit() As BaseUnit
        Get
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

#End Region 'Properties

    Public Shared Operator +(a As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Dim result As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter

        result._value = a._value + b._value
        Return result
    End Operator


    Public Shared Operator -(a As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly, b As PhysicalQuantityOfDouble_LogLevelbonus_readonly) As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Dim result As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter

        result._value = a._value - b._value
        Return result
    End Operator

#Region "Implementation of ISoundFilter(Of T As C_Filter, U As ITimeseriesToSingleValueOperator) Interface"

    Public ReadOnly Property FrequencyFilterEnum As FrequencyFilter.FrequencyWeighting Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).FrequencyFilterEnum
        Get
            Return _freqfilter.FrequencyFilterEnum
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterType As Type Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).FrequencyFilterType
        Get
            Return _freqfilter.FrequencyFilterType
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterSymbol As String Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).FrequencyFilterSymbol
        Get
            Return _freqfilter.FrequencyFilterSymbol
        End Get
    End Property

    Public ReadOnly Property FrequencyFilterName As String Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).FrequencyFilterName
        Get
            Return _freqfilter.FrequencyFilterName
        End Get
    End Property

#End Region 'Implementation of ISoundFilter(Of T As C_Filter, U As ITimeseriesToSingleValueOperator) Interface

#Region "Implementation of ITimeseriesToSingleValueOperator Interface"

    Public ReadOnly Property TimeFilterEnum As TimeseriesToSingleValueOperator.Leveltype Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).TimeFilterEnum
        Get
            Return _timefilter.TimeFilterEnum
        End Get
    End Property


    Public ReadOnly Property TimeFilterType As Type Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).TimeFilterType
        Get
            Return _timefilter.TimeFilterType
        End Get
    End Property

    Public ReadOnly Property TimeFilterSymbol As String Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).TimeFilterSymbol
        Get
            Return _timefilter.TimeFilterSymbol
        End Get
    End Property

    Public ReadOnly Property TimeFilterName As String Implements ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel).TimeFilterName
        Get
            Return _timefilter.TimeFilterName
        End Get
    End Property

#End Region 'Implementation of ITimeseriesToSingleValueOperator Interface

    Public Function DeepCopy() As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        If Not TypeOf Me Is PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
        Dim result As New PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter(Me)
        Return result
    End Function

    Protected Overrides Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase
        Return Me.DeepCopy
    End Function

    Protected Overrides Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_C_Filter)
        Return Me.DeepCopy
    End Function


    Protected Function IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter)
        Return Me.DeepCopy
    End Function

    Private Function IDeepCloneable_2_DeepCopy() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter)).DeepCopy
        Return Me.IPhysicalQuantityOfDoubleWithUnitDefault_readonly_DeepCopy
    End Function

    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
        Return Me.DeepCopy
    End Function

    Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly.DeepCopy
        Return Me.DeepCopy
    End Function
    Private Function IDeepCloneable_1_DeepCopy() As IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter).DeepCopy
        Return Me.DeepCopy
    End Function

    Protected Function IDeepCloneable3_DeepCopy() As ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel)).DeepCopy
        Return Me.DeepCopy
    End Function

    Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter)
        If Not target Is Nothing Then
            target._value = _value
        End If
    End Sub

    Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        Dim x As PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter = CType(target, PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter)
        If Not x Is Nothing Then
            x._value = _value
        Else
            Throw New Exception()
        End If
    End Sub

End Class

End Namespace
