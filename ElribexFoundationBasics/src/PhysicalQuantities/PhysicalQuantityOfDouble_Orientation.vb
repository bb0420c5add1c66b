' Adds write access to an orientation quantity whose read logic, shared unit data and arithmetic
' come from the read-only parent class. The inherited _value holds the orientation in base form.
' Radiant reads and writes that field directly, while the unit-aware Value converts through a
' DerivedUnit of the Orientation quantity on the way in and on the way out. Copies requested
' through the AngleOrDirection interface come from the parent's DeepCopy.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations

Namespace PhysicalQuantities
 <Serializable()> _
 Public Class PhysicalQuantityOfDouble_Orientation
    Inherits PhysicalQuantityOfDouble_Orientation_readonly
    Implements IPhysicalQuantityOfDouble_Orientation

#Region "Constructor"


    Public Sub New()

    End Sub

    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Orientation)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(ByVal sourceObject As PhysicalQuantityOfDouble_Orientation_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDouble_Orientation_readonly)
        MyBase.New(sourceObject)
    End Sub

    Public Sub New(ByVal invalue As Double)
        MyBase.New(invalue)
    End Sub

#End Region

#Region "Set General"

    ''' <summary>
    ''' Copies b's base-form value with no conversion. If b is Nothing, a NullReferenceException is
    ''' raised.
    ''' </summary>
    Public Sub SetAs(ByVal b As IPhysicalQuantityOfDouble_readonly(Of Orientation))

        _value = b.Value(UnitsEnum.DefaultAndBase)

    End Sub

#End Region


#Region "Value Property"


    ''' <summary>
    ''' gets a Angle or Direction with the given unit
    ''' </summary>
    ''' <value>The Angle or Direction.</value>
    ''' <returns>gets a Angle or Direction with the given unit</returns>
    Public Overloads Property Value(ByVal u As UnitsEnum) _
                                        As Double Implements IPhysicalQuantityOfDouble_Orientation_readonly.Value
        Get
            ' Or evaluates both comparisons. On a match, the stored number is returned untouched.
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                Return _value
            Else
                Dim CurrentUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                ' A unit of another quantity, such as a Power unit, is not converted and leads to
                ' the NotImplementedException below.
                If CurrentUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                    Dim u1 As DerivedUnit
                    u1 = CurrentUnit
                    Return u1.ConvertInternalToDisplayed(_value)
                End If
                Throw New NotImplementedException
            End If
        End Get
        Set(ByVal Value As Double)
            ' Stores the value unchanged, as base form, when u is the base unit or DefaultAndBase.
            If u = _baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
                Me._value = Value
            Else
                Dim CurrentUnit As PhysicalUnit = PhysicalUnit.GetInstance(u)
                If CurrentUnit.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                    Dim u1 As DerivedUnit
                    ' This narrowing conversion throws InvalidCastException if the Orientation
                    ' unit is not a DerivedUnit.
                    u1 = CurrentUnit
                    Me._value = u1.ConvertDisplayedToInternal(Value)
                Else
                    ' Rejects units of other quantities so that a foreign value is never written
                    ' into _value.
                    Throw New NotImplementedException
                End If
            End If
        End Set

    End Property

    ''' <summary>
    ''' Shares the field with Value in base form. Setting Radiant to 1.0 makes Value(DefaultAndBase)
    ''' return 1.0.
    ''' </summary>
    Public Overloads Property Radiant As Double Implements IPhysicalQuantityOfDouble_Orientation_readonly.Radiant
        Get
            Return _value

        End Get
        Set(ByVal value As Double)
            _value = value

        End Set
    End Property


#End Region

#Region "Covariant Deep Copy Interface implementation"
    ''' <summary>
    ''' Satisfies the AngleOrDirection clone interface by returning the parent's DeepCopy result, a
    ''' new PhysicalQuantityOfDouble_Orientation.
    ''' </summary>
    Private Function IDeepCloneable2_DeepCopy() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection).DeepCopy
        Return Me.DeepCopy
    End Function

#End Region

 End Class

End Namespace
