' Mutable angle quantity that adds setters to the read-only angle class while keeping the number
' in the inherited field _value, which holds the base-unit amount. Constructors pass sources and
' raw numbers down to the read-only base, and SetAs takes a base-unit number from any angle
' quantity. Value(u) converts between _value and another angle unit in both directions through
' that unit's DerivedUnit. Radiant exposes _value with no conversion. Cloning through the
' angle-or-direction interface reuses the inherited DeepCopy, so it yields a new mutable angle.
#Region "Usings"

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

#End Region 'Usings

Namespace PhysicalQuantities


    Public Class PhysicalQuantityOfDouble_Angle
        Inherits PhysicalQuantityOfDouble_Angle_readonly
        Implements IPhysicalQuantityOfDouble_Angle

#Region "Construction and Initialization"

        Public Sub New()
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Angle)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Angle_readonly)
            MyBase.New(sourceObject)
        End Sub

        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Angle_readonly)
            MyBase.New(sourceObject)
        End Sub

        ''' <summary>
        ''' invalue is stored as given by the read-only base, so it must already be in the base
        ''' unit.
        ''' </summary>
        Public Sub New(ByVal invalue As Double)
            MyBase.New(invalue)
        End Sub

        ''' <summary>
        ''' Asks b for its value with DefaultAndBase through its default indexed property, so the
        ''' number arrives in the base unit and is stored here without conversion; a Nothing b
        ''' raises NullReferenceException.
        ''' </summary>
        Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Angle))
            _value = b(UnitsEnum.DefaultAndBase)
        End Sub

#End Region 'Construction and Initialization

#Region "Properties"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#Region "Converter"

        ''' <summary>
        ''' The getter repeats the read-only base's logic, and the setter is its inverse. A unit
        ''' from another physical quantity raises NotImplementedException, and an Angle unit that is
        ''' not a DerivedUnit fails the CType cast with InvalidCastException.
        ''' </summary>
        Public Overloads Property Value(ByVal u As UnitsEnum) As Double
            Get
                If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                    Return _value

                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        dev = CType(p, DerivedUnit)
                        Return dev.ConvertInternalToDisplayed(_value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Get
            Set(ByVal Value As Double)
                ' Example: Value(UnitsEnum.DefaultAndBase) = 1.5 stores 1.5 as is, and reading
                ' back with the same unit returns 1.5. Any other Angle unit is converted with
                ' ConvertDisplayedToInternal before it is stored.
                If u = _baseunit.UnitsEnum _
                    Or u = UnitsEnum.DefaultAndBase Then
                    _value = Value
                Else
                    Dim p As PhysicalUnit = PhysicalUnit.GetInstance(u)
                    Dim dev As DerivedUnit
                    If p.PhysicalQuantitiesEnum = PhysicalQuantities.Angle Then
                        dev = CType(p, DerivedUnit)
                        _value = dev.ConvertDisplayedToInternal(Value)
                    Else
                        Throw New System.NotImplementedException
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the same _value as the base-unit path of Value(u), so setting 0.5 here
        ''' makes Value(UnitsEnum.DefaultAndBase) return 0.5.
        ''' </summary>
        Public Property Radiant() As Double Implements IPhysicalQuantityOfDouble_Angle.Radiant
            Get
                Return _value
            End Get
            Set(ByVal value As Double)
                _value = value
            End Set
        End Property

#End Region 'Converter

#End Region 'Properties

#Region "Methods"

#Region "IPhysicalQuantityC<U> (readonly)"

#End Region 'IPhysicalQuantityC<U> (readonly)

#Region "IPhysicalQuantity_ProgrammingOptimized<U> (readonly)"

#End Region 'IPhysicalQuantity_ProgrammingOptimized<U> (readonly)

#Region "IDeepCloneable<IPhysicalQuantityOfDouble_Angle> (readonly)"

        ''' <summary>
        ''' Routes the angle-or-direction clone interface to the inherited DeepCopy, which returns a
        ''' new mutable angle built from this instance.
        ''' </summary>
        Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection).DeepCopy
            Return DeepCopy()
        End Function

#End Region 'IDeepCloneable<IPhysicalQuantityOfDouble_Angle> (readonly)

#End Region 'Methods

    End Class

End Namespace
