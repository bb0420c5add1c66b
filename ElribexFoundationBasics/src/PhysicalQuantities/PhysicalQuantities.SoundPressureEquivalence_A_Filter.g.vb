Option Strict Off

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics

Namespace PhysicalQuantities


Public Class PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
    Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
    Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter

#Region "Constructor"

    Public Sub New()
    End Sub

    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(sourceObject As PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(sourceObject As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(invalue As Double)
        MyBase.New(invalue)
    End Sub

#End Region 'Constructor

#Region "IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly properties"

    Public Overloads Sub SetAs(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_A_Filter))
        _value = b(UnitsEnum.DefaultAndBase)
    End Sub


    Public Overloads Property Value As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.Value
        Get
            Return _value
        End Get
        Set(value As Double)
            _value = value
        End Set
    End Property

    Public Overloads Property Value(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.Value
        Get
            If (u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase) Then
                Return _value
            Else
                Dim un As PhysicalUnit = PhysicalUnit.GetInstance(u)

                If un.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                    Dim tqu As DerivedUnit = CType(un, DerivedUnit)
                    Return tqu.ConvertInternalToDisplayed(_value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Get
        Set(Value As Double)
            If (u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase) Then
                _value = Value
            Else
                Dim un As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If un.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_A_Filter Then
                    Dim tqu As DerivedUnit = CType(un, DerivedUnit)
                    _value = tqu.ConvertDisplayedToInternal(Value)
                Else
                    Throw New NotImplementedException
                End If
            End If
        End Set
    End Property

#End Region 'IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly properties

    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
        Return Me.DeepCopy
    End Function

End Class

End Namespace
