Option Explicit On
Option Infer Off
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    Partial Public MustInherit Class PhysicalQuantityOfDouble(Of T As {PhysicalQuantity, New})

#Region "Units"
        ''' <summary>
        ''' the unit the value is held in; set by the shared constructor of the derived class
        ''' </summary>
        Protected Shared _baseunit As BaseUnit

        ''' <summary>
        ''' the units the value can be shown in; set by the shared constructor of the derived class
        ''' </summary>
        Protected Shared _unitsystem As UnitSystem

        Public MustOverride ReadOnly Property BaseUnit As BaseUnit Implements IPhysicalQuantityBase_readonly.BaseUnit

        Public MustOverride ReadOnly Property UnitSystem As UnitSystem Implements IPhysicalQuantityBase_readonly.UnitSystem

        Public MustOverride ReadOnly Property IsLevel As Boolean Implements IPhysicalQuantityBase_readonly.IsLevel
#End Region

#Region "Value"
        ''' <summary>
        ''' value in the default unit
        ''' </summary>
        Private ReadOnly Property ValueInDefaultUnit As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly.Value
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' value in the unit u
        ''' </summary>
        Default Public MustOverride ReadOnly Property Value(ByVal u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase_readonly.Value
#End Region

#Region "DeepCopy by interface"
        Protected MustOverride Function IPhysicalQuantityOfDoubleBase_DeepCopy() As IPhysicalQuantityOfDoubleBase Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleBase).DeepCopy

        Protected MustOverride Function IPhysicalQuantityOfDouble_DeepCopy() As IPhysicalQuantityOfDouble(Of T) Implements IPhysicalQuantityOfDouble_readonly(Of T).DeepCopy, IDeepCloneable(Of IPhysicalQuantityOfDouble(Of T)).DeepCopy
#End Region

    End Class

End Namespace
